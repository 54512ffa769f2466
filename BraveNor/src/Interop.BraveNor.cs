/*
 * Bridges a COM control's methods and outgoing events into .NET. Calls go out through
 * LanrorexFireApiCtlClass or the ILanrorexFireApiCtl interface, whose DispIds route each call to
 * the COM server. Events come back the other way: each handler added through the event provider
 * gets its own sink helper. That helper is registered on the server's connection point with Advise
 * and forwards the matching callback to that one delegate. The provider looks up the connection
 * point lazily on the first add and keeps every live helper in one shared list under a lock on
 * itself. When the last helper is removed it releases the connection point, so a later add starts
 * again with a fresh lookup.
 */
using System;
using System.Runtime.InteropServices;

// ******************************************************************
// Definition of _ILanrorexFireApiCtlEvents_SinkHelper
// ******************************************************************
namespace BraveNor
{
	/// <summary>
	/// FHidden keeps the sink out of type-library browsers, and ClassInterfaceType.None means COM
	/// sees only the implemented event interface, which is the contract the server calls through.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]  
	[ClassInterface(ClassInterfaceType.None)]  
	public sealed class _ILanrorexFireApiCtlEvents_SinkHelper : _ILanrorexFireApiCtlEvents 
	{
		/// <summary>
		/// The provider creates a fresh helper per subscription and sets exactly one of these six
		/// delegates on it, so the other five stay null and their callbacks are dropped by the null
		/// checks below.
		/// </summary>
		public _ILanrorexFireApiCtlEvents_OnFireSystemEventEventHandler m_OnFireSystemEventDelegate;
		public _ILanrorexFireApiCtlEvents_OnFireDeviceEventEventHandler m_OnFireDeviceEventDelegate;
		public _ILanrorexFireApiCtlEvents_OnFireCommandEventEventHandler m_OnFireCommandEventDelegate;
		public _ILanrorexFireApiCtlEvents_OnFireSyslogEventEventHandler m_OnFireSyslogEventDelegate;
		public _ILanrorexFireApiCtlEvents_OnBeamInformationEventEventHandler m_OnBeamInformationEventDelegate;
		public _ILanrorexFireApiCtlEvents_OnDeviceValueEventHandler m_OnDeviceValueDelegate;
		/// <summary>
		/// Value returned by Advise for this helper; the provider hands it back to Unadvise to
		/// disconnect exactly this one sink from the connection point.
		/// </summary>
		public int m_dwCookie;
 
		/// <summary>
		/// The server may call any method of the event interface on any advised sink, including one
		/// subscribed for a different event, so each callback tests its own delegate before
		/// invoking it.
		/// </summary>
		public void OnFireSystemEvent(Int16 nControllerId, Int16 nEventType, Int32 lValue) {
			if(m_OnFireSystemEventDelegate != null)
				m_OnFireSystemEventDelegate(nControllerId, nEventType, lValue);
		}
 
		/// <summary>
		/// Arguments pass through unchanged; Int16 values such as nStatus and nDevProperty reach
		/// the handler with no range check or conversion here.
		/// </summary>
		public void OnFireDeviceEvent(Int16 nControllerId, string bstrDeviceId, string bstrDescription, Int16 nStatus, string bstrDeviceTypeName, string bstrZoneDescription, string bstrDeviceLoopCode, Int16 nDevProperty) {
			if(m_OnFireDeviceEventDelegate != null)
				m_OnFireDeviceEventDelegate(nControllerId, bstrDeviceId, bstrDescription, nStatus, bstrDeviceTypeName, bstrZoneDescription, bstrDeviceLoopCode, nDevProperty);
		}
 
		public void OnFireCommandEvent(Int16 nControllerId, string bstrCommandName, Int32 lValue) {
			if(m_OnFireCommandEventDelegate != null)
				m_OnFireCommandEventDelegate(nControllerId, bstrCommandName, lValue);
		}
 
