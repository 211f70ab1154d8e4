/*
 * Stand-in for the Outlook object (an inspector, a results set, a namespace) that a caller of the
 * Outlook part hands to its event providers: a connection-point container that keeps the sinks
 * advised on each of its connection points and fires events at them. Outlook itself is not on
 * this machine.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace Stubs.Outlook
{
	public class ConnectionPointContainer : UCOMIConnectionPointContainer
	{
		private readonly Dictionary<Guid, ConnectionPoint> points = new Dictionary<Guid, ConnectionPoint>();

		/// <summary>One connection point for each source interface given.</summary>
		public ConnectionPointContainer(params Type[] sourceInterfaces)
		{
			foreach (Type source in sourceInterfaces)
				points[source.GUID] = new ConnectionPoint(this, source.GUID);
		}

		public int Lookups { get; private set; }

		public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP)
		{
			ConnectionPoint point;
			if (!points.TryGetValue(riid, out point))
				throw new COMException("No connection point for " + riid, unchecked((int)0x80040200));
			Lookups++;
			ppCP = point;
		}

		public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum)
		{
			throw new NotSupportedException();
		}

		/// <summary>The sinks now advised on the connection point of source interface T.</summary>
		public IList<T> Sinks<T>()
		{
			return points[typeof(T).GUID].Sinks.Values.Cast<T>().ToList();
		}

		/// <summary>Calls the event on every sink advised for T; returns how many got it.</summary>
		public int Fire<T>(Action<T> raise)
		{
			IList<T> sinks = Sinks<T>();
			foreach (T sink in sinks)
				raise(sink);
			return sinks.Count;
		}
	}

	public class ConnectionPoint : UCOMIConnectionPoint
	{
		private readonly UCOMIConnectionPointContainer container;
		private readonly Guid iid;
		private int nextCookie = 1;
		internal readonly SortedDictionary<int, object> Sinks = new SortedDictionary<int, object>();

		internal ConnectionPoint(UCOMIConnectionPointContainer container, Guid iid)
		{
			this.container = container;
			this.iid = iid;
		}

		public void Advise(object pUnkSink, out int pdwCookie)
		{
			if (!pUnkSink.GetType().GetInterfaces().Any(i => i.GUID == iid))
				throw new InvalidCastException("The sink does not implement " + iid);
			pdwCookie = nextCookie++;
			Sinks.Add(pdwCookie, pUnkSink);
		}

		public void Unadvise(int dwCookie)
		{
			if (!Sinks.Remove(dwCookie))
				throw new COMException("Unknown cookie " + dwCookie, unchecked((int)0x80040200));
		}

		public void GetConnectionInterface(out Guid pIID)
		{
			pIID = iid;
		}

		public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC)
		{
			ppCPC = container;
		}

		public void EnumConnections(out UCOMIEnumConnections ppEnum)
		{
			throw new NotSupportedException();
		}
	}
}
