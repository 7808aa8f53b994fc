/*
 * Forwards each camera event callback to the owning AxVTCamera wrapper. Each callback copies its
 * by-ref arguments into a new event-argument object and calls the parent's matching Raise method
 * with the parent as sender. It then writes the object's fields back into the ref parameters, so
 * any values handlers change reach the caller. The parent given to the constructor serves as both
 * the target and the sender.
 */
namespace AxVTCameraLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using VTCameraLib;

    /// <summary>
    /// With no class interface generated, COM clients reach this object only through the event
    /// interface it implements.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxVTCameraEventMulticaster : _DVTCameraEvents
    {
        /// <summary>
        /// Set once in the constructor; a null parent would make every callback throw when it
        /// raises.
        /// </summary>
        private AxVTCamera parent;

        public AxVTCameraEventMulticaster(AxVTCamera parent)
        {
            this.parent = parent;
        }

        public virtual void OnDeviceEvents(ref int nEvent)
        {
            _DVTCameraEvents_OnDeviceEventsEvent e = new _DVTCameraEvents_OnDeviceEventsEvent(nEvent);
            this.parent.RaiseOnOnDeviceEvents(this.parent, e);
            // Copied back only after handlers return, so a handler that sets nEvent changes the
            // caller's value.
            nEvent = e.nEvent;
        }

        public virtual void OnDeviceFinishedAE(ref int nExposure)
        {
            _DVTCameraEvents_OnDeviceFinishedAEEvent e = new _DVTCameraEvents_OnDeviceFinishedAEEvent(nExposure);
            this.parent.RaiseOnOnDeviceFinishedAE(this.parent, e);
            nExposure = e.nExposure;
        }

        public virtual void OnDeviceFinishedAWB(ref int nExposure, ref int nR, ref int nG, ref int nB)
        {
            _DVTCameraEvents_OnDeviceFinishedAWBEvent e = new _DVTCameraEvents_OnDeviceFinishedAWBEvent(nExposure, nR, nG, nB);
            this.parent.RaiseOnOnDeviceFinishedAWB(this.parent, e);
            // All four values are read back from the same event object, so handlers may change any
            // of them.
            nExposure = e.nExposure;
            nR = e.nR;
            nG = e.nG;
            nB = e.nB;
        }

        public virtual void OnDeviceFinishedSnap(ref object filePath)
        {
            _DVTCameraEvents_OnDeviceFinishedSnapEvent e = new _DVTCameraEvents_OnDeviceFinishedSnapEvent(filePath);
            this.parent.RaiseOnOnDeviceFinishedSnap(this.parent, e);
            // The path stays typed as object in both directions and is passed through without
            // conversion.
            filePath = e.filePath;
        }

        public virtual void OnDeviceFrameEvent(ref int dataPtr, ref int width, ref int height, ref int nBit)
        {
            _DVTCameraEvents_OnDeviceFrameEventEvent e = new _DVTCameraEvents_OnDeviceFrameEventEvent(dataPtr, width, height, nBit);
            this.parent.RaiseOnOnDeviceFrameEvent(this.parent, e);
            // Each frame value goes back to the caller, even when handlers left it unchanged.
            dataPtr = e.dataPtr;
            width = e.width;
            height = e.height;
            nBit = e.nBit;
        }

        public virtual void OnDeviceTrgFrameEvent(ref int dataPtr, ref int width, ref int height, ref int nBit)
        {
            _DVTCameraEvents_OnDeviceTrgFrameEventEvent e = new _DVTCameraEvents_OnDeviceTrgFrameEventEvent(dataPtr, width, height, nBit);
            this.parent.RaiseOnOnDeviceTrgFrameEvent(this.parent, e);
            // Triggered frames follow the same copy-in, raise, copy-back order as ordinary frames.
            dataPtr = e.dataPtr;
            width = e.width;
            height = e.height;
            nBit = e.nBit;
        }
    }
}
