/*
 * Connects managed event subscriptions to the connection point of a COM object. Each add_ method
 * wraps the handler in a new sink helper, advises that sink on one shared connection point and
 * keeps the helper in a list. The matching remove_ method finds the helper holding that handler,
 * unadvises it and drops it from the list. The connection point is looked up lazily, through the
 * container given to the constructor, on the first add after construction or after a teardown.
 * When the last helper is removed, or on Dispose, the connection point is released and both it and
 * the list are reset to null, so the next add starts over with Init. Every method that touches
 * this state locks on the provider instance.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;
namespace ACTIVEUSBLib
{
	/// <summary>
	/// With ClassInterfaceType.None no class interface is generated for COM clients; the type is
	/// reached only through the interfaces it implements.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class _IActiveUSBEvents_EventProvider : _IActiveUSBEvents_Event, IDisposable
	{
	    /// <summary>
	    /// Set once by the constructor and read only by Init to look up the connection point;
	    /// nothing here releases it.
	    /// </summary>
	    private IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Sink helpers for every event kind share this one list, each carrying the cookie from its
		/// own Advise. It is null until Init runs and is set back to null when the last helper
		/// goes.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Null means nothing is advised. Add methods call Init when they find null, and teardown
		/// sets it back to null together with the list.
		/// </summary>
		private IConnectionPoint m_ConnectionPoint;
		/// <summary>
		/// Asks the container for the event interface's connection point and starts an empty helper
		/// list. It replaces the list, so callers run it only while the connection point is null.
		/// </summary>
		private void Init()
		{
			IConnectionPoint pCP = null;
			// Interface id of the outgoing event interface, built from a 16-byte array in the
			// order the Guid(byte[]) constructor reads it.
			Guid iid = new Guid(new byte[] {
				0x93,
				0xF7,
				0x55,
				0xD5,
				0xF4,
				0xE1,
				0x25,
				0x4E,
				0x93,
				0x3A,
				0x29,
				0x4F,
				0x67,
				0x88,
				0xDC,
				0xA2
			});
			// Neither field is assigned until this call returns, so if it throws,
			// m_ConnectionPoint stays null and the next add calls Init again.
			m_ConnectionPointContainer.FindConnectionPoint(ref iid, out pCP);
			m_ConnectionPoint = pCP;
			m_aEventSinkHelpers = new ArrayList();
		}
		/// <summary>
		/// Subscribes a FrameAcquired handler. Adding the same handler twice advises two separate
		/// sinks, and each needs its own remove call.
		/// </summary>
		public void add_FrameAcquired(_IActiveUSBEvents_FrameAcquiredEventHandler handler)
		{
			lock(this)
			{
				// True on the very first subscription, and again after the last helper was removed
				// or the provider was disposed.
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				// One helper per subscription, so each handler has its own cookie and can be
				// unadvised alone without disturbing other handlers.
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				// Advise registers the helper as a sink with the source and hands back the cookie
				// that Unadvise needs later.
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				// Only this delegate field is assigned here. Remove methods match a helper by this
				// field and skip helpers whose field for their event is null.
				sinkHelper.m_FrameAcquiredDelegate = handler;
				// The helper is listed only after Advise returned, so if Advise throws, nothing is
				// added to the list.
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Unsubscribes the first helper, in subscription order, whose FrameAcquired delegate
		/// equals the handler. A handler that was never added leaves everything unchanged.
		/// </summary>
		public void remove_FrameAcquired(_IActiveUSBEvents_FrameAcquiredEventHandler handler)
		{
			lock(this)
			{
				// A null list means nothing is advised: either Init never ran or the last helper
				// was already removed.
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				// The count is taken before removal, so it includes the helper about to be
				// removed; the teardown test below relies on that.
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					// Delegate Equals compares target and method, so a new delegate built from the
					// same method on the same object matches the stored one.
					if ((_sh.m_FrameAcquiredDelegate == null) || (!_sh.m_FrameAcquiredDelegate.Equals(handler)))
					{
						continue;
					}
					// The loop breaks right after RemoveAt, so the shifted indexes and the stale
					// icount are never used again.
					m_aEventSinkHelpers.RemoveAt(i);
					// The cookie stored at add time detaches exactly this helper from the source.
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					// An icount of 1 means the list held only this helper and is now empty. With
					// two helpers, the first removal sees 2 and keeps the connection point; the
					// second sees 1 and releases it.
					if (icount <= 1)
					{
						// Releasing the wrapper and nulling both fields returns the provider to
						// its unadvised state, so the next add runs Init again.
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					// Only one match is removed per call, mirroring one Advise per add.
					break;
				}
			}
		}
		/// <summary>
		/// Same steps as add_FrameAcquired, with the handler stored in the helper's Timeout field.
		/// Every subscription costs its own Advise and cookie.
		/// </summary>
		public void add_Timeout(_IActiveUSBEvents_TimeoutEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_TimeoutDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Matches only helpers whose Timeout field is set, so helpers added for other events are
		/// skipped even though they sit in the same list.
		/// </summary>
		public void remove_Timeout(_IActiveUSBEvents_TimeoutEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_TimeoutDelegate == null) || (!_sh.m_TimeoutDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					// Teardown happens when the last helper of any kind leaves, not the last
					// Timeout helper, because all events share the list and the connection point.
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Runs Init lazily, then advises a fresh helper whose FrameDropped field holds the
		/// handler. The cookie goes into the helper before the helper joins the shared list.
		/// </summary>
		public void add_FrameDropped(_IActiveUSBEvents_FrameDroppedEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_FrameDroppedDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Passing null finds nothing: helpers with a null FrameDropped field are skipped, and
		/// Equals(null) is false for the rest.
		/// </summary>
		public void remove_FrameDropped(_IActiveUSBEvents_FrameDroppedEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_FrameDroppedDelegate == null) || (!_sh.m_FrameDroppedDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Subscribes a MouseDown handler through its own advised sink. Once Init has run,
		/// subscriptions to all events share one connection point.
		/// </summary>
		public void add_MouseDown(_IActiveUSBEvents_MouseDownEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_MouseDownDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Scans the shared list in subscription order. If the handler was added twice, the earlier
		/// subscription is the one dropped.
		/// </summary>
		public void remove_MouseDown(_IActiveUSBEvents_MouseDownEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_MouseDownDelegate == null) || (!_sh.m_MouseDownDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					// RemoveAt and Unadvise both run under the lock, so other add and remove calls
					// never see one step without the other.
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a MouseUp subscription. The lock keeps Init and the list append atomic with respect
		/// to remove calls and Dispose on this provider.
		/// </summary>
		public void add_MouseUp(_IActiveUSBEvents_MouseUpEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_MouseUpDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Drops one MouseUp subscription. The helper is taken out of the list before it is
		/// unadvised, and the connection point is released if the list becomes empty.
		/// </summary>
		public void remove_MouseUp(_IActiveUSBEvents_MouseUpEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_MouseUpDelegate == null) || (!_sh.m_MouseUpDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a MouseMove subscription with its own cookie; removing it later leaves the other
		/// MouseMove handlers advised.
		/// </summary>
		public void add_MouseMove(_IActiveUSBEvents_MouseMoveEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_MouseMoveDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Finds the first helper whose MouseMove delegate equals the handler, unadvises it by
		/// cookie, and tears down the connection point when the list empties.
		/// </summary>
		public void remove_MouseMove(_IActiveUSBEvents_MouseMoveEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_MouseMoveDelegate == null) || (!_sh.m_MouseMoveDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a Scroll subscription. If a teardown has just nulled the connection point, Init
		/// looks it up again and starts a new empty list.
		/// </summary>
		public void add_Scroll(_IActiveUSBEvents_ScrollEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_ScrollDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one Scroll subscription and returns at once when no list exists.
		/// </summary>
		public void remove_Scroll(_IActiveUSBEvents_ScrollEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_ScrollDelegate == null) || (!_sh.m_ScrollDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a FormatChanged subscription; the handler lives in the helper's FormatChanged
		/// field, the only field this call sets.
		/// </summary>
		public void add_FormatChanged(_IActiveUSBEvents_FormatChangedEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_FormatChangedDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes the first matching FormatChanged subscription. Later duplicates of the same
		/// handler stay advised until further remove calls.
		/// </summary>
		public void remove_FormatChanged(_IActiveUSBEvents_FormatChangedEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_FormatChangedDelegate == null) || (!_sh.m_FormatChangedDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a MouseDblClick subscription by advising a new helper on the shared connection
		/// point.
		/// </summary>
		public void add_MouseDblClick(_IActiveUSBEvents_MouseDblClickEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_MouseDblClickDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one MouseDblClick subscription. The last removal of any kind releases the
		/// connection point through Marshal.ReleaseComObject.
		/// </summary>
		public void remove_MouseDblClick(_IActiveUSBEvents_MouseDblClickEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_MouseDblClickDelegate == null) || (!_sh.m_MouseDblClickDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a FrameAcquiredX subscription. It is kept apart from FrameAcquired: a separate
		/// delegate field and a separate advised sink.
		/// </summary>
		public void add_FrameAcquiredX(_IActiveUSBEvents_FrameAcquiredXEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_FrameAcquiredXDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Matches only on the FrameAcquiredX field, so removing a FrameAcquired handler here has
		/// no effect.
		/// </summary>
		public void remove_FrameAcquiredX(_IActiveUSBEvents_FrameAcquiredXEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_FrameAcquiredXDelegate == null) || (!_sh.m_FrameAcquiredXDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a CameraPlugged subscription through the same lazy Init, Advise and record steps as
		/// the other events.
		/// </summary>
		public void add_CameraPlugged(_IActiveUSBEvents_CameraPluggedEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_CameraPluggedDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one CameraPlugged subscription, unadvising by the cookie the matching helper
		/// received when it was added.
		/// </summary>
		public void remove_CameraPlugged(_IActiveUSBEvents_CameraPluggedEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_CameraPluggedDelegate == null) || (!_sh.m_CameraPluggedDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a CameraUnplugged subscription with its own helper and cookie.
		/// </summary>
		public void add_CameraUnplugged(_IActiveUSBEvents_CameraUnpluggedEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_CameraUnpluggedDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes the first CameraUnplugged helper whose delegate equals the handler; if none
		/// matches, the loop ends without changes.
		/// </summary>
		public void remove_CameraUnplugged(_IActiveUSBEvents_CameraUnpluggedEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_CameraUnpluggedDelegate == null) || (!_sh.m_CameraUnpluggedDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds an EventMessage subscription; the returned cookie is stored on the helper so
		/// removal can find it again.
		/// </summary>
		public void add_EventMessage(_IActiveUSBEvents_EventMessageEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_EventMessageDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one EventMessage subscription, tearing down the connection point if this was the
		/// only helper left.
		/// </summary>
		public void remove_EventMessage(_IActiveUSBEvents_EventMessageEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_EventMessageDelegate == null) || (!_sh.m_EventMessageDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds an EventDataMessage subscription, kept apart from EventMessage in its own delegate
		/// field.
		/// </summary>
		public void add_EventDataMessage(_IActiveUSBEvents_EventDataMessageEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_EventDataMessageDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one EventDataMessage subscription; helpers that hold only an EventMessage
		/// delegate are skipped.
		/// </summary>
		public void remove_EventDataMessage(_IActiveUSBEvents_EventDataMessageEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_EventDataMessageDelegate == null) || (!_sh.m_EventDataMessageDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a FrameLoaded subscription under the provider lock.
		/// </summary>
		public void add_FrameLoaded(_IActiveUSBEvents_FrameLoadedEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_FrameLoadedDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one FrameLoaded subscription. A null list, meaning the provider was never
		/// initialised or is fully torn down, returns without work.
		/// </summary>
		public void remove_FrameLoaded(_IActiveUSBEvents_FrameLoadedEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_FrameLoadedDelegate == null) || (!_sh.m_FrameLoadedDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a FrameRecorded subscription; each call advises another sink even when the handler
		/// is already subscribed.
		/// </summary>
		public void add_FrameRecorded(_IActiveUSBEvents_FrameRecordedEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_FrameRecordedDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes the first FrameRecorded subscription that equals the handler and stops, leaving
		/// any duplicates advised.
		/// </summary>
		public void remove_FrameRecorded(_IActiveUSBEvents_FrameRecordedEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_FrameRecordedDelegate == null) || (!_sh.m_FrameRecordedDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a CaptureCompleted subscription via a new advised helper.
		/// </summary>
		public void add_CaptureCompleted(_IActiveUSBEvents_CaptureCompletedEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_CaptureCompletedDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one CaptureCompleted subscription. Whether the connection point is released
		/// depends on the size of the whole list, not on how many CaptureCompleted helpers remain.
		/// </summary>
		public void remove_CaptureCompleted(_IActiveUSBEvents_CaptureCompletedEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_CaptureCompletedDelegate == null) || (!_sh.m_CaptureCompletedDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a PlayCompleted subscription, creating the connection point first if none is held.
		/// </summary>
		public void add_PlayCompleted(_IActiveUSBEvents_PlayCompletedEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_PlayCompletedDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one PlayCompleted subscription, unadvising it after it has left the list.
		/// </summary>
		public void remove_PlayCompleted(_IActiveUSBEvents_PlayCompletedEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_PlayCompletedDelegate == null) || (!_sh.m_PlayCompletedDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a RawFrameAcquired subscription, separate from the FrameAcquired and FrameAcquiredX
		/// fields.
		/// </summary>
		public void add_RawFrameAcquired(_IActiveUSBEvents_RawFrameAcquiredEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_RawFrameAcquiredDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one RawFrameAcquired subscription by delegate equality on its own field.
		/// </summary>
		public void remove_RawFrameAcquired(_IActiveUSBEvents_RawFrameAcquiredEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_RawFrameAcquiredDelegate == null) || (!_sh.m_RawFrameAcquiredDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a FrameReady subscription through a fresh helper and cookie.
		/// </summary>
		public void add_FrameReady(_IActiveUSBEvents_FrameReadyEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_FrameReadyDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one FrameReady subscription and, when it was the last helper, releases the
		/// connection point and clears the list.
		/// </summary>
		public void remove_FrameReady(_IActiveUSBEvents_FrameReadyEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_FrameReadyDelegate == null) || (!_sh.m_FrameReadyDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a MouseUpRight subscription; it is distinct from MouseUp and matched by its own
		/// field on removal.
		/// </summary>
		public void add_MouseUpRight(_IActiveUSBEvents_MouseUpRightEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_MouseUpRightDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one MouseUpRight subscription; MouseUp helpers are skipped because their
		/// MouseUpRight field is null.
		/// </summary>
		public void remove_MouseUpRight(_IActiveUSBEvents_MouseUpRightEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_MouseUpRightDelegate == null) || (!_sh.m_MouseUpRightDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Adds a MouseDownRight subscription, the right-button counterpart field to MouseDown.
		/// </summary>
		public void add_MouseDownRight(_IActiveUSBEvents_MouseDownRightEventHandler handler)
		{
			lock(this)
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				_IActiveUSBEvents_SinkHelper sinkHelper = new _IActiveUSBEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sinkHelper, out cookie);
				sinkHelper.m_dwCookie = cookie;
				sinkHelper.m_MouseDownRightDelegate = handler;
				m_aEventSinkHelpers.Add(sinkHelper);
			}
		}
		/// <summary>
		/// Removes one MouseDownRight subscription, with the same shared-list teardown rule as
		/// every other remove method.
		/// </summary>
		public void remove_MouseDownRight(_IActiveUSBEvents_MouseDownRightEventHandler handler)
		{
			lock(this)
			{
				if (m_aEventSinkHelpers == null)
				{
					return;
				}
				int icount = m_aEventSinkHelpers.Count;
				for (int i = 0; i < icount; i++)
				{
					_IActiveUSBEvents_SinkHelper _sh = (_IActiveUSBEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((_sh.m_MouseDownRightDelegate == null) || (!_sh.m_MouseDownRightDelegate.Equals(handler)))
					{
						continue;
					}
					m_aEventSinkHelpers.RemoveAt(i);
					m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					if (icount <= 1)
					{
						Marshal.ReleaseComObject(m_ConnectionPoint);
						m_ConnectionPoint = null;
						m_aEventSinkHelpers = null;
					}
					break;
				}
			}
		}
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="RCWObject">The connection point container of the control</param>
		public _IActiveUSBEvents_EventProvider(object RCWObject)
		{
	      // The cast throws InvalidCastException if the object does not support
	      // IConnectionPointContainer. No connection point is looked up yet; that waits for the
	      // first add.
	      m_ConnectionPointContainer = (IConnectionPointContainer) RCWObject;
		}
		/// <summary>
		/// A second call finds m_ConnectionPoint null and skips straight to GC.SuppressFinalize.
		/// </summary>
		public void Dispose()
		{
			// Every sink still advised is unadvised and the connection point released, as the
			// remove call that empties the list does.
			lock(this)
			{
				// Init sets the point and the list together, and every teardown clears them
				// together, so a non-null point means the list exists to iterate.
				if (m_ConnectionPoint != null)
				{
					foreach (_IActiveUSBEvents_SinkHelper _sh in m_aEventSinkHelpers)
					{
						m_ConnectionPoint.Unadvise(_sh.m_dwCookie);
					}
					Marshal.ReleaseComObject(m_ConnectionPoint);
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
			}
			// Tells the runtime not to run a finalizer for this instance once it has been
			// disposed.
			GC.SuppressFinalize(this);
		}
	}
}
