/*
 * Wraps a COM ActiveX camera control as a Windows Forms control. AxHost creates the control from
 * its class id, and AttachInterfaces casts it to the typed VTCameraLib._DVTCamera interface held
 * in ocx. Each public wrapper method checks ocx and then forwards its arguments and result
 * unchanged. Events flow the other way: CreateSink connects an AxVTCameraEventMulticaster to the
 * control's _DVTCameraEvents connection point, and the internal RaiseOn… methods invoke the six
 * .NET events whose handler lists sit in private delegate fields. The small classes at the end
 * carry each event's values as public fields set in their constructors.
 */
namespace AxVTCameraLib
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// DefaultEvent names the event the Forms designer wires up when the control is double-clicked,
    /// so the string must follow OnDeviceFinishedAE if that event is renamed. The GUID in
    /// ClsidAttribute must stay identical to the one passed to the base constructor below.
    /// </summary>
    [DefaultEvent("OnDeviceFinishedAE")]
    [AxHost.ClsidAttribute("{33ca3d3f-9948-42b4-ada2-cba29aed97b3}")]
    [DesignTimeVisible(true)]
    public class AxVTCamera : AxHost
    {
        
        /// <summary>
        /// Typed handle to the running control. It is null until AttachInterfaces succeeds, and
        /// stays null if the cast there fails; in that case every wrapper method throws
        /// InvalidActiveXStateException instead of calling through.
        /// </summary>
        private VTCameraLib._DVTCamera ocx;
        
        /// <summary>
        /// Sink object handed to the connection point in CreateSink, built with a reference back to
        /// this control. The field keeps it referenced from here for as long as the connection
        /// exists.
        /// </summary>
        private AxVTCameraEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Stands for the connection made in CreateSink, and DetachSink needs it to break that
        /// link. It stays null when CreateSink failed.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// This and the five fields below hold the invocation lists behind the six public events.
        /// Each is null while it has no subscribers, and the matching RaiseOn… method checks for
        /// that before invoking.
        /// </summary>
        private _DVTCameraEvents_OnDeviceFinishedAEEventHandler OnDeviceFinishedAEEvent;
        
        private _DVTCameraEvents_OnDeviceFinishedAWBEventHandler OnDeviceFinishedAWBEvent;
        
        private _DVTCameraEvents_OnDeviceFinishedSnapEventHandler OnDeviceFinishedSnapEvent;
        
        private _DVTCameraEvents_OnDeviceTrgFrameEventEventHandler OnDeviceTrgFrameEventEvent;
        
        private _DVTCameraEvents_OnDeviceFrameEventEventHandler OnDeviceFrameEventEvent;
        
        private _DVTCameraEvents_OnDeviceEventsEventHandler OnDeviceEventsEvent;
        
        /// <summary>
        /// Passes the control's class id to AxHost, which uses it to create the ActiveX instance.
        /// The string must match the ClsidAttribute on the class.
        /// </summary>
        public AxVTCamera() : 
                base("33ca3d3f-9948-42b4-ada2-cba29aed97b3")
        {
        }

        /// <summary>
        /// Custom accessors replace the compiler-generated ones. MethodImplOptions.Synchronized
        /// makes each add and remove lock on this instance, so two threads subscribing at once
        /// cannot lose a handler between reading and writing the field.
        /// </summary>
        public event _DVTCameraEvents_OnDeviceFinishedAEEventHandler OnDeviceFinishedAE
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // Delegate.Combine builds a new list with value appended. Combining with a null
                // field yields value itself, and a null value leaves the list as it was. Adding
                // the same handler twice puts it in the list twice, so it runs twice per event.
                this.OnDeviceFinishedAEEvent = ((_DVTCameraEvents_OnDeviceFinishedAEEventHandler)(System.Delegate.Combine(this.OnDeviceFinishedAEEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                // Delegate.Remove drops the last occurrence of value. If value is absent, the list
                // comes back unchanged; removing the only handler sets the field back to null.
                this.OnDeviceFinishedAEEvent = ((_DVTCameraEvents_OnDeviceFinishedAEEventHandler)(System.Delegate.Remove(this.OnDeviceFinishedAEEvent, value)));
            }
        }
        
        /// <summary>
        /// Same locking accessor shape as OnDeviceFinishedAE. Handlers receive a
        /// _DVTCameraEvents_OnDeviceFinishedAWBEvent carrying four int values.
        /// </summary>
        public event _DVTCameraEvents_OnDeviceFinishedAWBEventHandler OnDeviceFinishedAWB
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                this.OnDeviceFinishedAWBEvent = ((_DVTCameraEvents_OnDeviceFinishedAWBEventHandler)(System.Delegate.Combine(this.OnDeviceFinishedAWBEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                this.OnDeviceFinishedAWBEvent = ((_DVTCameraEvents_OnDeviceFinishedAWBEventHandler)(System.Delegate.Remove(this.OnDeviceFinishedAWBEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers receive the filePath object reported by the control, wrapped in
        /// _DVTCameraEvents_OnDeviceFinishedSnapEvent.
        /// </summary>
        public event _DVTCameraEvents_OnDeviceFinishedSnapEventHandler OnDeviceFinishedSnap
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                this.OnDeviceFinishedSnapEvent = ((_DVTCameraEvents_OnDeviceFinishedSnapEventHandler)(System.Delegate.Combine(this.OnDeviceFinishedSnapEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                this.OnDeviceFinishedSnapEvent = ((_DVTCameraEvents_OnDeviceFinishedSnapEventHandler)(System.Delegate.Remove(this.OnDeviceFinishedSnapEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers receive a _DVTCameraEvents_OnDeviceTrgFrameEventEvent with the four int fields
        /// set by its constructor.
        /// </summary>
        public event _DVTCameraEvents_OnDeviceTrgFrameEventEventHandler OnDeviceTrgFrameEvent
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                this.OnDeviceTrgFrameEventEvent = ((_DVTCameraEvents_OnDeviceTrgFrameEventEventHandler)(System.Delegate.Combine(this.OnDeviceTrgFrameEventEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                this.OnDeviceTrgFrameEventEvent = ((_DVTCameraEvents_OnDeviceTrgFrameEventEventHandler)(System.Delegate.Remove(this.OnDeviceTrgFrameEventEvent, value)));
            }
        }
        
        /// <summary>
        /// Has the same argument shape as OnDeviceTrgFrameEvent but a separate event-args type, so
        /// one handler method cannot serve both without two signatures.
        /// </summary>
        public event _DVTCameraEvents_OnDeviceFrameEventEventHandler OnDeviceFrameEvent
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                this.OnDeviceFrameEventEvent = ((_DVTCameraEvents_OnDeviceFrameEventEventHandler)(System.Delegate.Combine(this.OnDeviceFrameEventEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                this.OnDeviceFrameEventEvent = ((_DVTCameraEvents_OnDeviceFrameEventEventHandler)(System.Delegate.Remove(this.OnDeviceFrameEventEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers receive only an int code in nEvent; its meaning is whatever the control
        /// assigns.
        /// </summary>
        public event _DVTCameraEvents_OnDeviceEventsEventHandler OnDeviceEvents
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                this.OnDeviceEventsEvent = ((_DVTCameraEvents_OnDeviceEventsEventHandler)(System.Delegate.Combine(this.OnDeviceEventsEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                this.OnDeviceEventsEvent = ((_DVTCameraEvents_OnDeviceEventsEventHandler)(System.Delegate.Remove(this.OnDeviceEventsEvent, value)));
            }
        }
        
        /// <summary>
        /// The flag is an int, not a bool, and reaches the control unchanged. A value such as 2 is
        /// passed as 2 rather than normalised to 1.
        /// </summary>
        public virtual void SetShowVideo(int bShow)
        {
            // ocx is null before the control is created and attached, or when attaching failed.
            // The exception names the member and marks the call as a method invocation, so the
            // caller sees a clear state error rather than a NullReferenceException.
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetShowVideo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetShowVideo(bShow);
        }
        
        /// <summary>
        /// Like SetShowVideo, this takes an int flag rather than a bool and forwards it as given.
        /// </summary>
        public virtual void VideoPause(int bPause)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoPause", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.VideoPause(bPause);
        }
        
        public virtual void SetHDR(int bHDR)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetHDR", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetHDR(bHDR);
        }
        
        /// <summary>
        /// Returns nothing, so this wrapper cannot report whether the control succeeded.
        /// VideoSnapZoomWithPath, by contrast, hands back the control's int result.
        /// </summary>
        public virtual void VideoSnapZoom()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoSnapZoom", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.VideoSnapZoom();
        }
        
        /// <summary>
        /// filePath is typed object and so is marshalled as a COM VARIANT; the wrapper does not
        /// check its type. The int from the control is returned as is, and no value of it raises an
        /// exception here.
        /// </summary>
        public virtual int VideoSnapZoomWithPath(object filePath)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoSnapZoomWithPath", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.VideoSnapZoomWithPath(filePath);
            return returnValue;
        }
        
        /// <summary>
        /// ref byte gives the control a reference to one byte. No length is passed or checked by
        /// this wrapper, so the extent of data behind pData is settled by the caller and the
        /// control alone.
        /// </summary>
        public virtual void EEProm_Set(ref byte pData)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("EEProm_Set", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EEProm_Set(ref pData);
        }
        
        /// <summary>
        /// The control writes through the reference, so pData must refer to storage the caller owns
        /// and keeps valid for the duration of the call.
        /// </summary>
        public virtual void EEProm_Get(ref byte pData)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("EEProm_Get", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EEProm_Get(ref pData);
        }
        
        /// <summary>
        /// nIndex and nCount are forwarded without range checks, so negative or oversized values
        /// reach the control exactly as given.
        /// </summary>
        public virtual void EEProm_SetByte(int nIndex, int nCount, ref byte pData)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("EEProm_SetByte", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EEProm_SetByte(nIndex, nCount, ref pData);
        }
        
        /// <summary>
        /// Same unchecked forwarding as EEProm_SetByte, with the control writing through pData
        /// instead of reading it.
        /// </summary>
        public virtual void EEProm_GetByte(int nIndex, int nCount, ref byte pData)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("EEProm_GetByte", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EEProm_GetByte(nIndex, nCount, ref pData);
        }
        
        /// <summary>
        /// data is a byte, so the type limits the value to 0–255, and a caller holding an int must
        /// cast it explicitly.
        /// </summary>
        public virtual void SetCustomIO(byte data)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetCustomIO", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetCustomIO(data);
        }
        
        /// <summary>
        /// Also takes a single byte, so the same 0–255 limit applies.
        /// </summary>
        public virtual void SetTriggerSource(byte data)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetTriggerSource", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetTriggerSource(data);
        }
        
        /// <summary>
        /// The int goes to the control unchecked; no unit or range is enforced here.
        /// </summary>
        public virtual void SetTriggerSourceTime(int time)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetTriggerSourceTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetTriggerSourceTime(time);
        }
        
        /// <summary>
        /// SetHBlank and SetVBlank both forward one int each without validation; neither returns a
        /// result to confirm the change.
        /// </summary>
        public virtual void SetHBlank(int nHBlank)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetHBlank", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetHBlank(nHBlank);
        }
        
        public virtual void SetVBlank(int nVBlank)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetVBlank", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetVBlank(nVBlank);
        }
        
        /// <summary>
        /// The flag is an int, while SetAWBParam further down takes bools, so callers cannot pass
        /// the same value type to both.
        /// </summary>
        public virtual void SetAEParam(int bAE)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetAEParam", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetAEParam(bAE);
        }
        
        /// <summary>
        /// Returns void, unlike SetTriggerDelayTime, which returns the control's int result.
        /// </summary>
        public virtual void SetExpouseDelayTime(int nTime)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetExpouseDelayTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetExpouseDelayTime(nTime);
        }
        
        /// <summary>
        /// All ten arguments go to the control in the same order. The sizes are uint, so negative
        /// values cannot be expressed, and the gains are bytes limited to 0–255. The two frame
        /// buffers are byte references whose sizes are not checked here, so the caller is
        /// responsible for them.
        /// </summary>
        public virtual void GetNewCalibrationRawFrame(uint lHeight_In, uint lWidth_In, int iColourType_In, int iRawDateType_In, byte cTotalGain_In, int iContrastValue_In, ref byte pRawFrame_In, byte cNewTotalGain_In, int iNewContrastValue_In, ref byte pRawFrame_Out)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetNewCalibrationRawFrame", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetNewCalibrationRawFrame(lHeight_In, lWidth_In, iColourType_In, iRawDateType_In, cTotalGain_In, iContrastValue_In, ref pRawFrame_In, cNewTotalGain_In, iNewContrastValue_In, ref pRawFrame_Out);
        }
        
        /// <summary>
        /// Unlike GetNewCalibrationRawFrame, the colour and data-type arguments here are uint
        /// rather than int, so a caller reusing int values must cast them.
        /// </summary>
        public virtual void RawFrameToRgb(uint lHeight_In, uint lWidth_In, uint iColourType_In, uint iRawDateType_In, ref byte pRawFrame_In, ref byte pRgbData_Out)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("RawFrameToRgb", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RawFrameToRgb(lHeight_In, lWidth_In, iColourType_In, iRawDateType_In, ref pRawFrame_In, ref pRgbData_Out);
        }
        
        /// <summary>
        /// Gain is a byte, 0–255; GetLight reads a value back through a ref byte.
        /// </summary>
        public virtual void SetLight(byte cTotalGain_In)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetLight", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetLight(cTotalGain_In);
        }
        
        /// <summary>
        /// The result comes back through the ref parameter, not a return value, and the caller's
        /// incoming value is passed to the control as well.
        /// </summary>
        public virtual void GetLight(ref byte cTotalGain_Out)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetLight", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetLight(ref cTotalGain_Out);
        }
        
        /// <summary>
        /// IsMCResolutionShow reads this state back through a ref int.
        /// </summary>
        public virtual void MCResolutionShow(int nEnable)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("MCResolutionShow", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MCResolutionShow(nEnable);
        }
        
        /// <summary>
        /// Returns its answer through nEnable instead of a return value, in contrast to the
        /// IsVideoLive family, which returns an int.
        /// </summary>
        public virtual void IsMCResolutionShow(ref int nEnable)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsMCResolutionShow", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.IsMCResolutionShow(ref nEnable);
        }
        
        /// <summary>
        /// The four ints are forwarded without checking that offsets and size are non-negative or
        /// fit any resolution.
        /// </summary>
        public virtual void SetMCResolution(int nOffX, int nOffY, int nWidth, int nHeight)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetMCResolution", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetMCResolution(nOffX, nOffY, nWidth, nHeight);
        }
        
        /// <summary>
        /// Fills four caller-owned ints through ref; each may also be read by the control on the
        /// way in.
        /// </summary>
        public virtual void GetMCResolution(ref int nOffX, ref int nOffY, ref int nWidth, ref int nHeight)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetMCResolution", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetMCResolution(ref nOffX, ref nOffY, ref nWidth, ref nHeight);
        }
        
        /// <summary>
        /// Takes two bools, where several sibling setters use int flags; the interop layer converts
        /// them for the COM call.
        /// </summary>
        public virtual void SetAWBParam(bool bAWB, bool bReCount)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetAWBParam", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetAWBParam(bAWB, bReCount);
        }
        
        public virtual void SetExpouseUnit(int nUnit)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetExpouseUnit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetExpouseUnit(nUnit);
        }
        
        /// <summary>
        /// pImageData is an int, not an IntPtr, so any address the caller supplies travels as a
        /// 32-bit value that this wrapper never dereferences. The int result from the control is
        /// returned unchanged.
        /// </summary>
        public virtual int FrameToImage(object strFileName, int pImageData, int width, int height, int nColor, int imgType)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("FrameToImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.FrameToImage(strFileName, pImageData, width, height, nColor, imgType);
            return returnValue;
        }
        
        /// <summary>
        /// The int result from the control is passed back without interpretation or exception.
        /// </summary>
        public virtual int SetTrgFileFolder(object strTrgFolder, bool bSave)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetTrgFileFolder", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.SetTrgFileFolder(strTrgFolder, bSave);
            return returnValue;
        }
        
        public virtual void SetCustomResolution(int nWidth, int nHeight)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetCustomResolution", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetCustomResolution(nWidth, nHeight);
        }
        
        /// <summary>
        /// A single bool selects start or stop; there is no separate stop method.
        /// </summary>
        public virtual void CapFastMode(bool bStart)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("CapFastMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CapFastMode(bStart);
        }
        
        public virtual void SetTriggerCheckSignalTime(int nTime)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetTriggerCheckSignalTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetTriggerCheckSignalTime(nTime);
        }
        
        /// <summary>
        /// The wrapper keeps no record of whether live video is running. Repeated or out-of-order
        /// calls with VideoLiveStop are left to the control, and IsVideoLive asks the control for
        /// the current state.
        /// </summary>
        public virtual void VideoLiveStart()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoLiveStart", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.VideoLiveStart();
        }
        
        public virtual void VideoLiveStop()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoLiveStop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.VideoLiveStop();
        }
        
        /// <summary>
        /// VideoAE and VideoAWB take no arguments and return nothing, so any result has to be
        /// observed through other members.
        /// </summary>
        public virtual void VideoAE()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoAE", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.VideoAE();
        }
        
        public virtual void VideoAWB()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoAWB", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.VideoAWB();
        }
        
        /// <summary>
        /// Paired with VideoCaptureStop; IsVideoCapture reads the state from the control rather
        /// than from any field here.
        /// </summary>
        public virtual void VideoCaptureStart()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoCaptureStart", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.VideoCaptureStart();
        }
        
        public virtual void VideoCaptureStop()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoCaptureStop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.VideoCaptureStop();
        }
        
        public virtual void VideoShowPropertyPage()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoShowPropertyPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.VideoShowPropertyPage();
        }
        
        /// <summary>
        /// Returns nothing, whereas VideoSnapWithPath takes a path and returns the control's int
        /// result.
        /// </summary>
        public virtual void VideoSnap()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoSnap", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.VideoSnap();
        }
        
        /// <summary>
        /// With no argument the call cannot choose a state; IsBW reads back whichever state the
        /// control is in afterwards.
        /// </summary>
        public virtual void SetBW()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetBW", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetBW();
        }
        
        /// <summary>
        /// Same no-argument shape as SetBW, with IsZoom as its read-back.
        /// </summary>
        public virtual void SetZoom()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetZoom", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetZoom();
        }
        
        public virtual void SetImageType(int dwType)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetImageType", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetImageType(dwType);
        }
        
        /// <summary>
        /// The answer is an int, not a bool, so callers compare it with zero themselves.
        /// </summary>
        public virtual int IsVideoLive()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsVideoLive", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.IsVideoLive();
            return returnValue;
        }
        
        public virtual int IsVideoCapture()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsVideoCapture", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.IsVideoCapture();
            return returnValue;
        }
        
        public virtual int IsBW()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsBW", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.IsBW();
            return returnValue;
        }
        
        public virtual int IsZoom()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsZoom", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.IsZoom();
            return returnValue;
        }
        
        /// <summary>
        /// Has no argument, and IsVideoCrossLine reads back the resulting state.
        /// </summary>
        public virtual void SetCrossLine()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetCrossLine", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetCrossLine();
        }
        
        public virtual int IsVideoCrossLine()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsVideoCrossLine", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.IsVideoCrossLine();
            return returnValue;
        }
        
        /// <summary>
        /// index is forwarded unchecked, so its valid range must come from GetResolutions.
        /// </summary>
        public virtual void SetResolution(int index)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetResolution", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetResolution(index);
        }
        
        /// <summary>
        /// count, pWidth and pHeight are single ints passed by reference. The control fills them,
        /// and its int result is returned separately.
        /// </summary>
        public virtual int GetResolutions(ref int count, ref int pWidth, ref int pHeight)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetResolutions", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.GetResolutions(ref count, ref pWidth, ref pHeight);
            return returnValue;
        }
        
        public virtual float GetFrameRate()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetFrameRate", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The control's result is explicitly converted to float before being returned.
            float returnValue = ((float)(this.ocx.GetFrameRate()));
            return returnValue;
        }
        
        public virtual int GetDeviceCount()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetDeviceCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Asked of the control on every call; no count is cached here.
            int returnValue = this.ocx.GetDeviceCount();
            return returnValue;
        }
        
        /// <summary>
        /// The name comes back through deviceName as object, so the caller must check or cast its
        /// type.
        /// </summary>
        public virtual void GetDeviceName(int deviceIdx, ref object deviceName)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetDeviceName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetDeviceName(deviceIdx, ref deviceName);
        }
        
        /// <summary>
        /// deviceIdx is not compared with GetDeviceCount here; out-of-range values reach the
        /// control.
        /// </summary>
        public virtual void SelectDevice(int deviceIdx)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SelectDevice", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SelectDevice(deviceIdx);
        }
        
        /// <summary>
        /// Takes a bool, while RefScreen below takes an int parameter with the same name.
        /// </summary>
        public virtual void SetFullScreen(bool bFullScreen)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetFullScreen", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetFullScreen(bFullScreen);
        }
        
        public virtual int VideoSnapWithPath(object filePath)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("VideoSnapWithPath", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.VideoSnapWithPath(filePath);
            return returnValue;
        }

        public virtual void RefScreen(int bFullScreen)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("RefScreen", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RefScreen(bFullScreen);
        }
        
        /// <summary>
        /// A generic type/value pair of ints, forwarded without any mapping or checks.
        /// </summary>
        public virtual void SetDeviceParma(int nType, int nValue)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetDeviceParma", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetDeviceParma(nType, nValue);
        }
        
        /// <summary>
        /// Returns the control's int result rather than throwing on any particular value.
        /// </summary>
        public virtual int SetTriggerMode(bool bTrigger)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetTriggerMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.SetTriggerMode(bTrigger);
            return returnValue;
        }
        
        /// <summary>
        /// pDestPtr travels as a 32-bit int the wrapper never dereferences. width, height and nBit
        /// are passed by reference, so their incoming values go to the control and the values it
        /// writes come back to the caller.
        /// </summary>
        public virtual int ReadFrameToMemery(int pDestPtr, ref int width, ref int height, ref int nBit)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReadFrameToMemery", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.ReadFrameToMemery(pDestPtr, ref width, ref height, ref nBit);
            return returnValue;
        }
        
        public virtual int SoftTrigger()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SoftTrigger", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.SoftTrigger();
            return returnValue;
        }
        
        /// <summary>
        /// Same call shape as ReadFrameToMemery, plus the bUpDown bool forwarded last.
        /// </summary>
        public virtual int ReadFrameToMemeryTransform(int pDestPtr, ref int width, ref int height, ref int nBit
                    , bool bUpDown)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("ReadFrameToMemeryTransform", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.ReadFrameToMemeryTransform(pDestPtr, ref width, ref height, ref nBit, bUpDown);
            return returnValue;
        }
        
        /// <summary>
        /// Unlike SetExpouseDelayTime, this returns the control's int result.
        /// </summary>
        public virtual int SetTriggerDelayTime(int nTime)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetTriggerDelayTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.SetTriggerDelayTime(nTime);
            return returnValue;
        }

        /// <summary>
        /// AxHost calls this to connect event handling. A sink built around this control is
        /// registered with the control's connection point for _DVTCameraEvents. Because ocx is
        /// passed as the event source, AttachInterfaces must already have stored the control.
        /// </summary>
        protected override void CreateSink()
        {
            // Any exception while building the sink or cookie is swallowed. Method calls still
            // work, but no event reaches the .NET handlers, and cookie may stay null.
            try
            {
                this.eventMulticaster = new AxVTCameraEventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(VTCameraLib._DVTCameraEvents));
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>
        /// AxHost calls this to detach the event sink set up in CreateSink.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                // If CreateSink never produced a cookie, this call throws on the null field and
                // the catch absorbs it, so detaching never raises an exception to AxHost.
                this.cookie.Disconnect();
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>
        /// AxHost calls this once the ActiveX instance exists. GetOcx returns that instance, and
        /// the cast picks the typed interface used by each wrapper method.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // If the instance does not implement VTCameraLib._DVTCamera, the cast throws and
                // the catch leaves ocx null. Later calls then fail with
                // InvalidActiveXStateException rather than failing here.
                this.ocx = ((VTCameraLib._DVTCamera)(this.GetOcx()));
            }
            catch (System.Exception)
            {
            }
        }
        
        /// <summary>
        /// Internal, so only code in this assembly can raise the event. Handlers run synchronously
        /// on the calling thread in subscription order, and an exception from one handler stops the
        /// rest and propagates back to the caller.
        /// </summary>
        internal void RaiseOnOnDeviceFinishedAE(object sender, _DVTCameraEvents_OnDeviceFinishedAEEvent e)
        {
            // Skips the call when nobody is subscribed, since invoking a null delegate would
            // throw.
            if ((this.OnDeviceFinishedAEEvent != null))
            {
                this.OnDeviceFinishedAEEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Passes the same e instance to every subscribed handler, so a change one handler makes to
        /// its public fields is visible to the next.
        /// </summary>
        internal void RaiseOnOnDeviceFinishedAWB(object sender, _DVTCameraEvents_OnDeviceFinishedAWBEvent e)
        {
            if ((this.OnDeviceFinishedAWBEvent != null))
            {
                this.OnDeviceFinishedAWBEvent(sender, e);
            }
        }
        
        /// <summary>
        /// sender and e are passed through as received; nothing here fills in a default sender.
        /// </summary>
        internal void RaiseOnOnDeviceFinishedSnap(object sender, _DVTCameraEvents_OnDeviceFinishedSnapEvent e)
        {
            if ((this.OnDeviceFinishedSnapEvent != null))
            {
                this.OnDeviceFinishedSnapEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Forwards the frame values as received, with no check that the dimensions or the int
        /// value in dataPtr are valid.
        /// </summary>
        internal void RaiseOnOnDeviceTrgFrameEvent(object sender, _DVTCameraEvents_OnDeviceTrgFrameEventEvent e)
        {
            if ((this.OnDeviceTrgFrameEventEvent != null))
            {
                this.OnDeviceTrgFrameEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Same forwarding as RaiseOnOnDeviceTrgFrameEvent, but for the OnDeviceFrameEvent list.
        /// </summary>
        internal void RaiseOnOnDeviceFrameEvent(object sender, _DVTCameraEvents_OnDeviceFrameEventEvent e)
        {
            if ((this.OnDeviceFrameEventEvent != null))
            {
                this.OnDeviceFrameEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Raises OnDeviceEvents with the int code untouched; no code is filtered or translated
        /// here.
        /// </summary>
        internal void RaiseOnOnDeviceEvents(object sender, _DVTCameraEvents_OnDeviceEventsEvent e)
        {
            if ((this.OnDeviceEventsEvent != null))
            {
                this.OnDeviceEventsEvent(sender, e);
            }
        }
    }

    /// <summary>
    /// Plain holder for the value reported with OnDeviceFinishedAE. The field is public and
    /// writable, and the one instance is shared by all handlers of a single raise.
    /// </summary>
    public class _DVTCameraEvents_OnDeviceFinishedAEEvent
    {
        
        public int nExposure;
        
        public _DVTCameraEvents_OnDeviceFinishedAEEvent(int nExposure)
        {
            this.nExposure = nExposure;
        }
    }

    /// <summary>
    /// Holds four ints in the constructor's parameter order. There are no properties or validation,
    /// so any int value is accepted.
    /// </summary>
    public class _DVTCameraEvents_OnDeviceFinishedAWBEvent
    {
        
        public int nExposure;
        
        public int nR;
        
        public int nG;
        
        public int nB;
        
        public _DVTCameraEvents_OnDeviceFinishedAWBEvent(int nExposure, int nR, int nG, int nB)
        {
            this.nExposure = nExposure;
            this.nR = nR;
            this.nG = nG;
            this.nB = nB;
        }
    }

    /// <summary>
    /// filePath is object because the control reports it as a VARIANT, so handlers must check or
    /// cast it before use.
    /// </summary>
    public class _DVTCameraEvents_OnDeviceFinishedSnapEvent
    {
        
        public object filePath;
        
        public _DVTCameraEvents_OnDeviceFinishedSnapEvent(object filePath)
        {
            this.filePath = filePath;
        }
    }

    /// <summary>
    /// dataPtr is carried as an int, not an IntPtr, and this class never interprets it. Turning it
    /// into readable data is left to the handler.
    /// </summary>
    public class _DVTCameraEvents_OnDeviceTrgFrameEventEvent
    {
        
        public int dataPtr;
        
        public int width;
        
        public int height;
        
        public int nBit;
        
        public _DVTCameraEvents_OnDeviceTrgFrameEventEvent(int dataPtr, int width, int height, int nBit)
        {
            this.dataPtr = dataPtr;
            this.width = width;
            this.height = height;
            this.nBit = nBit;
        }
    }

    /// <summary>
    /// Field layout is identical to _DVTCameraEvents_OnDeviceTrgFrameEventEvent, yet the two types
    /// are unrelated, so neither converts to the other.
    /// </summary>
    public class _DVTCameraEvents_OnDeviceFrameEventEvent
    {
        
        public int dataPtr;
        
        public int width;
        
        public int height;
        
        public int nBit;
        
        public _DVTCameraEvents_OnDeviceFrameEventEvent(int dataPtr, int width, int height, int nBit)
        {
            this.dataPtr = dataPtr;
            this.width = width;
            this.height = height;
            this.nBit = nBit;
        }
    }

    /// <summary>
    /// Carries a single int whose meaning is defined by the control; no enumeration is declared for
    /// it here.
    /// </summary>
    public class _DVTCameraEvents_OnDeviceEventsEvent
    {
        
        public int nEvent;
        
        public _DVTCameraEvents_OnDeviceEventsEvent(int nEvent)
        {
            this.nEvent = nEvent;
        }
    }
}
