/*
 * Acts as the COM sink for AlarmEvent calls and passes the five arguments unchanged to one stored
 * .NET delegate.
 */
using System.Runtime.InteropServices;

namespace VelteBex
{
  [ClassInterface(ClassInterfaceType.None)]
  [TypeLibType(TypeLibTypeFlags.FHidden)]
  public sealed class _ILanrorexComCtlEvents_SinkHelper : _ILanrorexComCtlEvents
  {
    public _ILanrorexComCtlEvents_AlarmEventEventHandler m_AlarmEventDelegate;
    public int m_dwCookie;

    public void AlarmEvent(byte nCom, int nControllerID, int nEventType, string bstrDeviceID, int Value)
    {
      // The delegate stays null until the provider stores it after Advise, so calls arriving
      // earlier are dropped.
      if (m_AlarmEventDelegate != null)
      {
        m_AlarmEventDelegate(nCom, nControllerID, nEventType, bstrDeviceID, Value);
      }
    }

    internal _ILanrorexComCtlEvents_SinkHelper()
    {
      m_dwCookie = 0;
      m_AlarmEventDelegate = null;
    }
  }
}
