/*
 * Handler signature for triggered frames; arguments match the ordinary frame event.
 */
namespace AxVTCameraLib
{
    public delegate void _DVTCameraEvents_OnDeviceTrgFrameEventEventHandler(object sender, _DVTCameraEvents_OnDeviceTrgFrameEventEvent e);
}
