namespace VTCameraLib
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The control's event interface. Its IID is the one that _DVTCameraEvents_EventProvider.Init
    /// builds from its byte array, so a connection by type and a connection by bytes meet the same
    /// connection point. The dispatch IDs follow the order of the events.
    /// </summary>
    [Guid("282f82bc-69c7-4af8-bba8-1dcd667229c7")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _DVTCameraEvents
    {
        [DispId(1)]
        void OnDeviceFinishedAE(ref int nExposure);

        [DispId(2)]
        void OnDeviceFinishedAWB(ref int nExposure, ref int nR, ref int nG, ref int nB);

        [DispId(3)]
        void OnDeviceFinishedSnap(ref object filePath);

        [DispId(4)]
        void OnDeviceTrgFrameEvent(ref int dataPtr, ref int width, ref int height, ref int nBit);

        [DispId(5)]
        void OnDeviceFrameEvent(ref int dataPtr, ref int width, ref int height, ref int nBit);

        [DispId(6)]
        void OnDeviceEvents(ref int nEvent);
    }

    public delegate void _DVTCameraEvents_OnDeviceFinishedAEEventHandler(ref int nExposure);

    public delegate void _DVTCameraEvents_OnDeviceFinishedAWBEventHandler(ref int nExposure, ref int nR, ref int nG, ref int nB);

    public delegate void _DVTCameraEvents_OnDeviceFinishedSnapEventHandler(ref object filePath);

    public delegate void _DVTCameraEvents_OnDeviceTrgFrameEventEventHandler(ref int dataPtr, ref int width, ref int height, ref int nBit);

    public delegate void _DVTCameraEvents_OnDeviceFrameEventEventHandler(ref int dataPtr, ref int width, ref int height, ref int nBit);

    public delegate void _DVTCameraEvents_OnDeviceEventsEventHandler(ref int nEvent);

    /// <summary>
    /// The control's events as .NET events. The runtime finds _DVTCameraEvents_EventProvider
    /// through the attribute and creates it for the control's connection point container.
    /// </summary>
    [ComEventInterface(typeof(_DVTCameraEvents), typeof(_DVTCameraEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _DVTCameraEvents_Event
    {
        event _DVTCameraEvents_OnDeviceFinishedAEEventHandler OnDeviceFinishedAE;

        event _DVTCameraEvents_OnDeviceFinishedAWBEventHandler OnDeviceFinishedAWB;

        event _DVTCameraEvents_OnDeviceFinishedSnapEventHandler OnDeviceFinishedSnap;

        event _DVTCameraEvents_OnDeviceTrgFrameEventEventHandler OnDeviceTrgFrameEvent;

        event _DVTCameraEvents_OnDeviceFrameEventEventHandler OnDeviceFrameEvent;

        event _DVTCameraEvents_OnDeviceEventsEventHandler OnDeviceEvents;
    }

    /// <summary>
    /// The events of _DVTCameraEvents_Event, each passed to its add_ or remove_ method, and the
    /// clean-up that Dispose runs.
    /// </summary>
    internal sealed partial class _DVTCameraEvents_EventProvider
    {
        event _DVTCameraEvents_OnDeviceFinishedAEEventHandler _DVTCameraEvents_Event.OnDeviceFinishedAE
        {
            add { this.add_OnDeviceFinishedAE(value); }
            remove { this.remove_OnDeviceFinishedAE(value); }
        }

        event _DVTCameraEvents_OnDeviceFinishedAWBEventHandler _DVTCameraEvents_Event.OnDeviceFinishedAWB
        {
            add { this.add_OnDeviceFinishedAWB(value); }
            remove { this.remove_OnDeviceFinishedAWB(value); }
        }

        event _DVTCameraEvents_OnDeviceFinishedSnapEventHandler _DVTCameraEvents_Event.OnDeviceFinishedSnap
        {
            add { this.add_OnDeviceFinishedSnap(value); }
            remove { this.remove_OnDeviceFinishedSnap(value); }
        }

        event _DVTCameraEvents_OnDeviceTrgFrameEventEventHandler _DVTCameraEvents_Event.OnDeviceTrgFrameEvent
        {
            add { this.add_OnDeviceTrgFrameEvent(value); }
            remove { this.remove_OnDeviceTrgFrameEvent(value); }
        }

        event _DVTCameraEvents_OnDeviceFrameEventEventHandler _DVTCameraEvents_Event.OnDeviceFrameEvent
        {
            add { this.add_OnDeviceFrameEvent(value); }
            remove { this.remove_OnDeviceFrameEvent(value); }
        }

        event _DVTCameraEvents_OnDeviceEventsEventHandler _DVTCameraEvents_Event.OnDeviceEvents
        {
            add { this.add_OnDeviceEvents(value); }
            remove { this.remove_OnDeviceEvents(value); }
        }

        /// <summary>
        /// Unadvises every sink still connected and releases the connection point. Dispose calls
        /// it; a failure here is absorbed, since the control may already be gone.
        /// </summary>
#pragma warning disable 465
        public void Finalize()
#pragma warning restore 465
        {
            lock (this)
            {
                try
                {
                    if (this.m_ConnectionPoint != null)
                    {
                        foreach (_DVTCameraEvents_SinkHelper sinkHelper in this.m_aEventSinkHelpers)
                        {
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        }
                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                        this.m_ConnectionPoint = null;
                        this.m_aEventSinkHelpers = null;
                    }
                }
                catch (Exception)
                {
                }
            }
        }
    }
}
