/*
 * Connects .NET AlarmEvent handlers to the component's COM connection point. The connection point
 * is looked up lazily on the first subscription, and each handler gets its own sink object and
 * Advise cookie. Removing the last handler, or calling Dispose, unadvises the sinks and releases
 * the connection point, so a later subscription starts over. Subscription, removal and Dispose all
 * lock on the instance.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace VelteBex
{
  internal sealed class _ILanrorexComCtlEvents_EventProvider : _ILanrorexComCtlEvents_Event, IDisposable
  {
    private IConnectionPointContainer m_ConnectionPointContainer;
    private ArrayList m_aEventSinkHelpers;
    private IConnectionPoint m_ConnectionPoint;

    private void Init()
    {
      Guid eventsIid = new Guid("DF53D813-057F-4936-BFE7-2067E727D1BA");
      // The connection point and the sink list are created together here, so both exist from the
      // first add onward.
      m_ConnectionPointContainer.FindConnectionPoint(ref eventsIid, out m_ConnectionPoint);
      m_aEventSinkHelpers = new ArrayList();
    }

    public event _ILanrorexComCtlEvents_AlarmEventEventHandler AlarmEvent
    {
      add
      {
        Monitor.Enter(this);
        try
        {
          if (m_ConnectionPoint == null)
          {
            Init();
          }
          _ILanrorexComCtlEvents_SinkHelper sinkHelper = new _ILanrorexComCtlEvents_SinkHelper();
          // Advise runs before the delegate is stored, so a callback arriving in between finds a
          // null delegate and is dropped by the sink's check. The cookie is kept for Unadvise.
          m_ConnectionPoint.Advise(sinkHelper, out var pdwCookie);
          sinkHelper.m_dwCookie = pdwCookie;
          sinkHelper.m_AlarmEventDelegate = value;
          m_aEventSinkHelpers.Add(sinkHelper);
        }
        finally
        {
          Monitor.Exit(this);
        }
      }
      remove
      {
        Monitor.Enter(this);
        try
        {
          if (m_aEventSinkHelpers == null)
          {
            return;
          }
          int count = m_aEventSinkHelpers.Count;
          for (int i = 0; i < count; i++)
          {
            _ILanrorexComCtlEvents_SinkHelper sinkHelper = (_ILanrorexComCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
            // Only the first sink whose delegate equals value is removed, so a handler added twice
            // needs two removals.
            if (sinkHelper.m_AlarmEventDelegate != null && sinkHelper.m_AlarmEventDelegate.Equals(value))
            {
              m_aEventSinkHelpers.RemoveAt(i);
              m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
              // count was read before RemoveAt, so 1 means the list is now empty. Clearing both
              // fields makes the next add call Init again.
              if (count == 1)
              {
                Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
              }
              break;
            }
          }
        }
        finally
        {
          Monitor.Exit(this);
        }
      }
    }

    public _ILanrorexComCtlEvents_EventProvider(object pointContainer)
    {
      m_ConnectionPointContainer = (IConnectionPointContainer)pointContainer;
    }

    public void Dispose()
    {
      // Unadvises every sink still listed and releases the connection point, as removing the last
      // handler does; like the generated providers, a failure while releasing is ignored.
      Monitor.Enter(this);
      try
      {
        if (m_ConnectionPoint != null)
        {
          foreach (_ILanrorexComCtlEvents_SinkHelper sinkHelper in m_aEventSinkHelpers)
          {
            m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
          }
          IConnectionPoint connectionPoint = m_ConnectionPoint;
          m_aEventSinkHelpers = null;
          m_ConnectionPoint = null;
          Marshal.ReleaseComObject(connectionPoint);
        }
      }
      catch (Exception)
      {
      }
      finally
      {
        Monitor.Exit(this);
      }
      GC.SuppressFinalize(this);
    }
  }
}
