// Stand-in for the fire-alarm panel's COM control (ProgId "VelteBex.LanrorexComCtl").
// The panel and its COM control are a device these machines lack, and there is no COM here, so this
// plain class takes the control's place. It keeps what it is sent in memory, reads it back, logs the
// commands it receives as run records, and raises AlarmEvent to the sinks advised on its own
// connection point, which the VelteBex event provider uses just as it would use the COM object's.

using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using ComStandIn;
using VelteBex;

namespace StandIn
{
    /// <summary>
    /// In-memory panel control. Every call before OpenLanrorexCom or after CloseLanrorexCom gives
    /// pResult 1; IsOpened gives 1 while the port is open and 0 otherwise. Devices (by loop and
    /// address) and zones are kept per controller id. Members that nothing calls answer -1.
    /// </summary>
    [ProgId("VelteBex.LanrorexComCtl")]
    public class LanrorexComCtlStandIn : VelteBex.LanrorexComCtl, IConnectionPointContainer
    {
        /// <summary>nEventType of every AlarmEvent raised here; Value carries the device's state.</summary>
        public const int DeviceStateEvent = 1;

        private const int Done = 0;
        private const int Failed = 1;
        private const int NotSupported = -1;

        private bool opened;
        private byte com;
        private byte controller;
        private readonly Dictionary<string, object[]> store = new Dictionary<string, object[]>();
        private readonly Dictionary<string, byte> states = new Dictionary<string, byte>();
        private readonly List<string[]> records = new List<string[]>();
        private readonly ConnectionPoint<_ILanrorexComCtlEvents> point;
        private readonly _ILanrorexComCtlEvents_Event provider;

        public LanrorexComCtlStandIn()
        {
            point = new ConnectionPoint<_ILanrorexComCtlEvents>(this);
            // As the runtime does for a COM object: the provider named by ComEventInterface gets
            // this object as its connection point container.
            var info = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(
                typeof(_ILanrorexComCtlEvents_Event), typeof(ComEventInterfaceAttribute));
            provider = (_ILanrorexComCtlEvents_Event)Activator.CreateInstance(info.EventProvider, new object[] { this });
        }

        public event _ILanrorexComCtlEvents_AlarmEventEventHandler AlarmEvent
        {
            add { provider.AlarmEvent += value; }
            remove { provider.AlarmEvent -= value; }
        }

        // ---- port ----

        public void OpenLanrorexCom(byte nCom, byte ControllerID, byte nProtocol, int iParam, out int pResult)
        {
            if (opened)
            {
                pResult = Failed;
                return;
            }
            opened = true;
            com = nCom;
            controller = ControllerID;
            pResult = Done;
        }

        public void CloseLanrorexCom(byte nCom, out int pResult)
        {
            if (!opened || nCom != com)
            {
                pResult = Failed;
                return;
            }
            opened = false;
            pResult = Done;
        }

        public void IsOpened(out int pResult)
        {
            pResult = opened ? 1 : 0;
        }

        // ---- what the library's example calls ----

        public void MuteController(byte nControllerID, out int pResult)
        {
            pResult = Command("Mute", "", "controller " + nControllerID);
        }

        /// <summary>Keeps the state and raises AlarmEvent for the device on the opened controller.</summary>
        public void SetDeviceState(string bstrDevice, byte chState, out int pResult)
        {
            pResult = Command("DeviceState", bstrDevice, "state " + chState);
            if (pResult == Done)
            {
                states[bstrDevice] = chState;
                Raise(controller, bstrDevice);
            }
        }

        /// <summary>Records are numbered from 0 in the order received; nType is not used.</summary>
        public void UpRunRecord(int nIndex, byte nType, ref string pRecordType, ref string pbstrOccurTime, ref string pbstrDeviceID, ref string pbstrDescription, ref int plResult)
        {
            if (!opened || nIndex < 0 || nIndex >= records.Count)
            {
                plResult = Failed;
                return;
            }
            string[] r = records[nIndex];
            pRecordType = r[0];
            pbstrOccurTime = r[1];
            pbstrDeviceID = r[2];
            pbstrDescription = r[3];
            plResult = Done;
        }

