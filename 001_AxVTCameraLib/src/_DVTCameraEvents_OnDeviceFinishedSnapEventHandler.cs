/*
 * Handler signature for snap completion; event arguments carry the file path object.
 */
namespace AxVTCameraLib
{
    public delegate void _DVTCameraEvents_OnDeviceFinishedSnapEventHandler(object sender, _DVTCameraEvents_OnDeviceFinishedSnapEvent e);
}
