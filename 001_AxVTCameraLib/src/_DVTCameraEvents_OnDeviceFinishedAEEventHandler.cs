/*
 * Handler signature for auto-exposure completion; event arguments carry the exposure value.
 */
namespace AxVTCameraLib
{
    public delegate void _DVTCameraEvents_OnDeviceFinishedAEEventHandler(object sender, _DVTCameraEvents_OnDeviceFinishedAEEvent e);
}
