/*
 * Tests the AxVTCamera wrapper without a live ActiveX control. A call made before the control
 * exists must fail and name the method it failed in. The event multicaster must pass each event to
 * the wrapper's handlers and copy the handlers' changes back into the ref arguments.
 */
using System.Windows.Forms;
using AxVTCameraLib;
using Xunit;

namespace CameraKit.Tests
{
    public class AxVTCameraTests
    {
        [Fact]
        public void CallBeforeTheControlExistsThrowsForThatMethod()
        {
            var camera = new AxVTCamera();
            // No control has been created, so the call throws; the test checks only that the
            // exception text contains the method name.
            var e = Assert.Throws<AxHost.InvalidActiveXStateException>(() => camera.SelectDevice(0));
            Assert.Contains("SelectDevice", e.ToString());
        }

        [Fact]
        public void MulticasterRaisesEventsWithWriteBackUntilRemoved()
        {
            var camera = new AxVTCamera();
            var multicaster = new AxVTCameraEventMulticaster(camera);
            object sender = null;
            int calls = 0;
            _DVTCameraEvents_OnDeviceFinishedAWBEventHandler awb = (s, e) =>
            {
                sender = s;
                calls++;
                e.nExposure += 1;
                e.nR = 10;
                e.nG = 20;
                e.nB = 30;
            };
            camera.OnDeviceFinishedAWB += awb;
            camera.OnDeviceFinishedSnap += (s, e) => e.filePath = "shot.bmp";

            int exposure = 5, r = 1, g = 2, b = 3;
            // Exposure starts at 5 and the handler adds 1 and sets the gains, so the ref values
            // come back as 6, 10, 20, 30.
            multicaster.OnDeviceFinishedAWB(ref exposure, ref r, ref g, ref b);
            object path = "in";
            multicaster.OnDeviceFinishedSnap(ref path);

            Assert.Same(camera, sender);
            Assert.Equal(new[] { 6, 10, 20, 30 }, new[] { exposure, r, g, b });
            Assert.Equal("shot.bmp", path);

            camera.OnDeviceFinishedAWB -= awb;
            // After removal the event still fires but reaches no handler, so calls stays 1.
            multicaster.OnDeviceFinishedAWB(ref exposure, ref r, ref g, ref b);
            Assert.Equal(1, calls);
        }
    }
}