        /// <summary>Counts the loops and devices stored for the controller; the other outs are 0.</summary>
        public void GetSystemData(byte nControllerID, out short pMachineType, out short pLinkageFlag, out short pTotalBranch, out short pTotalLoop, out short pTotalDev, out short pTotalRepeater, out short pTotalNode, out short pTotalEquNormal, out short pTotalEquGas, out short pTotalMulKz, out int pResult)
        {
            pMachineType = pLinkageFlag = pTotalBranch = pTotalRepeater = pTotalNode = pTotalEquNormal = pTotalEquGas = pTotalMulKz = 0;
            string devices = Key("device", nControllerID);
            pTotalLoop = (short)store.Keys.Where(k => k.StartsWith(devices)).Select(k => k.Split('/')[2]).Distinct().Count();
            pTotalDev = (short)store.Keys.Count(k => k.StartsWith(devices));
            pResult = opened ? Done : Failed;
        }

        // Definitions: Down* stores, Up* reads back.

        public void DownDevice(byte nControllerID, byte nLoop, byte nAddress, string bstrDevice, string bstrDescription, byte nProp, byte nTrayRoad, byte nTrayNo, byte nTrayCode, out int pResult)
        {
            pResult = Put(Key("device", nControllerID, nLoop, nAddress), bstrDevice, bstrDescription, nProp, nTrayRoad, nTrayNo, nTrayCode);
        }

        public void UpDevice(byte nControllerID, byte nLoop, byte nAddress, out string pbstrDevice, out string pbstrDescription, out short pProp, out short pTrayRoad, out short pTrayNo, out short pTrayCode, out int pResult)
        {
            object[] v = Get(Key("device", nControllerID, nLoop, nAddress), out pResult);
            pbstrDevice = (string)v?[0];
            pbstrDescription = (string)v?[1];
            pProp = Convert.ToInt16(v?[2]);
            pTrayRoad = Convert.ToInt16(v?[3]);
            pTrayNo = Convert.ToInt16(v?[4]);
            pTrayCode = Convert.ToInt16(v?[5]);
        }

        public void DownZone(byte nControllerID, short nZoneNo, string bstrDescription, out int pResult)
        {
            pResult = Put(Key("zone", nControllerID, nZoneNo), bstrDescription);
        }

        public void UpZone(byte nControllerID, short nZoneNo, out string pbstrDescription, out int pResult)
        {
            pbstrDescription = (string)Get(Key("zone", nControllerID, nZoneNo), out pResult)?[0];
        }

        // ---- members nothing calls: not supported by this stand-in ----

