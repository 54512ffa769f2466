namespace VelteBex
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The .NET side of the source interface: the runtime adds and removes AlarmEvent handlers
    /// through the event provider named here, which advises one sink helper per handler.
    /// </summary>
    [ComEventInterface(typeof(_ILanrorexComCtlEvents), typeof(_ILanrorexComCtlEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface _ILanrorexComCtlEvents_Event
    {
        event _ILanrorexComCtlEvents_AlarmEventEventHandler AlarmEvent;
    }
}
