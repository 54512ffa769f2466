/*
 * Delegate matching the AlarmEvent signature, so managed handlers receive the same five event
 * values.
 */
namespace VelteBex
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _ILanrorexComCtlEvents_AlarmEventEventHandler([In] byte nCom, [In] int nControllerID, [In] int nEventType, [MarshalAs(UnmanagedType.BStr), In] string bstrDeviceID, [In] int Value);
}