        public void ResetController(byte ControllerID, out int pResult) { pResult = NotSupported; }
        public void ClearController(byte nControllerID, out int pResult) { pResult = NotSupported; }
        public void ConfirmAlarm(byte nControllerID, out int pResult) { pResult = NotSupported; }
        public void SetControllerState(byte nControllerID, byte bCanAuto, byte bCanManual, byte bCanSpurt, out int pResult) { pResult = NotSupported; }
        public void SetControllerTime(byte nControllerID, byte Year, byte Month, byte Day, byte Hour, byte Minute, out int pResult) { pResult = NotSupported; }
        public void SetControllerDelay(byte nControllerID, byte nDelayTime, ref int pResult) { pResult = NotSupported; }
        public void PrintNote(byte nType, string bstrInput, out int pResult) { pResult = NotSupported; }
        public void StartQuery(byte nControllerID, byte nType, byte Reserved, ref int pResult) { pResult = NotSupported; }
        public void ClearDefinition(byte nControllerID, byte nType, out int pResult) { pResult = NotSupported; }
        public void UpLDDeviceCurrent(byte nControllerID, byte nLoop, byte nAddress, ref int lCurrent, ref int pResult) { pResult = NotSupported; }
        public void DownRepeater(byte nControllerID, byte nAddress, string bstrDevice, string bstrDesption, out int pResult) { pResult = NotSupported; }
        public void UpRepeater(byte nControllerID, byte nAddress, out string pbstrDevice, out string pbstrDesption, out int pResult) { pbstrDevice = pbstrDesption = null; pResult = NotSupported; }
        public void DownNode(byte nControllerID, byte nAddress, string bstrDevice, string bstrDesption, out int pResult) { pResult = NotSupported; }
        public void UpNode(byte nControllerID, byte nAddress, out string bstrDevice, out string bstrDesption, out int pResult) { bstrDevice = bstrDesption = null; pResult = NotSupported; }
        public void DownManualKey(byte nControllerID, byte nLoop, byte nKeyGroup, byte nKeyAddress, string bstrDeviceID, out int pResult) { pResult = NotSupported; }
        public void UpManualKey(byte nControllerID, byte nLoop, byte nKeyGroup, byte nKeyAddress, out string pbstrDeviceID, out int pResult) { pbstrDeviceID = null; pResult = NotSupported; }
        public void DownMultiKz(byte nController, byte nLoop, byte nKeyGroup, byte nKeyAddress, byte nProp, string bstrDeviceID, string bstrDescription, ref int pResult) { pResult = NotSupported; }
        public void UpMultiKz(byte nControllerID, byte nLoop, byte nKeyGroup, byte nKeyAddress, ref short pProp, ref string pbstrDeviceID, ref string pbstrDescription, ref int pResult) { pResult = NotSupported; }
        public void DownTelKey(byte nController, byte nLoop, byte nKeyGroup, byte nKeyAddress, string bstrDeviceID, ref int pResult) { pResult = NotSupported; }
        public void UpTelKey(byte nControllerID, byte nLoop, byte nKeyGroup, byte nKeyAddress, ref string pbstrDeviceID, ref int pResult) { pResult = NotSupported; }
        public void DownBroadKey(byte nController, byte nLoop, byte nKeyGroup, byte nKeyAddress, string bstrDeviceID, ref int pResult) { pResult = NotSupported; }
        public void UpBroadKey(byte nControllerID, byte nLoop, byte nKeyGroup, byte nKeyAddress, ref string pbstrDeviceID, ref int pResult) { pResult = NotSupported; }
        public void DownDevName(byte nControllerID, short nNo, string bstrDescription, out int pResult) { pResult = NotSupported; }
        public void UpDevName(byte nControllerID, short nNo, out string pbstrDescription, out int pResult) { pbstrDescription = null; pResult = NotSupported; }
        public void DownFormula(byte nControllerID, byte nType, byte nFormulaType, string bstrFormula, out int pResult) { pResult = NotSupported; }
        public void UpFormula(byte nControllerID, byte nFormulaType, short nIndex, out string pbstrFormula, out int pResult) { pbstrFormula = null; pResult = NotSupported; }
        public void DownChineseWord(byte nControllerID, string bstrWord, out int pResult) { pResult = NotSupported; }
        public void DownTitle(byte nControllerID, string bstrTitle, ref int lResult) { lResult = NotSupported; }
        public void DownArray(byte nControllerID, byte nPos, string bstrLang, out int pResult) { pResult = NotSupported; }
        public void DownNote(byte nControllerID, byte nType, byte nPos, string bstrContend, out int pResult) { pResult = NotSupported; }

        // ---- connection point container ----

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(_ILanrorexComCtlEvents).GUID)
            {
                throw new COMException("No connection point for this interface.", ConnectionPoint<_ILanrorexComCtlEvents>.NoConnection);
            }
            ppCP = point;
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotImplementedException();
        }

        // ---- helpers ----

        private static string Key(string kind, byte controllerId, params int[] at)
        {
            return kind + "/" + controllerId + "/" + string.Concat(at.Select(a => a + "/"));
        }

        private int Put(string key, params object[] values)
        {
            if (!opened)
            {
                return Failed;
            }
            store[key] = values;
            return Done;
        }

        private object[] Get(string key, out int result)
        {
            object[] values;
            if (!opened || !store.TryGetValue(key, out values))
            {
                result = Failed;
                return null;
            }
            result = Done;
            return values;
        }

        private int Command(string type, string deviceId, string description)
        {
            if (!opened)
            {
                return Failed;
            }
            records.Add(new[] { type, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"), deviceId, description });
            return Done;
        }

        private void Raise(int controllerId, string deviceId)
        {
            byte state;
            states.TryGetValue(deviceId, out state);
            foreach (_ILanrorexComCtlEvents sink in point.Sinks())
            {
                sink.AlarmEvent(com, controllerId, DeviceStateEvent, deviceId, state);
            }
        }
    }
}
