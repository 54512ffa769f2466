/*
 * Wraps a COM component for .NET code. Because of the ComImport attribute and the Guid, `new
 * LanrorexComCtlClass()` asks COM to create that coclass. Every extern member is then carried out
 * by the runtime on the COM object, not in managed code. Most methods take a byte controller ID.
 * The Down* members pass values and BSTR strings in, and their Up* counterparts hand the same
 * kinds of fields back through out or ref parameters. Every method reports its outcome through a
 * trailing integer result parameter instead of a return value. AlarmEvent carries callbacks from
 * the component, delivered through the event provider and sink helper classes.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace VelteBex
{
  /// <summary>
  /// FCanCreate together with ComImport lets the class be instantiated directly.
  /// ClassInterfaceType.None means no class interface is generated, so callers reach the members
  /// through the implemented interfaces. ComSourceInterfaces names the outgoing interface whose
  /// calls surface as AlarmEvent.
  /// </summary>
  [TypeLibType(TypeLibTypeFlags.FCanCreate)]
  [ComSourceInterfaces("VelteBex._ILanrorexComCtlEvents\0\0")]
  [ClassInterface(ClassInterfaceType.None)]
  [Guid("503B6BB4-8179-4E8B-AEB2-DA236152B495")]
  [ComImport]
  public class LanrorexComCtlClass : ILanrorexComCtl, LanrorexComCtl, _ILanrorexComCtlEvents_Event
  {
    /// <summary>
    /// As with every member here, InternalCall plus extern means the runtime supplies the body by
    /// calling into the COM object. The DispId values are the member numbers on the COM side, so
    /// changing one would break calls that dispatch by those numbers.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(1)]
    public virtual extern void ResetController([In] byte ControllerID, out int pResult);

    /// <summary>
    /// Takes a port number in nCom, a controller ID, a protocol number and an extra integer. The
    /// same nCom is later passed to CloseLanrorexCom, and AlarmEvent callbacks also carry an nCom
    /// byte.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(2)]
    public virtual extern void OpenLanrorexCom([In] byte nCom, [In] byte ControllerID, [In] byte nProtocol, [In] int iParam, out int pResult);

    /// <summary>
    /// Addresses a device by its string alone, with no controller ID, unlike the other setters.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(4)]
    public virtual extern void SetDeviceState([In][MarshalAs(UnmanagedType.BStr)] string bstrDevice, [In] byte chState, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(5)]
    public virtual extern void ClearController([In] byte nControllerID, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(6)]
    public virtual extern void SetControllerState([In] byte nControllerID, [In] byte bCanAuto, [In] byte bCanManual, [In] byte bCanSpurt, out int pResult);

    /// <summary>
    /// Each date and time part is a byte, so values run from 0 to 255. A four-digit year such as
    /// 2024 does not fit and cannot be passed as it stands.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(7)]
    public virtual extern void SetControllerTime([In] byte nControllerID, [In] byte Year, [In] byte Month, [In] byte Day, [In] byte Hour, [In] byte Minute, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(8)]
    public virtual extern void DownChineseWord([In] byte nControllerID, [In][MarshalAs(UnmanagedType.BStr)] string bstrWord, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(9)]
    public virtual extern void DownFormula([In] byte nControllerID, [In] byte nType, [In] byte nFormulaType, [In][MarshalAs(UnmanagedType.BStr)] string bstrFormula, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(10)]
    public virtual extern void DownDevice([In] byte nControllerID, [In] byte nLoop, [In] byte nAddress, [In][MarshalAs(UnmanagedType.BStr)] string bstrDevice, [In][MarshalAs(UnmanagedType.BStr)] string bstrDescription, [In] byte nProp, [In] byte nTrayRoad, [In] byte nTrayNo, [In] byte nTrayCode, out int pResult);

    /// <summary>
    /// Fills ten counters as shorts in one call, alongside pResult.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(11)]
    public virtual extern void GetSystemData([In] byte nControllerID, out short pMachineType, out short pLinkageFlag, out short pTotalBranch, out short pTotalLoop, out short pTotalDev, out short pTotalRepeater, out short pTotalNode, out short pTotalEquNormal, out short pTotalEquGas, out short pTotalMulKz, out int pResult);

    /// <summary>
    /// Reads back the fields DownDevice writes, keyed by the same loop and address bytes. The prop
    /// and three tray values come back as shorts, although DownDevice takes them as bytes.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(12)]
    public virtual extern void UpDevice([In] byte nControllerID, [In] byte nLoop, [In] byte nAddress, [MarshalAs(UnmanagedType.BStr)] out string pbstrDevice, [MarshalAs(UnmanagedType.BStr)] out string pbstrDescription, out short pProp, out short pTrayRoad, out short pTrayNo, out short pTrayCode, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(13)]
    public virtual extern void UpFormula([In] byte nControllerID, [In] byte nFormulaType, [In] short nIndex, [MarshalAs(UnmanagedType.BStr)] out string pbstrFormula, out int pResult);

    /// <summary>
    /// Takes the same port number that OpenLanrorexCom was given.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(14)]
    public virtual extern void CloseLanrorexCom([In] byte nCom, out int pResult);

    /// <summary>
    /// Unlike the earlier members, pResult is ref here. C# requires the variable to be assigned
    /// before the call, and its starting value is marshaled to the component as well.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(15)]
    public virtual extern void StartQuery([In] byte nControllerID, [In] byte nType, [In] byte Reserved, ref int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(16)]
    public virtual extern void IsOpened(out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(19)]
    public virtual extern void DownRepeater([In] byte nControllerID, [In] byte nAddress, [In][MarshalAs(UnmanagedType.BStr)] string bstrDevice, [In][MarshalAs(UnmanagedType.BStr)] string bstrDesption, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(20)]
    public virtual extern void UpRepeater([In] byte nControllerID, [In] byte nAddress, [MarshalAs(UnmanagedType.BStr)] out string pbstrDevice, [MarshalAs(UnmanagedType.BStr)] out string pbstrDesption, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(21)]
    public virtual extern void DownNode([In] byte nControllerID, [In] byte nAddress, [In][MarshalAs(UnmanagedType.BStr)] string bstrDevice, [In][MarshalAs(UnmanagedType.BStr)] string bstrDesption, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(22)]
    public virtual extern void UpNode([In] byte nControllerID, [In] byte nAddress, [MarshalAs(UnmanagedType.BStr)] out string bstrDevice, [MarshalAs(UnmanagedType.BStr)] out string bstrDesption, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(23)]
    public virtual extern void MuteController([In] byte nControllerID, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(24)]
    public virtual extern void DownManualKey([In] byte nControllerID, [In] byte nLoop, [In] byte nKeyGroup, [In] byte nKeyAddress, [In][MarshalAs(UnmanagedType.BStr)] string bstrDeviceID, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(25)]
    public virtual extern void UpManualKey([In] byte nControllerID, [In] byte nLoop, [In] byte nKeyGroup, [In] byte nKeyAddress, [MarshalAs(UnmanagedType.BStr)] out string pbstrDeviceID, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(26)]
    public virtual extern void DownZone([In] byte nControllerID, [In] short nZoneNo, [In][MarshalAs(UnmanagedType.BStr)] string bstrDescription, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(27)]
    public virtual extern void UpZone([In] byte nControllerID, [In] short nZoneNo, [MarshalAs(UnmanagedType.BStr)] out string pbstrDescription, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(28)]
    public virtual extern void ClearDefinition([In] byte nControllerID, [In] byte nType, out int pResult);

    /// <summary>
    /// DownTitle and the members after it, up to DownArray, carry no [In] attributes and use ref
    /// for their results, so the caller must initialise the result variable. Their byte and string
    /// inputs still marshal inward by default.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(29)]
    public virtual extern void DownTitle(byte nControllerID, [MarshalAs(UnmanagedType.BStr)] string bstrTitle, ref int lResult);

    /// <summary>
    /// Selects by an int index and a type byte rather than a controller ID. Its four strings are
    /// passed by ref, so each must be assigned before the call, and the component may replace them.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(30)]
    public virtual extern void UpRunRecord(int nIndex, byte nType, [MarshalAs(UnmanagedType.BStr)] ref string pRecordType, [MarshalAs(UnmanagedType.BStr)] ref string pbstrOccurTime, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDeviceID, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDescription, ref int plResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(31)]
    public virtual extern void SetControllerDelay(byte nControllerID, byte nDelayTime, ref int pResult);

    /// <summary>
    /// lCurrent is a ref int returned alongside pResult, so both must be assigned before the call.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(32)]
    public virtual extern void UpLDDeviceCurrent(byte nControllerID, byte nLoop, byte nAddress, ref int lCurrent, ref int pResult);

    /// <summary>
    /// Reads prop back as a short, while DownMultiKz writes it as a byte.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(33)]
    public virtual extern void UpMultiKz(byte nControllerID, byte nLoop, byte nKeyGroup, byte nKeyAddress, ref short pProp, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDeviceID, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDescription, ref int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(34)]
    public virtual extern void DownMultiKz(byte nController, byte nLoop, byte nKeyGroup, byte nKeyAddress, byte nProp, [MarshalAs(UnmanagedType.BStr)] string bstrDeviceID, [MarshalAs(UnmanagedType.BStr)] string bstrDescription, ref int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(35)]
    public virtual extern void DownTelKey(byte nController, byte nLoop, byte nKeyGroup, byte nKeyAddress, [MarshalAs(UnmanagedType.BStr)] string bstrDeviceID, ref int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(36)]
    public virtual extern void DownBroadKey(byte nController, byte nLoop, byte nKeyGroup, byte nKeyAddress, [MarshalAs(UnmanagedType.BStr)] string bstrDeviceID, ref int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(37)]
    public virtual extern void UpTelKey(byte nControllerID, byte nLoop, byte nKeyGroup, byte nKeyAddress, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDeviceID, ref int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(38)]
    public virtual extern void UpBroadKey(byte nControllerID, byte nLoop, byte nKeyGroup, byte nKeyAddress, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDeviceID, ref int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(39)]
    public virtual extern void DownArray([In] byte nControllerID, [In] byte nPos, [In][MarshalAs(UnmanagedType.BStr)] string bstrLang, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(40)]
    public virtual extern void DownNote([In] byte nControllerID, [In] byte nType, [In] byte nPos, [In][MarshalAs(UnmanagedType.BStr)] string bstrContend, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(41)]
    public virtual extern void DownDevName([In] byte nControllerID, [In] short nNo, [In][MarshalAs(UnmanagedType.BStr)] string bstrDescription, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(42)]
    public virtual extern void UpDevName([In] byte nControllerID, [In] short nNo, [MarshalAs(UnmanagedType.BStr)] out string pbstrDescription, out int pResult);

    /// <summary>
    /// Takes no controller ID, only a type byte and a string.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(43)]
    public virtual extern void PrintNote([In] byte nType, [In][MarshalAs(UnmanagedType.BStr)] string bstrInput, out int pResult);

    [MethodImpl(MethodImplOptions.InternalCall)]
    [DispId(44)]
    public virtual extern void ConfirmAlarm([In] byte nControllerID, out int pResult);

    /// <summary>
    /// Declared extern like the methods. Adding or removing a handler is routed by the runtime to
    /// _ILanrorexComCtlEvents_EventProvider. Handlers receive the five arguments that the sink
    /// helper's AlarmEvent forwards.
    /// </summary>
    public virtual extern event _ILanrorexComCtlEvents_AlarmEventEventHandler AlarmEvent;
  }
}
