/*
 * Handler signature for device events; the sender is the owning camera wrapper.
 */
namespace AxVTCameraLib
{
    public delegate void _DVTCameraEvents_OnDeviceEventsEventHandler(object sender, _DVTCameraEvents_OnDeviceEventsEvent e);
}
