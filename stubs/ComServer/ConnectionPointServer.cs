// Stand-in for the server side of a COM component's connection points: there is no COM on this
// machine, so this object plays the component that the event providers subscribe to. It serves
// one source interface, hands out a genuine COM object (an IUnknown vtable built from delegates)
// as its connection point, keeps the advised sinks and raises events on them.
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace Stubs
{
	public sealed class ConnectionPointServer : IConnectionPointContainer
	{
		private const int S_OK = 0, E_NOINTERFACE = unchecked((int)0x80004002), E_NOTIMPL = unchecked((int)0x80004001);
		public const int CONNECT_E_NOCONNECTION = unchecked((int)0x80040200);
		private static readonly Guid IID_IUnknown = new Guid("00000000-0000-0000-C000-000000000046");
		private static readonly Guid IID_IConnectionPoint = typeof(IConnectionPoint).GUID;

		private delegate int QueryInterfaceMethod(IntPtr self, ref Guid iid, out IntPtr ppv);
		private delegate uint RefCountMethod(IntPtr self);
		private delegate int GetConnectionInterfaceMethod(IntPtr self, out Guid iid);
		private delegate int OutPointerMethod(IntPtr self, out IntPtr pp);
		private delegate int AdviseMethod(IntPtr self, IntPtr pUnkSink, out int cookie);
		private delegate int UnadviseMethod(IntPtr self, int cookie);

		private readonly Type m_SourceInterface;
		private readonly Dictionary<int, object> m_Sinks = new Dictionary<int, object>();
		// Kept for the life of the process: a wrapper may still call Release from the finalizer thread.
		private static readonly List<Delegate> s_Methods = new List<Delegate>();
		private int m_NextCookie, m_RefCount;
		private IntPtr m_Object;

		public ConnectionPointServer(Type sourceInterface)
		{
			m_SourceInterface = sourceInterface;
		}

		public int SinkCount => m_Sinks.Count;

		/// <summary>True once the connection point handed out last has been released by its holder.</summary>
		public bool ConnectionPointReleased => m_Object != IntPtr.Zero && m_RefCount == 0;

		public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
		{
			if (riid != m_SourceInterface.GUID)
			{
				throw new COMException("No connection point for this interface.", CONNECT_E_NOCONNECTION);
			}
			m_RefCount = 1;
			m_Object = CreateConnectionPoint();
			ppCP = (IConnectionPoint)Marshal.GetObjectForIUnknown(m_Object);
			Release(m_Object);
		}

		public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
		{
			throw new NotImplementedException();
		}

		/// <summary>Calls the event method on every advised sink in turn; ref arguments come back in args.</summary>
		public void Raise(string eventName, params object[] args)
		{
			foreach (object sink in new List<object>(m_Sinks.Values))
			{
				m_SourceInterface.GetMethod(eventName).Invoke(sink, args);
			}
		}

		private IntPtr CreateConnectionPoint()
		{
			Delegate[] methods =
			{
				new QueryInterfaceMethod(QueryInterface), new RefCountMethod(AddRef), new RefCountMethod(Release),
				new GetConnectionInterfaceMethod(GetConnectionInterface), new OutPointerMethod(NotImplemented),
				new AdviseMethod(Advise), new UnadviseMethod(Unadvise), new OutPointerMethod(NotImplemented),
			};
			s_Methods.AddRange(methods);
			IntPtr vtable = Marshal.AllocHGlobal(IntPtr.Size * methods.Length);
			for (int i = 0; i < methods.Length; i++)
			{
				Marshal.WriteIntPtr(vtable, i * IntPtr.Size, Marshal.GetFunctionPointerForDelegate(methods[i]));
			}
			IntPtr instance = Marshal.AllocHGlobal(IntPtr.Size);
			Marshal.WriteIntPtr(instance, vtable);
			return instance;
		}

		private int QueryInterface(IntPtr self, ref Guid iid, out IntPtr ppv)
		{
			ppv = IntPtr.Zero;
			if (iid != IID_IUnknown && iid != IID_IConnectionPoint)
			{
				return E_NOINTERFACE;
			}
			ppv = self;
			AddRef(self);
			return S_OK;
		}

		private uint AddRef(IntPtr self) => (uint)++m_RefCount;

		private uint Release(IntPtr self) => (uint)--m_RefCount;

		private int GetConnectionInterface(IntPtr self, out Guid iid)
		{
			iid = m_SourceInterface.GUID;
			return S_OK;
		}

		private int NotImplemented(IntPtr self, out IntPtr pp)
		{
			pp = IntPtr.Zero;
			return E_NOTIMPL;
		}

		private int Advise(IntPtr self, IntPtr pUnkSink, out int cookie)
		{
			cookie = ++m_NextCookie;
			m_Sinks.Add(cookie, Marshal.GetObjectForIUnknown(pUnkSink));
			return S_OK;
		}

		private int Unadvise(IntPtr self, int cookie) => m_Sinks.Remove(cookie) ? S_OK : CONNECT_E_NOCONNECTION;
	}
}
