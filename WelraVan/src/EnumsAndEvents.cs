using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;
namespace WelraVan
{
	[Guid("FC45F3A2-F387-40CA-AD2C-399FE679182C")]
	public enum EShowHelpCommands
	{
		HELP_COMMAND = 0x102,
		HELP_CONTENTS = 3,
		HELP_CONTEXT = 1,
		HELP_CONTEXTPOPUP = 8,
		HELP_FINDER = 11,
		HELP_FORCEFILE = 9,
		HELP_HELPONHELP = 4,
		HELP_INDEX = 3,
		HELP_KEY = 0x101,
		HELP_MULTIKEY = 0x201,
		HELP_PARTIALKEY = 0x105,
		HELP_QUIT = 2,
		HELP_SETCONTENTS = 5,
		HELP_SETINDEX = 5,
		HELP_SETWINPOS = 0x203
	}
	[Guid("1522C52F-7F33-42F2-BBD8-EB42E277B1DF")]
	public enum EShowHelpWindowPos
	{
		SW_HIDE = 0,
		SW_MAXIMIZE = 3,
		SW_MINIMIZE = 6,
		SW_SHOW = 5,
		SW_SHOWMAXIMIZED = 3,
		SW_SHOWMINIMIZED = 2,
		SW_SHOWMINNOACTIVE = 7,
		SW_SHOWNA = 8,
		SW_SHOWNOACTIVATE = 4,
		SW_SHOWNORMAL = 1
	}
	[Guid("42D67987-F554-4A67-9D88-A4ED8AF290E5")]
	public enum EncDecFormat
	{
		edfBase64 = 0,
		edfHex = 1,
		edfHexAscii = 2,
		edfHexAddr = 3,
		edfHexAsciiAddr = 4,
		edfHexRaw = 5
	}
	[Guid("E8AB372B-F711-4252-98D7-116EB2656CA5")]
	public enum EncodeFolding
	{
		efCrLf = 0,
		efLf = 1,
		efNoFolding = 2
	}
	public enum xn_eSystemMetrics
	{
	}
	[ComImport]
	[Guid("775A3DFA-4E61-462D-A827-C6D60E38F189")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FHidden)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface __xnDialogs
	{
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(1)]
		void WMCommand([In] int hDlg, [In] [Out] ref int wParam, [In] [Out] ref int lParam);
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(2)]
		void InitDialog([In] int hDlg);
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(3)]
		void FileChange([In] int hDlg);
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(4)]
		void FolderChange([In] int hDlg);
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(5)]
		void DialogOK([In] [Out] ref bool bCancel);
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(6)]
		void TypeChange([In] int hDlg);
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(7)]
		void DialogClose();
	}
	/// <summary>
	/// These delegates mirror the source-interface signatures one-for-one. Their ref parameters
	/// keep the in/out behaviour of the COM methods.
	/// </summary>
	[ComVisible(false)]
	public delegate void __xnDialogs_DialogOKEventHandler([In] [Out] ref bool bCancel);
	[ComVisible(false)]
	public delegate void __xnDialogs_FileChangeEventHandler([In] int hDlg);
	[ComVisible(false)]
	public delegate void __xnDialogs_FolderChangeEventHandler([In] int hDlg);
	[ComVisible(false)]
	public delegate void __xnDialogs_InitDialogEventHandler([In] int hDlg);
	[ComVisible(false)]
	public delegate void __xnDialogs_TypeChangeEventHandler([In] int hDlg);
	[ComVisible(false)]
	public delegate void __xnDialogs_DialogCloseEventHandler();
	[ComVisible(false)]
	public delegate void __xnDialogs_WMCommandEventHandler([In] int hDlg, [In] [Out] ref int wParam, [In] [Out] ref int lParam);
	/// <summary>
	/// Event interface of __xnDialogs; ComEventInterface names the provider that implements it.
	/// </summary>
	[ComVisible(false)]
	[ComEventInterface(typeof(__xnDialogs), typeof(__xnDialogs_EventProvider))]
	public interface __xnDialogs_Event
	{
		void add_WMCommand(__xnDialogs_WMCommandEventHandler handler);
		void remove_WMCommand(__xnDialogs_WMCommandEventHandler handler);
		void add_InitDialog(__xnDialogs_InitDialogEventHandler handler);
		void remove_InitDialog(__xnDialogs_InitDialogEventHandler handler);
		void add_FileChange(__xnDialogs_FileChangeEventHandler handler);
		void remove_FileChange(__xnDialogs_FileChangeEventHandler handler);
		void add_FolderChange(__xnDialogs_FolderChangeEventHandler handler);
		void remove_FolderChange(__xnDialogs_FolderChangeEventHandler handler);
		void add_DialogOK(__xnDialogs_DialogOKEventHandler handler);
		void remove_DialogOK(__xnDialogs_DialogOKEventHandler handler);
		void add_TypeChange(__xnDialogs_TypeChangeEventHandler handler);
		void remove_TypeChange(__xnDialogs_TypeChangeEventHandler handler);
		void add_DialogClose(__xnDialogs_DialogCloseEventHandler handler);
		void remove_DialogClose(__xnDialogs_DialogCloseEventHandler handler);
	}
	/// <summary>
	/// Turns .NET add and remove calls for the seven dialog events into connection-point
	/// subscriptions on the COM object passed to the constructor. Handlers run on whatever thread
	/// the COM object uses to fire its events.
	/// </summary>
	internal sealed class __xnDialogs_EventProvider : __xnDialogs_Event, IDisposable
	{
		private IConnectionPointContainer m_ConnectionPointContainer;
		private System.Collections.ArrayList m_aEventSinkHelpers;
		private IConnectionPoint m_ConnectionPoint;
		private void Init()
		{
			// This IID identifies the source interface whose connection point is requested from
			// the container.
			Guid riid = typeof(__xnDialogs).GUID;
			// Init runs lazily on the first add, while the caller holds the lock. It also
			// recreates the list, so helpers from an earlier, fully released connection never
			// carry over.
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out m_ConnectionPoint);
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		public void add_WMCommand(__xnDialogs_WMCommandEventHandler handler)
		{
			// Every add and remove locks on this instance. That keeps the connection point, the
			// list and the lazy Init consistent across threads.
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				// Each added handler gets its own sink and its own Advise cookie, even when other
				// handlers are already attached. This is what lets remove unadvise exactly one
				// subscription.
				__xnDialogs_SinkHelper sinkHelper = new __xnDialogs_SinkHelper();
				// The delegate is stored only after Advise returns. If Advise throws, no helper is
				// added to the list. The cookie is the only key Unadvise accepts, so it is kept
				// with the helper that was advised.
				m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
				sinkHelper.m_WMCommandDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void remove_WMCommand(__xnDialogs_WMCommandEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				// The list is null both before the first add and after the last handler is
				// removed. In either case remove does nothing.
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						// Only the first helper whose WMCommand delegate equals the handler is
						// removed. Adding the same handler twice creates two connections, and each
						// needs its own remove. A handler that was never added leaves everything
						// unchanged.
						if (m_aEventSinkHelpers[i] is __xnDialogs_SinkHelper sinkHelper && sinkHelper.m_WMCommandDelegate != null && sinkHelper.m_WMCommandDelegate.Equals(handler))
						{
							// The entry is dropped from the list before Unadvise, so it is gone
							// even if Unadvise throws. The finally block still releases the lock.
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							// count was read before RemoveAt, so a value of 1 means the helper
							// just removed was the last one. The connection point is then released
							// and both fields are nulled, so the next add starts again through
							// Init.
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void add_InitDialog(__xnDialogs_InitDialogEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				__xnDialogs_SinkHelper sinkHelper = new __xnDialogs_SinkHelper();
				m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
				sinkHelper.m_InitDialogDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void remove_InitDialog(__xnDialogs_InitDialogEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						if (m_aEventSinkHelpers[i] is __xnDialogs_SinkHelper sinkHelper && sinkHelper.m_InitDialogDelegate != null && sinkHelper.m_InitDialogDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void add_FileChange(__xnDialogs_FileChangeEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				__xnDialogs_SinkHelper sinkHelper = new __xnDialogs_SinkHelper();
				m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
				sinkHelper.m_FileChangeDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void remove_FileChange(__xnDialogs_FileChangeEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						if (m_aEventSinkHelpers[i] is __xnDialogs_SinkHelper sinkHelper && sinkHelper.m_FileChangeDelegate != null && sinkHelper.m_FileChangeDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void add_FolderChange(__xnDialogs_FolderChangeEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				__xnDialogs_SinkHelper sinkHelper = new __xnDialogs_SinkHelper();
				m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
				sinkHelper.m_FolderChangeDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void remove_FolderChange(__xnDialogs_FolderChangeEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						if (m_aEventSinkHelpers[i] is __xnDialogs_SinkHelper sinkHelper && sinkHelper.m_FolderChangeDelegate != null && sinkHelper.m_FolderChangeDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void add_DialogOK(__xnDialogs_DialogOKEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				__xnDialogs_SinkHelper sinkHelper = new __xnDialogs_SinkHelper();
				m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
				sinkHelper.m_DialogOKDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void remove_DialogOK(__xnDialogs_DialogOKEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						if (m_aEventSinkHelpers[i] is __xnDialogs_SinkHelper sinkHelper && sinkHelper.m_DialogOKDelegate != null && sinkHelper.m_DialogOKDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void add_TypeChange(__xnDialogs_TypeChangeEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				__xnDialogs_SinkHelper sinkHelper = new __xnDialogs_SinkHelper();
				m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
				sinkHelper.m_TypeChangeDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void remove_TypeChange(__xnDialogs_TypeChangeEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						if (m_aEventSinkHelpers[i] is __xnDialogs_SinkHelper sinkHelper && sinkHelper.m_TypeChangeDelegate != null && sinkHelper.m_TypeChangeDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void add_DialogClose(__xnDialogs_DialogCloseEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				__xnDialogs_SinkHelper sinkHelper = new __xnDialogs_SinkHelper();
				m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
				sinkHelper.m_DialogCloseDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void remove_DialogClose(__xnDialogs_DialogCloseEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						if (m_aEventSinkHelpers[i] is __xnDialogs_SinkHelper sinkHelper && sinkHelper.m_DialogCloseDelegate != null && sinkHelper.m_DialogCloseDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public __xnDialogs_EventProvider(object container)
		{
			// The cast throws InvalidCastException here, at construction, if the object does not
			// implement IConnectionPointContainer. It does not wait until the first handler is
			// added.
			m_ConnectionPointContainer = (IConnectionPointContainer)container;
		}
		public void Dispose()
		{
			// Dispose only suppresses finalization. Any active subscriptions stay advised until
			// their handlers are removed.
			GC.SuppressFinalize(this);
		}
	}
	/// <summary>
	/// One sink object is advised per handler. Only one of its delegate fields is set, so the other
	/// event methods are no-ops for this instance.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class __xnDialogs_SinkHelper : __xnDialogs
	{
		public __xnDialogs_WMCommandEventHandler m_WMCommandDelegate;
		public __xnDialogs_InitDialogEventHandler m_InitDialogDelegate;
		public __xnDialogs_FileChangeEventHandler m_FileChangeDelegate;
		public __xnDialogs_FolderChangeEventHandler m_FolderChangeDelegate;
		public __xnDialogs_DialogOKEventHandler m_DialogOKDelegate;
		public __xnDialogs_TypeChangeEventHandler m_TypeChangeDelegate;
		public __xnDialogs_DialogCloseEventHandler m_DialogCloseDelegate;
		/// <summary>
		/// This holds the cookie that Advise hands back to the event provider. It stays 0 until
		/// then.
		/// </summary>
		public int m_dwCookie;
		/// <summary>
		/// wParam and lParam are passed by reference, so a handler can change the values returned
		/// to the COM caller.
		/// </summary>
		public void WMCommand(int hDlg, ref int wParam, ref int lParam)
		{
			if (m_WMCommandDelegate != null)
			{
				m_WMCommandDelegate(hDlg, ref wParam, ref lParam);
			}
		}
		public void InitDialog(int hDlg)
		{
			if (m_InitDialogDelegate != null)
			{
				m_InitDialogDelegate(hDlg);
			}
		}
		public void FileChange(int hDlg)
		{
			if (m_FileChangeDelegate != null)
			{
				m_FileChangeDelegate(hDlg);
			}
		}
		public void FolderChange(int hDlg)
		{
			if (m_FolderChangeDelegate != null)
			{
				m_FolderChangeDelegate(hDlg);
			}
		}
		/// <summary>
		/// A handler can set bCancel, and the changed value is passed back to the COM caller. With
		/// no handler attached, the value is returned unchanged.
		/// </summary>
		public void DialogOK(ref bool bCancel)
		{
			if (m_DialogOKDelegate != null)
			{
				m_DialogOKDelegate(ref bCancel);
			}
		}
		public void TypeChange(int hDlg)
		{
			if (m_TypeChangeDelegate != null)
			{
				m_TypeChangeDelegate(hDlg);
			}
		}
		public void DialogClose()
		{
			if (m_DialogCloseDelegate != null)
			{
				m_DialogCloseDelegate();
			}
		}
		internal __xnDialogs_SinkHelper()
		{
			m_dwCookie = 0;
			m_WMCommandDelegate = null;
			m_InitDialogDelegate = null;
			m_FileChangeDelegate = null;
			m_FolderChangeDelegate = null;
			m_DialogOKDelegate = null;
			m_TypeChangeDelegate = null;
			m_DialogCloseDelegate = null;
		}
	}
	[ComImport]
	[Guid("B38E2EF1-316A-4950-A7A6-8DFB38640D26")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FHidden)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface __xnTimer
	{
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(1)]
		void OnTimer();
	}
	[ComVisible(false)]
	public delegate void __xnTimer_OnTimerEventHandler();
	[ComVisible(false)]
	[ComEventInterface(typeof(__xnTimer), typeof(__xnTimer_EventProvider))]
	public interface __xnTimer_Event
	{
		void add_OnTimer(__xnTimer_OnTimerEventHandler handler);
		void remove_OnTimer(__xnTimer_OnTimerEventHandler handler);
	}
	/// <summary>
	/// This is the timer counterpart of the dialog event provider, with the same lock, lazy Init
	/// and last-handler release rules.
	/// </summary>
	internal sealed class __xnTimer_EventProvider : __xnTimer_Event, IDisposable
	{
		private IConnectionPointContainer m_ConnectionPointContainer;
		private System.Collections.ArrayList m_aEventSinkHelpers;
		private IConnectionPoint m_ConnectionPoint;
		private void Init()
		{
			Guid riid = typeof(__xnTimer).GUID;
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out m_ConnectionPoint);
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		public void add_OnTimer(__xnTimer_OnTimerEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				__xnTimer_SinkHelper sinkHelper = new __xnTimer_SinkHelper();
				m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
				sinkHelper.m_OnTimerDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public void remove_OnTimer(__xnTimer_OnTimerEventHandler handler)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						// As with the dialog events, only the first matching helper is removed.
						// Once the last one is gone, the connection point is released.
						if (m_aEventSinkHelpers[i] is __xnTimer_SinkHelper sinkHelper && sinkHelper.m_OnTimerDelegate != null && sinkHelper.m_OnTimerDelegate.Equals(handler))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
							if (count <= 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		public __xnTimer_EventProvider(object container)
		{
			m_ConnectionPointContainer = (IConnectionPointContainer)container;
		}
		public void Dispose()
		{
			GC.SuppressFinalize(this);
		}
	}
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class __xnTimer_SinkHelper : __xnTimer
	{
		public __xnTimer_OnTimerEventHandler m_OnTimerDelegate;
		public int m_dwCookie;
		public void OnTimer()
		{
			if (m_OnTimerDelegate != null)
			{
				m_OnTimerDelegate();
			}
		}
		internal __xnTimer_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnTimerDelegate = null;
		}
	}
}
