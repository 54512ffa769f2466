namespace VelteBex
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Source (event) interface: InterfaceIsIDispatch means dispinterface-only, so the component raises
    /// AlarmEvent through IDispatch by DispId 1.
    /// </summary>
    [Guid("DF53D813-057F-4936-BFE7-2067E727D1BA"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable), ComImport]
    public interface _ILanrorexComCtlEvents
    {
        /// <summary>
        /// nCom is a byte while nControllerID is an int, unlike the byte controller ids passed to
        /// the control interface.
        /// </summary>
        [DispId(1)]
        void AlarmEvent([In] byte nCom, [In] int nControllerID, [In] int nEventType, [MarshalAs(UnmanagedType.BStr), In] string bstrDeviceID, [In] int Value);
    }
}
