/*
 * Handler signature for white-balance completion; event arguments carry exposure and R, G, B.
 */
namespace AxVTCameraLib
{
    public delegate void _DVTCameraEvents_OnDeviceFinishedAWBEventHandler(object sender, _DVTCameraEvents_OnDeviceFinishedAWBEvent e);
}
