/*
 * Declares the managed side of the control's COM event source. It holds six delegate types and a
 * dispatch-only source interface whose DispIds 1 to 6 the control calls. It also holds the .NET
 * event interface, which ComEventInterface ties to the event provider, and the coclass interface
 * that merges the control's methods with those events. When a caller adds or removes a handler
 * through LanrorexFireApiCtl, the runtime routes the call to the provider's explicit event
 * implementation, which passes the handler to the matching add_ or remove_ method. UnadviseAll
 * takes a lock on the provider, unadvises each listed sink helper by its cookie and releases the
 * connection point.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace BraveNor
{
	/// <summary>
	/// Each delegate's parameter list matches the source interface method of the same name, because
	/// a handler is invoked with that method's arguments; ComVisible(false) keeps the delegates out
	/// of COM's view.
	/// </summary>
	[ComVisible(false)]
	public delegate void _ILanrorexFireApiCtlEvents_OnFireSystemEventEventHandler(Int16 nControllerId, Int16 nEventType, Int32 lValue);
	[ComVisible(false)]
	public delegate void _ILanrorexFireApiCtlEvents_OnFireDeviceEventEventHandler(Int16 nControllerId, string bstrDeviceId, string bstrDescription, Int16 nStatus, string bstrDeviceTypeName, string bstrZoneDescription, string bstrDeviceLoopCode, Int16 nDevProperty);
	[ComVisible(false)]
	public delegate void _ILanrorexFireApiCtlEvents_OnFireCommandEventEventHandler(Int16 nControllerId, string bstrCommandName, Int32 lValue);
	[ComVisible(false)]
	public delegate void _ILanrorexFireApiCtlEvents_OnFireSyslogEventEventHandler(string bstrUser, string bstrAction, string bstrContent, string bstrCnt, string bstrAtime);
	[ComVisible(false)]
	public delegate void _ILanrorexFireApiCtlEvents_OnBeamInformationEventEventHandler(string bstrInformation);
	[ComVisible(false)]
	public delegate void _ILanrorexFireApiCtlEvents_OnDeviceValueEventHandler(Int16 nControllerId, Int32 nLoop, Int32 nAddress, Int16 nValue);

	/// <summary>
	/// Source interface of the control, dispatch-only; the DispIds follow the sink helper's order.
	/// </summary>
	[ComImport, Guid("8369BE3C-7BAD-4C7F-A062-6ECBFB534B77"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
	public interface _ILanrorexFireApiCtlEvents
	{
		/// <summary>
		/// The control calls these methods through IDispatch::Invoke by number, so changing a
		/// DispId sends the control's call to a different method or to none.
		/// </summary>
		[DispId(1)]
		void OnFireSystemEvent(Int16 nControllerId, Int16 nEventType, Int32 lValue);
		/// <summary>
		/// Each string arrives as a COM BSTR and is marshaled to a managed string; the Int16 and
		/// Int32 parameters pass by value.
		/// </summary>
		[DispId(2)]
		void OnFireDeviceEvent(Int16 nControllerId, [MarshalAs(UnmanagedType.BStr)] string bstrDeviceId, [MarshalAs(UnmanagedType.BStr)] string bstrDescription, Int16 nStatus, [MarshalAs(UnmanagedType.BStr)] string bstrDeviceTypeName, [MarshalAs(UnmanagedType.BStr)] string bstrZoneDescription, [MarshalAs(UnmanagedType.BStr)] string bstrDeviceLoopCode, Int16 nDevProperty);
		[DispId(3)]
		void OnFireCommandEvent(Int16 nControllerId, [MarshalAs(UnmanagedType.BStr)] string bstrCommandName, Int32 lValue);
		[DispId(4)]
		void OnFireSyslogEvent([MarshalAs(UnmanagedType.BStr)] string bstrUser, [MarshalAs(UnmanagedType.BStr)] string bstrAction, [MarshalAs(UnmanagedType.BStr)] string bstrContent, [MarshalAs(UnmanagedType.BStr)] string bstrCnt, [MarshalAs(UnmanagedType.BStr)] string bstrAtime);
		[DispId(5)]
		void OnBeamInformationEvent([MarshalAs(UnmanagedType.BStr)] string bstrInformation);
		[DispId(6)]
		void OnDeviceValue(Int16 nControllerId, Int32 nLoop, Int32 nAddress, Int16 nValue);
	}

	/// <summary>
	/// The .NET events of the control; the runtime adds and removes them through the event provider.
	/// </summary>
	[ComEventInterface(typeof(_ILanrorexFireApiCtlEvents), typeof(_ILanrorexFireApiCtlEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
	public interface _ILanrorexFireApiCtlEvents_Event
	{
		/// <summary>
		/// Each event is named after its source interface method; the runtime implements adding and
		/// removing it through the provider named in ComEventInterface.
		/// </summary>
		event _ILanrorexFireApiCtlEvents_OnFireSystemEventEventHandler OnFireSystemEvent;
		event _ILanrorexFireApiCtlEvents_OnFireDeviceEventEventHandler OnFireDeviceEvent;
		event _ILanrorexFireApiCtlEvents_OnFireCommandEventEventHandler OnFireCommandEvent;
		event _ILanrorexFireApiCtlEvents_OnFireSyslogEventEventHandler OnFireSyslogEvent;
		event _ILanrorexFireApiCtlEvents_OnBeamInformationEventEventHandler OnBeamInformationEvent;
		event _ILanrorexFireApiCtlEvents_OnDeviceValueEventHandler OnDeviceValue;
	}

	/// <summary>
	/// Coclass interface: the control's methods and its events under one type.
	/// </summary>
	[ComImport, Guid("FDF21F69-63AD-48B2-A5A5-D47CCFDA79FB"), CoClass(typeof(LanrorexFireApiCtlClass))]
	public interface LanrorexFireApiCtl : ILanrorexFireApiCtl, _ILanrorexFireApiCtlEvents_Event
	{
	}

	internal sealed partial class _ILanrorexFireApiCtlEvents_EventProvider
	{
		/// <summary>
		/// Explicit implementation used when the runtime casts the provider to
		/// _ILanrorexFireApiCtlEvents_Event; each accessor only forwards the handler, and the five
		/// events below follow the same pattern.
		/// </summary>
		event _ILanrorexFireApiCtlEvents_OnFireSystemEventEventHandler _ILanrorexFireApiCtlEvents_Event.OnFireSystemEvent
		{
			add { add_OnFireSystemEvent(value); }
			remove { remove_OnFireSystemEvent(value); }
		}

		event _ILanrorexFireApiCtlEvents_OnFireDeviceEventEventHandler _ILanrorexFireApiCtlEvents_Event.OnFireDeviceEvent
		{
			add { add_OnFireDeviceEvent(value); }
			remove { remove_OnFireDeviceEvent(value); }
		}

		event _ILanrorexFireApiCtlEvents_OnFireCommandEventEventHandler _ILanrorexFireApiCtlEvents_Event.OnFireCommandEvent
		{
			add { add_OnFireCommandEvent(value); }
			remove { remove_OnFireCommandEvent(value); }
		}

		event _ILanrorexFireApiCtlEvents_OnFireSyslogEventEventHandler _ILanrorexFireApiCtlEvents_Event.OnFireSyslogEvent
		{
			add { add_OnFireSyslogEvent(value); }
			remove { remove_OnFireSyslogEvent(value); }
		}

		event _ILanrorexFireApiCtlEvents_OnBeamInformationEventEventHandler _ILanrorexFireApiCtlEvents_Event.OnBeamInformationEvent
		{
			add { add_OnBeamInformationEvent(value); }
			remove { remove_OnBeamInformationEvent(value); }
		}

		event _ILanrorexFireApiCtlEvents_OnDeviceValueEventHandler _ILanrorexFireApiCtlEvents_Event.OnDeviceValue
		{
			add { add_OnDeviceValue(value); }
			remove { remove_OnDeviceValue(value); }
		}

		/// <summary>
		/// Unadvises every helper still listed and releases the connection point.
		/// </summary>
		void UnadviseAll() {
			lock(this) {
				// An exception from any Unadvise is swallowed below, which skips the remaining
				// helpers, the Clear and the release, and UnadviseAll still returns normally.
				try {
					// With no connection point, nothing is unadvised or released and the helper
					// list is left as it is.
					if(m_ConnectionPoint != null) {
						// A helper's m_dwCookie is the cookie that Advise returned for it, and
						// Unadvise with that cookie detaches that one sink from the control.
						foreach(_ILanrorexFireApiCtlEvents_SinkHelper helper in m_aEventSinkHelpers)
							m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						m_aEventSinkHelpers.Clear();
						// Drops the provider's reference to the connection point's runtime
						// callable wrapper; after this the object must not be called through it
						// again.
						Marshal.ReleaseComObject(m_ConnectionPoint);
					}
				}
				catch(Exception) {
				}
			}
		}
	}
}