		/// <summary>
		/// All five syslog values arrive as strings, including bstrCnt and bstrAtime, and any
		/// parsing is left to the handler.
		/// </summary>
		public void OnFireSyslogEvent(string bstrUser, string bstrAction, string bstrContent, string bstrCnt, string bstrAtime) {
			if(m_OnFireSyslogEventDelegate != null)
				m_OnFireSyslogEventDelegate(bstrUser, bstrAction, bstrContent, bstrCnt, bstrAtime);
		}
 
		public void OnBeamInformationEvent(string bstrInformation) {
			if(m_OnBeamInformationEventDelegate != null)
				m_OnBeamInformationEventDelegate(bstrInformation);
		}
 
		/// <summary>
		/// The controller, loop and address arguments carry the same names as the three inputs of
		/// GetDeviceValue declared further down.
		/// </summary>
		public void OnDeviceValue(Int16 nControllerId, Int32 nLoop, Int32 nAddress, Int16 nValue) {
			if(m_OnDeviceValueDelegate != null)
				m_OnDeviceValueDelegate(nControllerId, nLoop, nAddress, nValue);
		}
		/// <summary>
		/// Internal, so only code in this assembly, such as the event provider, creates sinks.
		/// Every field starts cleared, so a new helper forwards nothing until the provider assigns
		/// one delegate after Advise.
		/// </summary>
		internal _ILanrorexFireApiCtlEvents_SinkHelper() {
			m_dwCookie = 0;
			m_OnFireSystemEventDelegate = null; 
			m_OnFireDeviceEventDelegate = null; 
			m_OnFireCommandEventDelegate = null; 
			m_OnFireSyslogEventDelegate = null; 
			m_OnBeamInformationEventDelegate = null; 
			m_OnDeviceValueDelegate = null; 
		}
	}
}

namespace BraveNor
{
	// ******************************************************************
	// Definition of _ILanrorexFireApiCtlEvents_EventProvider
	// ******************************************************************
	using System.Runtime.InteropServices.ComTypes;
	using System.Collections;
 
	internal sealed partial class _ILanrorexFireApiCtlEvents_EventProvider : _ILanrorexFireApiCtlEvents_Event, IDisposable 
	{
		 /// <summary>
		 /// Kept after construction so the connection point can be found again after the last
		 /// handler is removed and it has been released.
		 /// </summary>
		 private IConnectionPointContainer m_ConnectionPointContainer;
		 /// <summary>
		 /// One entry per active subscription across all six events, in the order added. It is null
		 /// before the first add and after the last remove, and the remove methods test that to
		 /// return early.
		 /// </summary>
		 private ArrayList m_aEventSinkHelpers;
		 /// <summary>
		 /// Null means no lookup has happened yet or the last subscription released it; each add
		 /// method tests it to decide whether to call Init.
		 /// </summary>
		 private IConnectionPoint m_ConnectionPoint;
 
		 /// <summary>
		 /// This looks up the connection point for the event interface using the interface IID.
		 /// It also starts a fresh, empty helper list.
		 /// </summary>
		 void Init() {
			// This must be the IID of the server's outgoing event interface; if the container has
			// no such connection point, FindConnectionPoint throws and the add that triggered Init
			// fails before any sink is created.
			Guid guid = new Guid("8369BE3C-7BAD-4C7F-A062-6ECBFB534B77");
			m_ConnectionPointContainer.FindConnectionPoint(ref guid, out m_ConnectionPoint);

			// The list is rebuilt here rather than in the constructor because the remove methods
			// null it together with the connection point, and Init restores both together.
			m_aEventSinkHelpers = new ArrayList();
		 }

