/*
 * Declares the managed view of a COM panel-controller component. Through it the program opens and
 * closes a port, and pushes configuration items such as devices, repeaters, nodes, keys, zones,
 * formulas and text down to a controller. It also reads those items back up and sends commands
 * such as reset, mute and alarm confirmation. Each method returns void and reports its status
 * through its last int parameter. Most methods take a byte controller ID first.
 */
namespace VelteBex
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// COM import of the panel control's dispatch interface. Its TypeLibType marks it dual and
    /// dispatchable, so members are bound by DispId; changing a DispId or parameter order breaks
    /// calls into the component.
    /// </summary>
    [Guid("3ED420B1-E965-4451-976A-A233E1FC6FE7"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface ILanrorexComCtl
    {
        [DispId(1)]
        void ResetController([In] byte ControllerID, out int pResult);
        [DispId(2)]
        void OpenLanrorexCom([In] byte nCom, [In] byte ControllerID, [In] byte nProtocol, [In] int iParam, out int pResult);
        [DispId(4)]
        void SetDeviceState([MarshalAs(UnmanagedType.BStr), In] string bstrDevice, [In] byte chState, out int pResult);
        [DispId(5)]
        void ClearController([In] byte nControllerID, out int pResult);
        [DispId(6)]
        void SetControllerState([In] byte nControllerID, [In] byte bCanAuto, [In] byte bCanManual, [In] byte bCanSpurt, out int pResult);
        /// <summary>
        /// Each date and time field is one byte, so only values 0 to 255 can pass, and a four-digit
        /// year cannot be sent as is.
        /// </summary>
        [DispId(7)]
        void SetControllerTime([In] byte nControllerID, [In] byte Year, [In] byte Month, [In] byte Day, [In] byte Hour, [In] byte Minute, out int pResult);
        [DispId(8)]
        void DownChineseWord([In] byte nControllerID, [MarshalAs(UnmanagedType.BStr), In] string bstrWord, out int pResult);
        [DispId(9)]
        void DownFormula([In] byte nControllerID, [In] byte nType, [In] byte nFormulaType, [MarshalAs(UnmanagedType.BStr), In] string bstrFormula, out int pResult);
        [DispId(10)]
        void DownDevice([In] byte nControllerID, [In] byte nLoop, [In] byte nAddress, [MarshalAs(UnmanagedType.BStr), In] string bstrDevice, [MarshalAs(UnmanagedType.BStr), In] string bstrDescription, [In] byte nProp, [In] byte nTrayRoad, [In] byte nTrayNo, [In] byte nTrayCode, out int pResult);
        /// <summary>
        /// One call fills ten short counters plus the result. The out parameters bind by position,
        /// so their order must match the component exactly.
        /// </summary>
        [DispId(11)]
        void GetSystemData([In] byte nControllerID, out short pMachineType, out short pLinkageFlag, out short pTotalBranch, out short pTotalLoop, out short pTotalDev, out short pTotalRepeater, out short pTotalNode, out short pTotalEquNormal, out short pTotalEquGas, out short pTotalMulKz, out int pResult);
        /// <summary>
        /// Reads back the fields DownDevice writes for one loop and address, but the numeric ones
        /// arrive as short rather than byte, so a value above 255 cannot be passed back through
        /// DownDevice.
        /// </summary>
        [DispId(12)]
        void UpDevice([In] byte nControllerID, [In] byte nLoop, [In] byte nAddress, [MarshalAs(UnmanagedType.BStr)] out string pbstrDevice, [MarshalAs(UnmanagedType.BStr)] out string pbstrDescription, out short pProp, out short pTrayRoad, out short pTrayNo, out short pTrayCode, out int pResult);
        /// <summary>
        /// nIndex is a short, so formulas are read one by one by index. DownFormula has no index
        /// and takes both nType and nFormulaType.
        /// </summary>
        [DispId(13)]
        void UpFormula([In] byte nControllerID, [In] byte nFormulaType, [In] short nIndex, [MarshalAs(UnmanagedType.BStr)] out string pbstrFormula, out int pResult);
        [DispId(14)]
        void CloseLanrorexCom([In] byte nCom, out int pResult);
        /// <summary>
        /// Unlike most members, pResult here is ref, so the caller must assign it before the call
        /// and its value is marshaled into the component as well as back.
        /// </summary>
        [DispId(15)]
        void StartQuery([In] byte nControllerID, [In] byte nType, [In] byte Reserved, ref int pResult);
        /// <summary>
        /// DispIds skip 3, 17 and 18; new members must not reuse an existing id.
        /// </summary>
        [DispId(16)]
        void IsOpened(out int pResult);
        /// <summary>
        /// Repeaters, like nodes below, are addressed by controller and address only, with no loop
        /// number.
        /// </summary>
        [DispId(19)]
        void DownRepeater([In] byte nControllerID, [In] byte nAddress, [MarshalAs(UnmanagedType.BStr), In] string bstrDevice, [MarshalAs(UnmanagedType.BStr), In] string bstrDesption, out int pResult);
        [DispId(20)]
        void UpRepeater([In] byte nControllerID, [In] byte nAddress, [MarshalAs(UnmanagedType.BStr)] out string pbstrDevice, [MarshalAs(UnmanagedType.BStr)] out string pbstrDesption, out int pResult);
        [DispId(21)]
        void DownNode([In] byte nControllerID, [In] byte nAddress, [MarshalAs(UnmanagedType.BStr), In] string bstrDevice, [MarshalAs(UnmanagedType.BStr), In] string bstrDesption, out int pResult);
        [DispId(22)]
        void UpNode([In] byte nControllerID, [In] byte nAddress, [MarshalAs(UnmanagedType.BStr)] out string bstrDevice, [MarshalAs(UnmanagedType.BStr)] out string bstrDesption, out int pResult);
        [DispId(23)]
        void MuteController([In] byte nControllerID, out int pResult);
        /// <summary>
        /// Manual, telephone, broadcast and multi keys all use the loop, key group and key address
        /// triple as their position.
        /// </summary>
        [DispId(24)]
        void DownManualKey([In] byte nControllerID, [In] byte nLoop, [In] byte nKeyGroup, [In] byte nKeyAddress, [MarshalAs(UnmanagedType.BStr), In] string bstrDeviceID, out int pResult);
        [DispId(25)]
        void UpManualKey([In] byte nControllerID, [In] byte nLoop, [In] byte nKeyGroup, [In] byte nKeyAddress, [MarshalAs(UnmanagedType.BStr)] out string pbstrDeviceID, out int pResult);
        /// <summary>
        /// Zone numbers are short rather than byte, so more than 256 zones can be addressed.
        /// </summary>
        [DispId(26)]
        void DownZone([In] byte nControllerID, [In] short nZoneNo, [MarshalAs(UnmanagedType.BStr), In] string bstrDescription, out int pResult);
        [DispId(27)]
        void UpZone([In] byte nControllerID, [In] short nZoneNo, [MarshalAs(UnmanagedType.BStr)] out string pbstrDescription, out int pResult);
        [DispId(28)]
        void ClearDefinition([In] byte nControllerID, [In] byte nType, out int pResult);
        /// <summary>
        /// The parameters here carry no In attributes and the result is ref, so lResult must be
        /// assigned before the call.
        /// </summary>
        [DispId(29)]
        void DownTitle(byte nControllerID, [MarshalAs(UnmanagedType.BStr)] string bstrTitle, ref int lResult);
        /// <summary>
        /// Run records are read by an int index with no controller ID. All four strings and the
        /// result are ref, so each needs an assigned variable before the call.
        /// </summary>
        [DispId(30)]
        void UpRunRecord(int nIndex, byte nType, [MarshalAs(UnmanagedType.BStr)] ref string pRecordType, [MarshalAs(UnmanagedType.BStr)] ref string pbstrOccurTime, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDeviceID, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDescription, ref int plResult);
        [DispId(31)]
        void SetControllerDelay(byte nControllerID, byte nDelayTime, ref int pResult);
        /// <summary>
        /// The measured current comes back through lCurrent, an int passed by ref.
        /// </summary>
        [DispId(32)]
        void UpLDDeviceCurrent(byte nControllerID, byte nLoop, byte nAddress, ref int lCurrent, ref int pResult);
        /// <summary>
        /// pProp comes back as short, while DownMultiKz sends nProp as a byte.
        /// </summary>
        [DispId(33)]
        void UpMultiKz(byte nControllerID, byte nLoop, byte nKeyGroup, byte nKeyAddress, ref short pProp, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDeviceID, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDescription, ref int pResult);
        [DispId(34)]
        void DownMultiKz(byte nController, byte nLoop, byte nKeyGroup, byte nKeyAddress, byte nProp, [MarshalAs(UnmanagedType.BStr)] string bstrDeviceID, [MarshalAs(UnmanagedType.BStr)] string bstrDescription, ref int pResult);
        [DispId(35)]
        void DownTelKey(byte nController, byte nLoop, byte nKeyGroup, byte nKeyAddress, [MarshalAs(UnmanagedType.BStr)] string bstrDeviceID, ref int pResult);
        [DispId(36)]
        void DownBroadKey(byte nController, byte nLoop, byte nKeyGroup, byte nKeyAddress, [MarshalAs(UnmanagedType.BStr)] string bstrDeviceID, ref int pResult);
        [DispId(37)]
        void UpTelKey(byte nControllerID, byte nLoop, byte nKeyGroup, byte nKeyAddress, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDeviceID, ref int pResult);
        [DispId(38)]
        void UpBroadKey(byte nControllerID, byte nLoop, byte nKeyGroup, byte nKeyAddress, [MarshalAs(UnmanagedType.BStr)] ref string pbstrDeviceID, ref int pResult);
        [DispId(39)]
        void DownArray([In] byte nControllerID, [In] byte nPos, [MarshalAs(UnmanagedType.BStr), In] string bstrLang, out int pResult);
        [DispId(40)]
        void DownNote([In] byte nControllerID, [In] byte nType, [In] byte nPos, [MarshalAs(UnmanagedType.BStr), In] string bstrContend, out int pResult);
        [DispId(41)]
        void DownDevName([In] byte nControllerID, [In] short nNo, [MarshalAs(UnmanagedType.BStr), In] string bstrDescription, out int pResult);
        [DispId(42)]
        void UpDevName([In] byte nControllerID, [In] short nNo, [MarshalAs(UnmanagedType.BStr)] out string pbstrDescription, out int pResult);
        /// <summary>
        /// PrintNote takes no controller ID, only a type byte and the text.
        /// </summary>
        [DispId(43)]
        void PrintNote([In] byte nType, [MarshalAs(UnmanagedType.BStr), In] string bstrInput, out int pResult);
        [DispId(44)]
        void ConfirmAlarm([In] byte nControllerID, out int pResult);
    }
}
