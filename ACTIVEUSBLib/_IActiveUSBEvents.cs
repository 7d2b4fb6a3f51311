using System;
using System.Runtime.InteropServices;

namespace ACTIVEUSBLib
{
	// Delegates of the control's outgoing events; parameters as far as the event-argument classes show them.
	public delegate void _IActiveUSBEvents_FrameAcquiredEventHandler();
	public delegate void _IActiveUSBEvents_TimeoutEventHandler();
	public delegate void _IActiveUSBEvents_FrameDroppedEventHandler();
	public delegate void _IActiveUSBEvents_MouseDownEventHandler(int x, int y);
	public delegate void _IActiveUSBEvents_MouseUpEventHandler(int x, int y);
	public delegate void _IActiveUSBEvents_MouseMoveEventHandler(int x, int y);
	public delegate void _IActiveUSBEvents_ScrollEventHandler();
	public delegate void _IActiveUSBEvents_FormatChangedEventHandler();
	public delegate void _IActiveUSBEvents_MouseDblClickEventHandler();
	public delegate void _IActiveUSBEvents_FrameAcquiredXEventHandler();
	public delegate void _IActiveUSBEvents_CameraPluggedEventHandler();
	public delegate void _IActiveUSBEvents_CameraUnpluggedEventHandler();
	public delegate void _IActiveUSBEvents_EventMessageEventHandler();
	public delegate void _IActiveUSBEvents_EventDataMessageEventHandler();
	public delegate void _IActiveUSBEvents_FrameLoadedEventHandler();
	public delegate void _IActiveUSBEvents_FrameRecordedEventHandler(int frame);
	public delegate void _IActiveUSBEvents_CaptureCompletedEventHandler();
	public delegate void _IActiveUSBEvents_PlayCompletedEventHandler();
	public delegate void _IActiveUSBEvents_RawFrameAcquiredEventHandler();
	public delegate void _IActiveUSBEvents_FrameReadyEventHandler();
	public delegate void _IActiveUSBEvents_MouseUpRightEventHandler();
	public delegate void _IActiveUSBEvents_MouseDownRightEventHandler();

