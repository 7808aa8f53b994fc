/*
 * Handler signature for frame events; event arguments carry pointer, size and bit depth.
 */
namespace AxVTCameraLib
{
    public delegate void _DVTCameraEvents_OnDeviceFrameEventEventHandler(object sender, _DVTCameraEvents_OnDeviceFrameEventEvent e);
}