		/// <summary>
		/// Each add makes a new sink and a new Advise, even for a delegate already added. Two adds
		/// of one handler give two sinks, and each later remove takes away one.
		/// </summary>
		public void add_OnFireSystemEvent(_ILanrorexFireApiCtlEvents_OnFireSystemEventEventHandler handler) {
			// Locking on the provider serializes adds and removes, so the lazy Init, the
			// connection point and the shared list are not changed by two subscribers at once.
			lock(this) {
				if(m_ConnectionPoint == null) Init();
				_ILanrorexFireApiCtlEvents_SinkHelper helper = new _ILanrorexFireApiCtlEvents_SinkHelper();
				// Advise comes before the delegate is set and before the helper is listed. If
				// Advise throws, nothing is recorded. A callback arriving in between meets a null
				// delegate and does nothing.
				m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
				helper.m_OnFireSystemEventDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Finds the first listed helper whose system-event delegate equals the handler. Helpers
		/// subscribed to other events fail the null test and are skipped, and a handler never added
		/// leaves everything unchanged.
		/// </summary>
		public void remove_OnFireSystemEvent(_ILanrorexFireApiCtlEvents_OnFireSystemEventEventHandler handler) {
			lock(this) {
				// Null means nothing is subscribed, either before any add or after the last remove
				// released the connection point.
				if(m_aEventSinkHelpers == null) return;
				// cnt is the count before removal. It can bound the loop only because the loop
				// exits right after its single RemoveAt.
				int cnt = m_aEventSinkHelpers.Count;
				for(int index = 0; index < cnt; index++) {
					_ILanrorexFireApiCtlEvents_SinkHelper helper = (_ILanrorexFireApiCtlEvents_SinkHelper)m_aEventSinkHelpers[index];
					 // Delegate.Equals compares target and method, so a new delegate built from
					 // the same method on the same object matches the one that was added.
					 if(helper.m_OnFireSystemEventDelegate != null && helper.m_OnFireSystemEventDelegate.Equals(handler)) {
						m_aEventSinkHelpers.RemoveAt(index);
						// The cookie stored by the matching add identifies this sink, so only it
						// is disconnected and other sinks on the same connection point keep
						// receiving calls.
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						// cnt == 1 means this helper was the only subscription of any event. With
						// one device-event and one syslog handler listed, cnt is 2, so removing
						// either keeps the connection point open for the other.
						if(cnt == 1) {
							// Releasing the connection point and nulling both fields returns the
							// provider to its starting state, so the next add runs Init again.
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						// Stops after one match so each remove undoes at most one add, as -= does
						// for a multicast delegate.
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same steps as add_OnFireSystemEvent, with the handler placed in the device-event slot of
		/// its own sink.
		/// </summary>
		public void add_OnFireDeviceEvent(_ILanrorexFireApiCtlEvents_OnFireDeviceEventEventHandler handler) {
			lock(this) {
				if(m_ConnectionPoint == null) Init();
				_ILanrorexFireApiCtlEvents_SinkHelper helper = new _ILanrorexFireApiCtlEvents_SinkHelper();
				m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
				helper.m_OnFireDeviceEventDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Only helpers whose device-event delegate is set are candidates, and the shared count
		/// decides whether the connection point is released.
		/// </summary>
		public void remove_OnFireDeviceEvent(_ILanrorexFireApiCtlEvents_OnFireDeviceEventEventHandler handler) {
			lock(this) {
				if(m_aEventSinkHelpers == null) return;
				int cnt = m_aEventSinkHelpers.Count;
				for(int index = 0; index < cnt; index++) {
					_ILanrorexFireApiCtlEvents_SinkHelper helper = (_ILanrorexFireApiCtlEvents_SinkHelper)m_aEventSinkHelpers[index];
					 if(helper.m_OnFireDeviceEventDelegate != null && helper.m_OnFireDeviceEventDelegate.Equals(handler)) {
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if(cnt == 1) {
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// A command-event subscription shares the same list and connection point as every other
		/// event type.
		/// </summary>
		public void add_OnFireCommandEvent(_ILanrorexFireApiCtlEvents_OnFireCommandEventEventHandler handler) {
			lock(this) {
				if(m_ConnectionPoint == null) Init();
				_ILanrorexFireApiCtlEvents_SinkHelper helper = new _ILanrorexFireApiCtlEvents_SinkHelper();
				m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
				helper.m_OnFireCommandEventDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Removing the last command handler releases the connection point only if no handler of
		/// any other event remains.
		/// </summary>
		public void remove_OnFireCommandEvent(_ILanrorexFireApiCtlEvents_OnFireCommandEventEventHandler handler) {
			lock(this) {
				if(m_aEventSinkHelpers == null) return;
				int cnt = m_aEventSinkHelpers.Count;
				for(int index = 0; index < cnt; index++) {
					_ILanrorexFireApiCtlEvents_SinkHelper helper = (_ILanrorexFireApiCtlEvents_SinkHelper)m_aEventSinkHelpers[index];
					 if(helper.m_OnFireCommandEventDelegate != null && helper.m_OnFireCommandEventDelegate.Equals(handler)) {
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if(cnt == 1) {
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// The syslog handler gets its own sink and cookie like every other subscription.
		/// </summary>
		public void add_OnFireSyslogEvent(_ILanrorexFireApiCtlEvents_OnFireSyslogEventEventHandler handler) {
			lock(this) {
				if(m_ConnectionPoint == null) Init();
				_ILanrorexFireApiCtlEvents_SinkHelper helper = new _ILanrorexFireApiCtlEvents_SinkHelper();
				m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
				helper.m_OnFireSyslogEventDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Matching uses the syslog slot only, so a delegate equal to this handler but added for
		/// another event is not removed here.
		/// </summary>
		public void remove_OnFireSyslogEvent(_ILanrorexFireApiCtlEvents_OnFireSyslogEventEventHandler handler) {
			lock(this) {
				if(m_aEventSinkHelpers == null) return;
				int cnt = m_aEventSinkHelpers.Count;
				for(int index = 0; index < cnt; index++) {
					_ILanrorexFireApiCtlEvents_SinkHelper helper = (_ILanrorexFireApiCtlEvents_SinkHelper)m_aEventSinkHelpers[index];
					 if(helper.m_OnFireSyslogEventDelegate != null && helper.m_OnFireSyslogEventDelegate.Equals(handler)) {
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if(cnt == 1) {
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same lazy Init and Advise order as the other adds, filling the beam-information slot.
		/// </summary>
		public void add_OnBeamInformationEvent(_ILanrorexFireApiCtlEvents_OnBeamInformationEventEventHandler handler) {
			lock(this) {
				if(m_ConnectionPoint == null) Init();
				_ILanrorexFireApiCtlEvents_SinkHelper helper = new _ILanrorexFireApiCtlEvents_SinkHelper();
				m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
				helper.m_OnBeamInformationEventDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Follows the shared removal rules: one match at most, and release only when it was the
		/// last listed helper.
		/// </summary>
		public void remove_OnBeamInformationEvent(_ILanrorexFireApiCtlEvents_OnBeamInformationEventEventHandler handler) {
			lock(this) {
				if(m_aEventSinkHelpers == null) return;
				int cnt = m_aEventSinkHelpers.Count;
				for(int index = 0; index < cnt; index++) {
					_ILanrorexFireApiCtlEvents_SinkHelper helper = (_ILanrorexFireApiCtlEvents_SinkHelper)m_aEventSinkHelpers[index];
					 if(helper.m_OnBeamInformationEventDelegate != null && helper.m_OnBeamInformationEventDelegate.Equals(handler)) {
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if(cnt == 1) {
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// The last of the six adds; the device-value handler is stored after Advise like the rest.
		/// </summary>
		public void add_OnDeviceValue(_ILanrorexFireApiCtlEvents_OnDeviceValueEventHandler handler) {
			lock(this) {
				if(m_ConnectionPoint == null) Init();
				_ILanrorexFireApiCtlEvents_SinkHelper helper = new _ILanrorexFireApiCtlEvents_SinkHelper();
				m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
				helper.m_OnDeviceValueDelegate = handler;
				m_aEventSinkHelpers.Add(helper);
			}
		}

		/// <summary>
		/// Same removal path as the other five, keyed on the device-value slot.
		/// </summary>
		public void remove_OnDeviceValue(_ILanrorexFireApiCtlEvents_OnDeviceValueEventHandler handler) {
			lock(this) {
				if(m_aEventSinkHelpers == null) return;
				int cnt = m_aEventSinkHelpers.Count;
				for(int index = 0; index < cnt; index++) {
					_ILanrorexFireApiCtlEvents_SinkHelper helper = (_ILanrorexFireApiCtlEvents_SinkHelper)m_aEventSinkHelpers[index];
					 if(helper.m_OnDeviceValueDelegate != null && helper.m_OnDeviceValueDelegate.Equals(handler)) {
						m_aEventSinkHelpers.RemoveAt(index);
						m_ConnectionPoint.Unadvise(helper.m_dwCookie);
						if(cnt == 1) {
							System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}
 
		 /// <summary>
		 /// The cast makes a source object that lacks IConnectionPointContainer fail here with
		 /// InvalidCastException; no connection point is looked up until the first add.
		 /// </summary>
		 public _ILanrorexFireApiCtlEvents_EventProvider(object container) {
			m_ConnectionPointContainer = (IConnectionPointContainer)container;
		 }

		/// <summary>
		/// Passes teardown to UnadviseAll, then calls GC.SuppressFinalize so any finalizer for this
		/// object is not run after an explicit Dispose.
		/// </summary>
		public void Dispose () {
			UnadviseAll();
			GC.SuppressFinalize(this);
		}
	}
}

// ******************************************************************
// Definition of LanrorexFireApiCtlClass
// ******************************************************************
namespace BraveNor
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;
	using System.Runtime.InteropServices.ComTypes;
 
	/// <summary>
	/// FCanCreate marks the coclass as creatable. The ComSourceInterfaces string is a list of
	/// event interface names ended by a double null. The runtime uses it to connect this class's
	/// events to the server's outgoing interface.
	/// </summary>
	[ComImport, Guid("137226BC-29B4-4158-ABF0-5E78D77933BA"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("BraveNor._ILanrorexFireApiCtlEvents\0\0")] 
	public class LanrorexFireApiCtlClass : ILanrorexFireApiCtl, LanrorexFireApiCtl, _ILanrorexFireApiCtlEvents_Event 
	{
		/// <summary>
		/// 连接服务器端
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
		public virtual extern void ConnectToServer([In, MarshalAs(UnmanagedType.BStr)] string bstrServer, [In, MarshalAs(UnmanagedType.BStr)] string bstrUserName, [In, MarshalAs(UnmanagedType.BStr)] string bstrPassword, [In, MarshalAs(UnmanagedType.BStr)] string bstrReserved, [In] int lReserved, out int pResult);
 
		/// <summary>
		/// 断开服务器连接
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
		public virtual extern void DisConnectToServer(out int pResult);
 
		/// <summary>
		/// 是否与服务器端连接成功
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
		public virtual extern void IsConnected(out int pbConnected, out int pResult);
 
		/// <summary>
		/// 强制刷新当前显示界面
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
		public virtual extern void ForceUpdateData([In] int nControllerId, [In, MarshalAs(UnmanagedType.BStr)] string bstrDeviceId, [In] int lReserved, out int pResult);
 
		/// <summary>
		/// 复位控制器
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
		public virtual extern void ResetController([In] int nControllerId, out int pResult);
 
		/// <summary>
		/// Takes only a controller id and returns its status through an out pResult, so the caller
		/// does not need to set it first.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
		public virtual extern void ClearController([In] int nControllerId, out int pResult);
 
		/// <summary>
		/// Passes only the controller id; no time value crosses this call.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
		public virtual extern void SetFireSystemTime([In] int nControllerId, out int pResult);
 
		/// <summary>
		/// 设置控制器的状态
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(8)]
		public virtual extern void SetControllerState([In] int nControllerId, [In] int bCanAuto, [In] int bCanManual, [In] int bCanSpurt, out int pResult);
 
		/// <summary>
		/// 设置设备的状态
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(9)]
		public virtual extern void SetDeviceState([In] int nControllerId, [In, MarshalAs(UnmanagedType.BStr)] string bstrDeviceId, [In] int nState, out int pResult);
 
		/// <summary>
		/// 消除控制器的声音
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
		public virtual extern void MuteController([In] int nControllerId, [In] int nReserved, out int pResult);
 
		/// <summary>
		/// 获取系统日志信息
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
		public virtual extern void GetSystemLog([In, MarshalAs(UnmanagedType.BStr)] string bstrSQL, out int pResult);
 
		/// <summary>
		/// 获取设备的基准值
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(12)]
		public virtual extern void GetDeviceValue(int nControllerId, int nLoop, int nAddress, ref int pResult);
 
		/// <summary>
		/// Unlike the earlier methods, pResult here is a plain ref, so it is marshaled both in and
		/// out and the caller must assign it before the call.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
		public virtual extern void SetControllerDelay(int nControllerId, int nDelayTime, ref int pResult);
 
		/// <summary>
		/// 设备的客户端操作
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
		public virtual extern void ClientOperation([MarshalAs(UnmanagedType.BStr)] string strOperType, int nControllerId, int nValue, ref int pResult);
 
		/// <summary>
		/// 将客户端操作增加日志
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(15)]
		public virtual extern void AddSystemLog([MarshalAs(UnmanagedType.BStr)] string struser, [MarshalAs(UnmanagedType.BStr)] string straction, [MarshalAs(UnmanagedType.BStr)] string strcontent, [MarshalAs(UnmanagedType.BStr)] string strcnt, ref int pResult);
 
		/// <summary>
		/// 禁用任务栏
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(16)]
		public virtual extern void DisableTaskbar(ref int pResult);
 
		/// <summary>
		/// 禁用系统中断
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(17)]
		public virtual extern void DisableSystemKey(ref int pResult);
 
		/// <summary>
		/// 打印报表
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(18)]
		public virtual extern void PrintNote(byte nType, [MarshalAs(UnmanagedType.BStr)] string bstrInput, ref int pResult);
 
		/// <summary>
		/// 控制器报警确认操作
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(19)]
		public virtual extern void ConfirmAlarm([In] int nControllerId, [In] int nReserved, out int pResult);

		/// <summary>
		/// Declared extern with no body: the runtime supplies add and remove for these events
		/// through the event interface named in ComSourceInterfaces.
		/// </summary>
		public virtual extern event _ILanrorexFireApiCtlEvents_OnFireSystemEventEventHandler OnFireSystemEvent;
		public virtual extern event _ILanrorexFireApiCtlEvents_OnFireDeviceEventEventHandler OnFireDeviceEvent;
		public virtual extern event _ILanrorexFireApiCtlEvents_OnFireCommandEventEventHandler OnFireCommandEvent;
		public virtual extern event _ILanrorexFireApiCtlEvents_OnFireSyslogEventEventHandler OnFireSyslogEvent;
		public virtual extern event _ILanrorexFireApiCtlEvents_OnBeamInformationEventEventHandler OnBeamInformationEvent;
		public virtual extern event _ILanrorexFireApiCtlEvents_OnDeviceValueEventHandler OnDeviceValue;
	}
}

// ******************************************************************
// Definition of ILanrorexFireApiCtl interface
// ******************************************************************
namespace BraveNor
{
	using System;
	using System.Runtime.InteropServices;
	using System.Runtime.CompilerServices;
 
	/// <summary>
	/// FDual plus FDispatchable lets the interface be called both through
	/// its vtable and through IDispatch. The method order and the DispIds must match the server's
	/// type library. The class above declares the same DispIds and has to stay in step with them.
	/// </summary>
	[ComImport, Guid("FDF21F69-63AD-48B2-A5A5-D47CCFDA79FB"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	public interface ILanrorexFireApiCtl 
	{
		/// <summary>
		/// 连接服务器端
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
		void ConnectToServer([In, MarshalAs(UnmanagedType.BStr)] string bstrServer, [In, MarshalAs(UnmanagedType.BStr)] string bstrUserName, [In, MarshalAs(UnmanagedType.BStr)] string bstrPassword, [In, MarshalAs(UnmanagedType.BStr)] string bstrReserved, [In] int lReserved, out int pResult);
 
		/// <summary>
		/// 断开服务器连接
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
		void DisConnectToServer(out int pResult);
 
		/// <summary>
		/// 是否与服务器端连接成功
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
		void IsConnected(out int pbConnected, out int pResult);
 
		/// <summary>
		/// 强制刷新当前显示界面
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
		void ForceUpdateData([In] int nControllerId, [In, MarshalAs(UnmanagedType.BStr)] string bstrDeviceId, [In] int lReserved, out int pResult);
 
		/// <summary>
		/// 复位控制器
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(5)]
		void ResetController([In] int nControllerId, out int pResult);
 
		/// <summary>
		/// pResult is out here, so the marshaler copies the value back to the caller only, never
		/// from it.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
		void ClearController([In] int nControllerId, out int pResult);
 
		/// <summary>
		/// Mirrors the class member with DispId 7; a signature change must be made in both
		/// declarations.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
		void SetFireSystemTime([In] int nControllerId, out int pResult);
 
		/// <summary>
		/// 设置控制器的状态
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(8)]
		void SetControllerState([In] int nControllerId, [In] int bCanAuto, [In] int bCanManual, [In] int bCanSpurt, out int pResult);
 
		/// <summary>
		/// 设置设备的状态
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(9)]
		void SetDeviceState([In] int nControllerId, [In, MarshalAs(UnmanagedType.BStr)] string bstrDeviceId, [In] int nState, out int pResult);
 
		/// <summary>
		/// 消除控制器的声音
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
		void MuteController([In] int nControllerId, [In] int nReserved, out int pResult);
 
		/// <summary>
		/// 获取系统日志信息
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
		void GetSystemLog([In, MarshalAs(UnmanagedType.BStr)] string bstrSQL, out int pResult);
 
		/// <summary>
		/// 获取设备的基准值
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(12)]
		void GetDeviceValue(int nControllerId, int nLoop, int nAddress, ref int pResult);
 
		/// <summary>
		/// One of the methods with a ref pResult, so a C# caller must pass an initialized variable,
		/// for example int r = 0; SetControllerDelay(1, 5, ref r); after which r holds what the
		/// server wrote.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
		void SetControllerDelay(int nControllerId, int nDelayTime, ref int pResult);
 
		/// <summary>
		/// 设备的客户端操作
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
		void ClientOperation([MarshalAs(UnmanagedType.BStr)] string strOperType, int nControllerId, int nValue, ref int pResult);
 
		/// <summary>
		/// 将客户端操作增加日志
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(15)]
		void AddSystemLog([MarshalAs(UnmanagedType.BStr)] string struser, [MarshalAs(UnmanagedType.BStr)] string straction, [MarshalAs(UnmanagedType.BStr)] string strcontent, [MarshalAs(UnmanagedType.BStr)] string strcnt, ref int pResult);
 
		/// <summary>
		/// 禁用任务栏
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(16)]
		void DisableTaskbar(ref int pResult);
 
		/// <summary>
		/// 禁用系统中断
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(17)]
		void DisableSystemKey(ref int pResult);
 
		/// <summary>
		/// 打印报表
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(18)]
		void PrintNote(byte nType, [MarshalAs(UnmanagedType.BStr)] string bstrInput, ref int pResult);
 
		/// <summary>
		/// 控制器报警确认操作
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(19)]
		void ConfirmAlarm([In] int nControllerId, [In] int nReserved, out int pResult);
	}
}