	/// <summary>
	/// Outgoing (source) interface of the control; a connection point calls it on each advised sink.
	/// </summary>
	[ComVisible(true)]
	[Guid("D555F793-E1F4-4E25-933A-294F6788DCA2")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface _IActiveUSBEvents
	{
		void FrameAcquired();
		void Timeout();
		void FrameDropped();
		void MouseDown(int x, int y);
		void MouseUp(int x, int y);
		void MouseMove(int x, int y);
		void Scroll();
		void FormatChanged();
		void MouseDblClick();
		void FrameAcquiredX();
		void CameraPlugged();
		void CameraUnplugged();
		void EventMessage();
		void EventDataMessage();
		void FrameLoaded();
		void FrameRecorded(int frame);
		void CaptureCompleted();
		void PlayCompleted();
		void RawFrameAcquired();
		void FrameReady();
		void MouseUpRight();
		void MouseDownRight();
	}

	/// <summary>
	/// Event surface that the event provider implements, as add_/remove_ method pairs.
	/// </summary>
	public interface _IActiveUSBEvents_Event
	{
		void add_FrameAcquired(_IActiveUSBEvents_FrameAcquiredEventHandler handler);
		void remove_FrameAcquired(_IActiveUSBEvents_FrameAcquiredEventHandler handler);
		void add_Timeout(_IActiveUSBEvents_TimeoutEventHandler handler);
		void remove_Timeout(_IActiveUSBEvents_TimeoutEventHandler handler);
		void add_FrameDropped(_IActiveUSBEvents_FrameDroppedEventHandler handler);
		void remove_FrameDropped(_IActiveUSBEvents_FrameDroppedEventHandler handler);
		void add_MouseDown(_IActiveUSBEvents_MouseDownEventHandler handler);
		void remove_MouseDown(_IActiveUSBEvents_MouseDownEventHandler handler);
		void add_MouseUp(_IActiveUSBEvents_MouseUpEventHandler handler);
		void remove_MouseUp(_IActiveUSBEvents_MouseUpEventHandler handler);
		void add_MouseMove(_IActiveUSBEvents_MouseMoveEventHandler handler);
		void remove_MouseMove(_IActiveUSBEvents_MouseMoveEventHandler handler);
		void add_Scroll(_IActiveUSBEvents_ScrollEventHandler handler);
		void remove_Scroll(_IActiveUSBEvents_ScrollEventHandler handler);
		void add_FormatChanged(_IActiveUSBEvents_FormatChangedEventHandler handler);
		void remove_FormatChanged(_IActiveUSBEvents_FormatChangedEventHandler handler);
		void add_MouseDblClick(_IActiveUSBEvents_MouseDblClickEventHandler handler);
		void remove_MouseDblClick(_IActiveUSBEvents_MouseDblClickEventHandler handler);
		void add_FrameAcquiredX(_IActiveUSBEvents_FrameAcquiredXEventHandler handler);
		void remove_FrameAcquiredX(_IActiveUSBEvents_FrameAcquiredXEventHandler handler);
		void add_CameraPlugged(_IActiveUSBEvents_CameraPluggedEventHandler handler);
		void remove_CameraPlugged(_IActiveUSBEvents_CameraPluggedEventHandler handler);
		void add_CameraUnplugged(_IActiveUSBEvents_CameraUnpluggedEventHandler handler);
		void remove_CameraUnplugged(_IActiveUSBEvents_CameraUnpluggedEventHandler handler);
		void add_EventMessage(_IActiveUSBEvents_EventMessageEventHandler handler);
		void remove_EventMessage(_IActiveUSBEvents_EventMessageEventHandler handler);
		void add_EventDataMessage(_IActiveUSBEvents_EventDataMessageEventHandler handler);
		void remove_EventDataMessage(_IActiveUSBEvents_EventDataMessageEventHandler handler);
		void add_FrameLoaded(_IActiveUSBEvents_FrameLoadedEventHandler handler);
		void remove_FrameLoaded(_IActiveUSBEvents_FrameLoadedEventHandler handler);
		void add_FrameRecorded(_IActiveUSBEvents_FrameRecordedEventHandler handler);
		void remove_FrameRecorded(_IActiveUSBEvents_FrameRecordedEventHandler handler);
		void add_CaptureCompleted(_IActiveUSBEvents_CaptureCompletedEventHandler handler);
		void remove_CaptureCompleted(_IActiveUSBEvents_CaptureCompletedEventHandler handler);
		void add_PlayCompleted(_IActiveUSBEvents_PlayCompletedEventHandler handler);
		void remove_PlayCompleted(_IActiveUSBEvents_PlayCompletedEventHandler handler);
		void add_RawFrameAcquired(_IActiveUSBEvents_RawFrameAcquiredEventHandler handler);
		void remove_RawFrameAcquired(_IActiveUSBEvents_RawFrameAcquiredEventHandler handler);
		void add_FrameReady(_IActiveUSBEvents_FrameReadyEventHandler handler);
		void remove_FrameReady(_IActiveUSBEvents_FrameReadyEventHandler handler);
		void add_MouseUpRight(_IActiveUSBEvents_MouseUpRightEventHandler handler);
		void remove_MouseUpRight(_IActiveUSBEvents_MouseUpRightEventHandler handler);
		void add_MouseDownRight(_IActiveUSBEvents_MouseDownRightEventHandler handler);
		void remove_MouseDownRight(_IActiveUSBEvents_MouseDownRightEventHandler handler);
	}

	/// <summary>
	/// One sink per added handler: the provider sets one delegate field and keeps the Advise cookie.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _IActiveUSBEvents_SinkHelper : _IActiveUSBEvents
	{
		public int m_dwCookie;
		public _IActiveUSBEvents_FrameAcquiredEventHandler m_FrameAcquiredDelegate;
		public _IActiveUSBEvents_TimeoutEventHandler m_TimeoutDelegate;
		public _IActiveUSBEvents_FrameDroppedEventHandler m_FrameDroppedDelegate;
		public _IActiveUSBEvents_MouseDownEventHandler m_MouseDownDelegate;
		public _IActiveUSBEvents_MouseUpEventHandler m_MouseUpDelegate;
		public _IActiveUSBEvents_MouseMoveEventHandler m_MouseMoveDelegate;
		public _IActiveUSBEvents_ScrollEventHandler m_ScrollDelegate;
		public _IActiveUSBEvents_FormatChangedEventHandler m_FormatChangedDelegate;
		public _IActiveUSBEvents_MouseDblClickEventHandler m_MouseDblClickDelegate;
		public _IActiveUSBEvents_FrameAcquiredXEventHandler m_FrameAcquiredXDelegate;
		public _IActiveUSBEvents_CameraPluggedEventHandler m_CameraPluggedDelegate;
		public _IActiveUSBEvents_CameraUnpluggedEventHandler m_CameraUnpluggedDelegate;
		public _IActiveUSBEvents_EventMessageEventHandler m_EventMessageDelegate;
		public _IActiveUSBEvents_EventDataMessageEventHandler m_EventDataMessageDelegate;
		public _IActiveUSBEvents_FrameLoadedEventHandler m_FrameLoadedDelegate;
		public _IActiveUSBEvents_FrameRecordedEventHandler m_FrameRecordedDelegate;
		public _IActiveUSBEvents_CaptureCompletedEventHandler m_CaptureCompletedDelegate;
		public _IActiveUSBEvents_PlayCompletedEventHandler m_PlayCompletedDelegate;
		public _IActiveUSBEvents_RawFrameAcquiredEventHandler m_RawFrameAcquiredDelegate;
		public _IActiveUSBEvents_FrameReadyEventHandler m_FrameReadyDelegate;
		public _IActiveUSBEvents_MouseUpRightEventHandler m_MouseUpRightDelegate;
		public _IActiveUSBEvents_MouseDownRightEventHandler m_MouseDownRightDelegate;
		public void FrameAcquired()
		{
			if (m_FrameAcquiredDelegate != null) m_FrameAcquiredDelegate();
		}
		public void Timeout()
		{
			if (m_TimeoutDelegate != null) m_TimeoutDelegate();
		}
		public void FrameDropped()
		{
			if (m_FrameDroppedDelegate != null) m_FrameDroppedDelegate();
		}
		public void MouseDown(int x, int y)
		{
			if (m_MouseDownDelegate != null) m_MouseDownDelegate(x, y);
		}
		public void MouseUp(int x, int y)
		{
			if (m_MouseUpDelegate != null) m_MouseUpDelegate(x, y);
		}
		public void MouseMove(int x, int y)
		{
			if (m_MouseMoveDelegate != null) m_MouseMoveDelegate(x, y);
		}
		public void Scroll()
		{
			if (m_ScrollDelegate != null) m_ScrollDelegate();
		}
		public void FormatChanged()
		{
			if (m_FormatChangedDelegate != null) m_FormatChangedDelegate();
		}
		public void MouseDblClick()
		{
			if (m_MouseDblClickDelegate != null) m_MouseDblClickDelegate();
		}
		public void FrameAcquiredX()
		{
			if (m_FrameAcquiredXDelegate != null) m_FrameAcquiredXDelegate();
		}
		public void CameraPlugged()
		{
			if (m_CameraPluggedDelegate != null) m_CameraPluggedDelegate();
		}
		public void CameraUnplugged()
		{
			if (m_CameraUnpluggedDelegate != null) m_CameraUnpluggedDelegate();
		}
		public void EventMessage()
		{
			if (m_EventMessageDelegate != null) m_EventMessageDelegate();
		}
		public void EventDataMessage()
		{
			if (m_EventDataMessageDelegate != null) m_EventDataMessageDelegate();
		}
		public void FrameLoaded()
		{
			if (m_FrameLoadedDelegate != null) m_FrameLoadedDelegate();
		}
		public void FrameRecorded(int frame)
		{
			if (m_FrameRecordedDelegate != null) m_FrameRecordedDelegate(frame);
		}
		public void CaptureCompleted()
		{
			if (m_CaptureCompletedDelegate != null) m_CaptureCompletedDelegate();
		}
		public void PlayCompleted()
		{
			if (m_PlayCompletedDelegate != null) m_PlayCompletedDelegate();
		}
		public void RawFrameAcquired()
		{
			if (m_RawFrameAcquiredDelegate != null) m_RawFrameAcquiredDelegate();
		}
		public void FrameReady()
		{
			if (m_FrameReadyDelegate != null) m_FrameReadyDelegate();
		}
		public void MouseUpRight()
		{
			if (m_MouseUpRightDelegate != null) m_MouseUpRightDelegate();
		}
		public void MouseDownRight()
		{
			if (m_MouseDownRightDelegate != null) m_MouseDownRightDelegate();
		}
	}
}
