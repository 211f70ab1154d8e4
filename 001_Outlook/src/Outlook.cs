/*
 * Bridges COM connection-point events to .NET delegates. Sink helper classes implement a COM
 * source interface and forward each incoming callback to a stored delegate, doing nothing when
 * that delegate is null. Each event provider wraps a connection point container. The first add_
 * call runs Init to look up the connection point and create the helper list; every add_ then
 * creates a fresh helper, advises it, records its cookie and handler, and keeps it in the list.
 * remove_ unadvises the first helper whose delegate equals the handler, and clears the provider's
 * state when that helper was the last one, so the next add_ starts again with Init. Every add_ and
 * remove_ locks the provider instance, so Init and list changes never interleave across threads.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;

namespace Outlook
{
	#region Event Provider for interface Outlook.InspectorEvents_10_Event
	/// <summary>
	/// Sink object handed to the connection point. The COM source calls these methods, and each one
	/// forwards to its own delegate field. The providers below fill only one delegate per instance,
	/// so each helper carries exactly one subscriber and the other fields stay null.
	/// </summary>
	[ComVisible(false), ClassInterface(ClassInterfaceType.None)]
	internal class InspectorEvents_10_SinkHelper : InspectorEvents_10
	{
		/// <summary>
		/// Starts with cookie 0 and no delegates. The provider overwrites the cookie after Advise
		/// returns and then sets the one delegate it is subscribing.
		/// </summary>
		public InspectorEvents_10_SinkHelper()
		{
			m_dwCookie = 0;
			m_BeforeSizeDelegate = null;
			m_BeforeMoveDelegate = null;
			m_BeforeMinimizeDelegate = null;
			m_BeforeMaximizeDelegate = null;
			m_CloseDelegate = null;
			m_DeactivateDelegate = null;
			m_ActivateDelegate = null;
		}

		/// <summary>
		/// Null checks matter here for two reasons. The helper is advised before its delegate is
		/// assigned, so a callback can arrive early. Also, the delegates for the other events on
		/// this helper are never set. In both cases the event is simply dropped.
		/// </summary>
		public void BeforeSize(ref bool Cancel)
		{
			if (m_BeforeSizeDelegate != null)
				m_BeforeSizeDelegate(ref Cancel);
		}

		/// <summary>
		/// Forwards Cancel to the handler by reference, like BeforeSize.
		/// </summary>
		public void BeforeMove(ref bool Cancel)
		{
			if (m_BeforeMoveDelegate != null)
				m_BeforeMoveDelegate(ref Cancel);
		}

		/// <summary>
		/// Forwards Cancel to the handler by reference, like BeforeSize.
		/// </summary>
		public void BeforeMinimize(ref bool Cancel)
		{
			if (m_BeforeMinimizeDelegate != null)
				m_BeforeMinimizeDelegate(ref Cancel);
		}

		/// <summary>
		/// Forwards Cancel to the handler by reference, like BeforeSize.
		/// </summary>
		public void BeforeMaximize(ref bool Cancel)
		{
			if (m_BeforeMaximizeDelegate != null)
				m_BeforeMaximizeDelegate(ref Cancel);
		}

		/// <summary>
		/// Parameterless callbacks follow the same null-checked forwarding as the Before* ones.
		/// </summary>
		public void Close()
		{
			if (m_CloseDelegate != null)
				m_CloseDelegate();
		}

		public void Deactivate()
		{
			if (m_DeactivateDelegate != null)
				m_DeactivateDelegate();
		}

		public void Activate()
		{
			if (m_ActivateDelegate != null)
				m_ActivateDelegate();
		}

		/// <summary>
		/// Public so the provider can assign these fields and compare them during remove_. In
		/// helpers made by the provider, at most one of these fields is non-null.
		/// </summary>
		public InspectorEvents_10_BeforeSizeEventHandler m_BeforeSizeDelegate;
		public InspectorEvents_10_BeforeMoveEventHandler m_BeforeMoveDelegate;
		public InspectorEvents_10_BeforeMinimizeEventHandler m_BeforeMinimizeDelegate;
		public InspectorEvents_10_BeforeMaximizeEventHandler m_BeforeMaximizeDelegate;
		public InspectorEvents_10_CloseEventHandler m_CloseDelegate;
		public InspectorEvents_10_DeactivateEventHandler m_DeactivateDelegate;
		public InspectorEvents_10_ActivateEventHandler m_ActivateDelegate;
		/// <summary>
		/// Cookie returned by Advise. remove_ passes it to Unadvise to end this helper's connection
		/// and no other. It stays 0 until Advise has returned.
		/// </summary>
		public int m_dwCookie;
	}

	/// <summary>
	/// Implements the add_/remove_ pairs behind InspectorEvents_10_Event. Its state is built
	/// lazily: m_ConnectionPoint and m_aEventSinkHelpers are null until the first add_, and both
	/// are reset to null when the last helper is removed.
	/// </summary>
	internal sealed class InspectorEvents_10_EventProvider : InspectorEvents_10_Event, System.IDisposable  
	{
		//Variables containing Connection Points and manipulating Sinks
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Helpers currently advised, in subscription order. remove_ scans from the front, so the
		/// oldest matching subscription is removed first.
		/// </summary>
		ArrayList  m_aEventSinkHelpers;
		/// <summary>
		/// Null means not connected. Each add_ tests this field to decide whether Init must run
		/// first.
		/// </summary>
		private UCOMIConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Resolves the connection point through the container and creates an empty helper list.
		/// Only add_ calls it, under the lock, and only when m_ConnectionPoint is null, so it never
		/// discards helpers that are still advised.
		/// </summary>
		private void Init()
		{
			UCOMIConnectionPoint tmpConnectionPoint = null;
			// Interface identifier that selects which of the container's connection points this
			// provider uses.
			Guid tmpIID = new Guid(0x0006302A, 0x0000, 0x0000, 0xC0, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x46);
			// The connection point comes back through an out parameter and is stored in the field
			// only after the lookup returns.
			m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
			m_ConnectionPoint = tmpConnectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
			return;
		}

		/// <summary>
		/// Each subscription gets its own helper and its own COM connection. For example, adding
		/// handlers A and B gives two helpers with cookies c1 and c2, each forwarding BeforeSize to
		/// exactly one handler.
		/// </summary>
		public void add_BeforeSize(InspectorEvents_10_BeforeSizeEventHandler handler)
		{
			lock (this)
			{
				// Lazy connection: nothing is looked up until someone subscribes, and lookup
				// happens again after a full unsubscribe.
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				InspectorEvents_10_SinkHelper tmpSinkHelper = new InspectorEvents_10_SinkHelper();
				// Advise runs before the helper is stored. If it throws, nothing is added to the
				// list, so the list only ever holds helpers that were advised.
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				// The cookie must be saved on the helper because it is the only key Unadvise
				// accepts later.
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_BeforeSizeDelegate = handler;
				// The list keeps the helper reachable from managed code for as long as it stays
				// subscribed.
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Trace with helpers [A(c1), B(c2)]. remove_BeforeSize(B): iCount is 2, i=0 does not
		/// match, i=1 matches, so B is removed and c2 is unadvised. The state is kept because
		/// iCount is not 1. Then remove(A): iCount is 1, A matches, c1 is unadvised, and the
		/// provider is reset. If no helper matches, the loop ends and nothing changes.
		/// </summary>
		public void remove_BeforeSize(InspectorEvents_10_BeforeSizeEventHandler handler)
		{
			lock (this)
			{
				InspectorEvents_10_SinkHelper tmpSinkHelper;
				// iCount is the size before removal, so iCount == 1 below means this removal
				// empties the list. With no list (nothing added yet, or all removed) it is 0.
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (InspectorEvents_10_SinkHelper)(m_aEventSinkHelpers[i]);
					// Delegate equality compares target and method. A handler added twice
					// therefore has two helpers, and one remove_ call detaches only the first.
					// Helpers for other events have a null BeforeSize field and are skipped.
					if (tmpSinkHelper.m_BeforeSizeDelegate != null && tmpSinkHelper.m_BeforeSizeDelegate.Equals(handler))
					{
						// Calling RemoveAt while iterating is fine here because the loop breaks
						// right after, so no shifted index is ever read.
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						// The last helper is gone, so the connection point and list are dropped.
						// The next add_ re-runs Init and performs a fresh lookup.
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						// Stops after one match so that each remove_ undoes exactly one add_.
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same steps as add_BeforeSize, but the handler goes into m_BeforeMoveDelegate, so only
		/// BeforeMove callbacks reach it.
		/// </summary>
		public void add_BeforeMove(InspectorEvents_10_BeforeMoveEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				InspectorEvents_10_SinkHelper tmpSinkHelper = new InspectorEvents_10_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_BeforeMoveDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Matches only on m_BeforeMoveDelegate and otherwise follows remove_BeforeSize, including
		/// the reset when the last helper goes.
		/// </summary>
		public void remove_BeforeMove(InspectorEvents_10_BeforeMoveEventHandler handler)
		{
			lock (this)
			{
				InspectorEvents_10_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (InspectorEvents_10_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_BeforeMoveDelegate != null && tmpSinkHelper.m_BeforeMoveDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same steps as add_BeforeSize, with the handler stored in m_BeforeMinimizeDelegate.
		/// </summary>
		public void add_BeforeMinimize(InspectorEvents_10_BeforeMinimizeEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				InspectorEvents_10_SinkHelper tmpSinkHelper = new InspectorEvents_10_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_BeforeMinimizeDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Matches only on m_BeforeMinimizeDelegate and otherwise follows remove_BeforeSize.
		/// </summary>
		public void remove_BeforeMinimize(InspectorEvents_10_BeforeMinimizeEventHandler handler)
		{
			lock (this)
			{
				InspectorEvents_10_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (InspectorEvents_10_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_BeforeMinimizeDelegate != null && tmpSinkHelper.m_BeforeMinimizeDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same steps as add_BeforeSize, with the handler stored in m_BeforeMaximizeDelegate.
		/// </summary>
		public void add_BeforeMaximize(InspectorEvents_10_BeforeMaximizeEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				InspectorEvents_10_SinkHelper tmpSinkHelper = new InspectorEvents_10_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_BeforeMaximizeDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Matches only on m_BeforeMaximizeDelegate and otherwise follows remove_BeforeSize.
		/// </summary>
		public void remove_BeforeMaximize(InspectorEvents_10_BeforeMaximizeEventHandler handler)
		{
			lock (this)
			{
				InspectorEvents_10_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (InspectorEvents_10_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_BeforeMaximizeDelegate != null && tmpSinkHelper.m_BeforeMaximizeDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same steps as add_BeforeSize, with the handler stored in m_CloseDelegate.
		/// </summary>
		public void add_Close(InspectorEvents_10_CloseEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				InspectorEvents_10_SinkHelper tmpSinkHelper = new InspectorEvents_10_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_CloseDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Matches only on m_CloseDelegate and otherwise follows remove_BeforeSize.
		/// </summary>
		public void remove_Close(InspectorEvents_10_CloseEventHandler handler)
		{
			lock (this)
			{
				InspectorEvents_10_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (InspectorEvents_10_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_CloseDelegate != null && tmpSinkHelper.m_CloseDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same steps as add_BeforeSize, with the handler stored in m_DeactivateDelegate.
		/// </summary>
		public void add_Deactivate(InspectorEvents_10_DeactivateEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				InspectorEvents_10_SinkHelper tmpSinkHelper = new InspectorEvents_10_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_DeactivateDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Matches only on m_DeactivateDelegate and otherwise follows remove_BeforeSize.
		/// </summary>
		public void remove_Deactivate(InspectorEvents_10_DeactivateEventHandler handler)
		{
			lock (this)
			{
				InspectorEvents_10_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (InspectorEvents_10_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_DeactivateDelegate != null && tmpSinkHelper.m_DeactivateDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same steps as add_BeforeSize, with the handler stored in m_ActivateDelegate.
		/// </summary>
		public void add_Activate(InspectorEvents_10_ActivateEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				InspectorEvents_10_SinkHelper tmpSinkHelper = new InspectorEvents_10_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_ActivateDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Matches only on m_ActivateDelegate and otherwise follows remove_BeforeSize.
		/// </summary>
		public void remove_Activate(InspectorEvents_10_ActivateEventHandler handler)
		{
			lock (this)
			{
				InspectorEvents_10_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (InspectorEvents_10_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_ActivateDelegate != null && tmpSinkHelper.m_ActivateDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Stores the container only; no connection is made until the first add_. The cast throws
		/// InvalidCastException when the object does not implement UCOMIConnectionPointContainer.
		/// </summary>
		public InspectorEvents_10_EventProvider(Object pUnkCPContainer)
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)pUnkCPContainer;
		}

		/// <summary>
		/// Unadvises every helper still advised and resets the provider the way the last remove_
		/// does, so that the next add_ runs Init again.
		/// </summary>
		private void Finalize()
		{
			lock (this)
			{
				if (m_ConnectionPoint != null)
				{
					foreach (InspectorEvents_10_SinkHelper tmpSinkHelper in m_aEventSinkHelpers)
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
			}
		}

		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
	}
	#endregion

	#region Event Provider for interface Outlook._DInspectorEvents_Event
	/// <summary>
	/// Sink for this interface. It holds only a cookie field and declares no delegate fields.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class _DInspectorEvents_SinkHelper : _DInspectorEvents
	{
		internal _DInspectorEvents_SinkHelper()
		{
			m_dwCookie = 0;
		}

		public int m_dwCookie;
	}

	/// <summary>
	/// Keeps the same container, connection point and helper list fields as the other providers.
	/// Init resolves the connection point for this interface's identifier.
	/// </summary>
	internal sealed class _DInspectorEvents_EventProvider : _DInspectorEvents_Event, System.IDisposable  
	{
		//Variables containing Connection Points and manipulating Sinks
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		ArrayList  m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;

		private void Init()
		{
			UCOMIConnectionPoint tmpConnectionPoint = null;
			// Interface identifier that selects this provider's connection point from the
			// container.
			Guid tmpIID = new Guid(0x2D9C6D57, 0xBD3C, 0x4275, 0xBE, 0xD2, 0x73, 0xF0, 0xED, 0xC1, 0x8C, 0xCE);
			m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
			m_ConnectionPoint = tmpConnectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
			return;
		}

		public _DInspectorEvents_EventProvider(Object pUnkCPContainer)
		{
			// Stores the container; the cast fails with InvalidCastException for an object that is
			// not a connection point container.
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)pUnkCPContainer;
		}

		private void Finalize()
		{
			lock (this)
			{
				if (m_ConnectionPoint != null)
				{
					foreach (_DInspectorEvents_SinkHelper tmpSinkHelper in m_aEventSinkHelpers)
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
			}
		}

		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
	}
	#endregion

	#region Event Provider for interface Outlook.InspectorEvents
	/// <summary>
	/// Same forwarding pattern as InspectorEvents_10_SinkHelper, covering the three window events
	/// of this interface. Each helper made by its provider sets one delegate.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class InspectorEvents_SinkHelper : InspectorEvents
	{
		internal InspectorEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_CloseDelegate = null;
			m_DeactivateDelegate = null;
			m_ActivateDelegate = null;
		}

		/// <summary>
		/// Does nothing when m_CloseDelegate is null, which is the case for helpers created for
		/// Activate or Deactivate.
		/// </summary>
		public void Close()
		{
			if (m_CloseDelegate != null)
				m_CloseDelegate();
		}

		public void Deactivate()
		{
			if (m_DeactivateDelegate != null)
				m_DeactivateDelegate();
		}

		public void Activate()
		{
			if (m_ActivateDelegate != null)
				m_ActivateDelegate();
		}

		public InspectorEvents_CloseEventHandler m_CloseDelegate;
		public InspectorEvents_DeactivateEventHandler m_DeactivateDelegate;
		public InspectorEvents_ActivateEventHandler m_ActivateDelegate;
		public int m_dwCookie;
	}

	/// <summary>
	/// Same lazy connect, advise and unadvise lifecycle as InspectorEvents_10_EventProvider,
	/// exposing the Close, Deactivate and Activate events.
	/// </summary>
	internal sealed class InspectorEvents_EventProvider : InspectorEvents_Event, System.IDisposable  
	{
		//Variables containing Connection Points and manipulating Sinks
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		ArrayList  m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;

		private void Init()
		{
			UCOMIConnectionPoint tmpConnectionPoint = null;
			// Interface identifier that selects this provider's connection point.
			Guid tmpIID = new Guid(0x0006307D, 0x0000, 0x0000, 0xC0, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x46);
			m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
			m_ConnectionPoint = tmpConnectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
			return;
		}

		/// <summary>
		/// Creates and advises a new helper whose only delegate is m_CloseDelegate. It runs Init
		/// first when not yet connected.
		/// </summary>
		public void add_Close(InspectorEvents_CloseEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				InspectorEvents_SinkHelper tmpSinkHelper = new InspectorEvents_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_CloseDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Unadvises the first helper whose Close delegate equals the handler. It resets the
		/// provider when the list held just that one helper.
		/// </summary>
		public void remove_Close(InspectorEvents_CloseEventHandler handler)
		{
			lock (this)
			{
				InspectorEvents_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (InspectorEvents_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_CloseDelegate != null && tmpSinkHelper.m_CloseDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same steps as add_Close, with the handler stored in m_DeactivateDelegate.
		/// </summary>
		public void add_Deactivate(InspectorEvents_DeactivateEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				InspectorEvents_SinkHelper tmpSinkHelper = new InspectorEvents_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_DeactivateDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Matches only on m_DeactivateDelegate and otherwise follows remove_Close.
		/// </summary>
		public void remove_Deactivate(InspectorEvents_DeactivateEventHandler handler)
		{
			lock (this)
			{
				InspectorEvents_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (InspectorEvents_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_DeactivateDelegate != null && tmpSinkHelper.m_DeactivateDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same steps as add_Close, with the handler stored in m_ActivateDelegate.
		/// </summary>
		public void add_Activate(InspectorEvents_ActivateEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				InspectorEvents_SinkHelper tmpSinkHelper = new InspectorEvents_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_ActivateDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Matches only on m_ActivateDelegate and otherwise follows remove_Close.
		/// </summary>
		public void remove_Activate(InspectorEvents_ActivateEventHandler handler)
		{
			lock (this)
			{
				InspectorEvents_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (InspectorEvents_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_ActivateDelegate != null && tmpSinkHelper.m_ActivateDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Stores the container; connection setup waits for the first add_.
		/// </summary>
		public InspectorEvents_EventProvider(Object pUnkCPContainer)
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)pUnkCPContainer;
		}

		private void Finalize()
		{
			lock (this)
			{
				if (m_ConnectionPoint != null)
				{
					foreach (InspectorEvents_SinkHelper tmpSinkHelper in m_aEventSinkHelpers)
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
			}
		}

		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
	}
	#endregion

	#region Event Provider for interface Outlook.ResultsEvents
	/// <summary>
	/// Sink for result-set events. ItemAdd and ItemChange pass the affected item to the handler as
	/// a plain object. ItemRemove carries no item, so its handlers learn only that something was
	/// removed.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class ResultsEvents_SinkHelper : ResultsEvents
	{
		internal ResultsEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_ItemRemoveDelegate = null;
			m_ItemChangeDelegate = null;
			m_ItemAddDelegate = null;
		}

		public void ItemRemove()
		{
			if (m_ItemRemoveDelegate != null)
				m_ItemRemoveDelegate();
		}

		/// <summary>
		/// The item is passed through as received, with no cast or check.
		/// </summary>
		public void ItemChange(object Item)
		{
			if (m_ItemChangeDelegate != null)
				m_ItemChangeDelegate(Item);
		}

		/// <summary>
		/// Same as ItemChange: the item object goes to the handler untouched.
		/// </summary>
		public void ItemAdd(object Item)
		{
			if (m_ItemAddDelegate != null)
				m_ItemAddDelegate(Item);
		}

		public ResultsEvents_ItemRemoveEventHandler m_ItemRemoveDelegate;
		public ResultsEvents_ItemChangeEventHandler m_ItemChangeDelegate;
		public ResultsEvents_ItemAddEventHandler m_ItemAddDelegate;
		public int m_dwCookie;
	}

	/// <summary>
	/// Same lazy connect, advise and unadvise lifecycle as the inspector providers, exposing the
	/// ItemRemove, ItemChange and ItemAdd events.
	/// </summary>
	internal sealed class ResultsEvents_EventProvider : ResultsEvents_Event, System.IDisposable  
	{
		//Variables containing Connection Points and manipulating Sinks
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		ArrayList  m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;

		private void Init()
		{
			UCOMIConnectionPoint tmpConnectionPoint = null;
			// Interface identifier that selects the result-events connection point.
			Guid tmpIID = new Guid(0x0006300D, 0x0000, 0x0000, 0xC0, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x46);
			m_ConnectionPointContainer.FindConnectionPoint(ref tmpIID, out tmpConnectionPoint);
			m_ConnectionPoint = tmpConnectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
			return;
		}

		/// <summary>
		/// Creates and advises a helper whose only delegate is m_ItemRemoveDelegate. It connects
		/// through Init on first use.
		/// </summary>
		public void add_ItemRemove(ResultsEvents_ItemRemoveEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				ResultsEvents_SinkHelper tmpSinkHelper = new ResultsEvents_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_ItemRemoveDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Unadvises the first helper whose ItemRemove delegate equals the handler, and clears the
		/// state when it was the last helper.
		/// </summary>
		public void remove_ItemRemove(ResultsEvents_ItemRemoveEventHandler handler)
		{
			lock (this)
			{
				ResultsEvents_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (ResultsEvents_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_ItemRemoveDelegate != null && tmpSinkHelper.m_ItemRemoveDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same steps as add_ItemRemove, with the handler stored in m_ItemChangeDelegate.
		/// </summary>
		public void add_ItemChange(ResultsEvents_ItemChangeEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				ResultsEvents_SinkHelper tmpSinkHelper = new ResultsEvents_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_ItemChangeDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Matches only on m_ItemChangeDelegate and otherwise follows remove_ItemRemove.
		/// </summary>
		public void remove_ItemChange(ResultsEvents_ItemChangeEventHandler handler)
		{
			lock (this)
			{
				ResultsEvents_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (ResultsEvents_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_ItemChangeDelegate != null && tmpSinkHelper.m_ItemChangeDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Same steps as add_ItemRemove, with the handler stored in m_ItemAddDelegate.
		/// </summary>
		public void add_ItemAdd(ResultsEvents_ItemAddEventHandler handler)
		{
			lock (this)
			{
				if (m_ConnectionPoint == null)
					Init();
				int dwCookie = 0;
				ResultsEvents_SinkHelper tmpSinkHelper = new ResultsEvents_SinkHelper();
				m_ConnectionPoint.Advise(tmpSinkHelper, out dwCookie);
				tmpSinkHelper.m_dwCookie = dwCookie;
				tmpSinkHelper.m_ItemAddDelegate = handler;
				m_aEventSinkHelpers.Add(tmpSinkHelper);
			}
		}

		/// <summary>
		/// Matches only on m_ItemAddDelegate and otherwise follows remove_ItemRemove.
		/// </summary>
		public void remove_ItemAdd(ResultsEvents_ItemAddEventHandler handler)
		{
			lock (this)
			{
				ResultsEvents_SinkHelper tmpSinkHelper;
				int iCount = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
				for (int i=0; i<iCount; i++)
				{
					tmpSinkHelper =  (ResultsEvents_SinkHelper)(m_aEventSinkHelpers[i]);
					if (tmpSinkHelper.m_ItemAddDelegate != null && tmpSinkHelper.m_ItemAddDelegate.Equals(handler))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
						if (iCount == 1)
						{
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
		}

		/// <summary>
		/// Stores the container; the cast throws InvalidCastException for an object that is not a
		/// connection point container.
		/// </summary>
		public ResultsEvents_EventProvider(Object pUnkCPContainer)
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)pUnkCPContainer;
		}

		private void Finalize()
		{
			lock (this)
			{
				if (m_ConnectionPoint != null)
				{
					foreach (ResultsEvents_SinkHelper tmpSinkHelper in m_aEventSinkHelpers)
						m_ConnectionPoint.Unadvise(tmpSinkHelper.m_dwCookie);
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
			}
		}

		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
	}
	#endregion

	#region Event Provider for interface Outlook.NameSpaceEvents
	/// <summary>
	/// Uses the same one-delegate, one-cookie layout as the other helpers, for the single
	/// OptionsPagesAdd event.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class NameSpaceEvents_SinkHelper : NameSpaceEvents
	{
		internal NameSpaceEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OptionsPagesAddDelegate = null;
		}

		/// <summary>
		/// Passes the property page collection and the folder to the handler exactly as received,
		/// or does nothing when no handler is set.
		/// </summary>
		public void OptionsPagesAdd(Outlook.PropertyPages PropertyPages, Outlook.MAPIFolder Folder)
		{
			if (m_OptionsPagesAddDelegate != null)
				m_OptionsPagesAddDelegate(PropertyPages, Folder);
		}

		public NameSpaceEvents_OptionsPagesAddEventHandler m_OptionsPagesAddDelegate;
		public int m_dwCookie;
	}
	#endregion
}
