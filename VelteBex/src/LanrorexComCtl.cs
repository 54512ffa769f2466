namespace VelteBex
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: the control's methods and its AlarmEvent under one type. It shares the
    /// Guid of ILanrorexComCtl, and CoClass names the class that is created for it.
    /// </summary>
    [Guid("3ED420B1-E965-4451-976A-A233E1FC6FE7"), CoClass(typeof(LanrorexComCtlClass)), ComImport]
    public interface LanrorexComCtl : ILanrorexComCtl, _ILanrorexComCtlEvents_Event
    {
    }
}
