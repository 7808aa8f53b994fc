/*
 * Drives MainForm through CameraWindow. Start-up must fill the size list and parameter boxes per
 * model, and live view must give frames and a frame rate until stopped. Size, parameter, flip and
 * colour choices must reach the device registers or show in the frames. The language button must
 * toggle the labels, and closing the window must stop live view. Effects are checked on the
 * VTDevice registers and on the images the PictureBox receives.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Xunit;

namespace CameraKit.Tests
{
    /// <summary>The CMOS_Demo window's jobs, run from the window as a user runs them.</summary>
    public class MainFormTests
    {
        /// <summary>
        /// Each row gives a model, its expected contrast, red and overall gain maxima, the Offset X
        /// label text and the start gain.
        /// </summary>
        [Theory]
        [InlineData("VTCCD140C", 32, 6000, 63, "AD", 16)]
        [InlineData("MicroUH1200C", 63, 511, 1957, "Offset X", 1000)]
        [InlineData("VT120C_FPGA", 32, 6000, 255, "Offset X", 200)]
        [InlineData("VTF1400CF", 32, 6000, 64, "Offset X", 64)]
        public void StartFillsResolutionsAndBoxesAndModelRanges(string model, int contrastMax, int redMax, int gainMax, string offsetXLabel, int gain)
        {
            // A gain above the designer's 63 fits only the model's own range.
            using (var window = new CameraWindow(model, gain))
            {
                var sizes = window.Get<ComboBox>("COMBO_RESOLUTION");
                Assert.Equal(window.Device.Resolutions.Length, sizes.Items.Count);
                // The combo starts on the full sensor size written as width x height, such as
                // 1280x1024, and the device's Width register agrees.
                Assert.Equal(window.Device.SensorWidth + "x" + window.Device.SensorHeight, sizes.Text);
                Assert.Equal(window.Device.SensorWidth, window.Device.Width);
                // Contrast 16, exposure 100 and red 64 are VTDevice's register defaults; the
                // overall gain box shows the gain the window was built with.
                Assert.Equal(new decimal[] { 16, 100, 64, gain },
                    new[] { window.Box("EDIT_CONTRAST").Value, window.Box("EDIT_EXPOSURE").Value, window.Box("EDIT_RED").Value, window.Box("EDIT_GAIN_ALL").Value });
                Assert.Equal(new decimal[] { contrastMax, redMax, gainMax },
                    new[] { window.Box("EDIT_CONTRAST").Maximum, window.Box("EDIT_RED").Maximum, window.Box("EDIT_GAIN_ALL").Maximum });
                Assert.Equal(offsetXLabel, window.Get<Label>("label8").Text);
                bool ad = model == "VTCCD140C";
                // At full sensor size a window offset has no room, so its maximum is 0, while the
                // AD level on VTCCD140C goes up to 255.
                Assert.Equal(ad ? 255 : 0, window.Box("EDIT_OFFSET_X").Maximum);
                // Offset Y is hidden on VTCCD140C and shown on the other models.
                Assert.Equal(!ad, window.Box("EDIT_OFFSET_Y").Visible);
            }
        }

        [Fact]
        public void LiveViewShowsFramesAndFrameRateUntilStopped()
        {
            using (var window = new CameraWindow())
            {
                window.Click("VIDEO_START");
                // With no size chosen, frames come at the default model's full sensor size.
                Assert.Equal(new Size(1280, 1024), window.NextFrame().Size);
                Assert.True(window.Button("VIDEO_START").Checked);
                var rate = window.Get<TextBox>("FRAME_RATE");
                Assert.True(CameraWindow.Until(() => rate.Text != "-/-"), "no frame rate");
                // VTDevice paces frames at 30 per second, so the rate shown should fall inside 1
                // to 40.
                Assert.InRange(float.Parse(rate.Text), 1, 40);

                window.Click("VIDEO_STOP");
                Assert.False(window.Button("VIDEO_START").Checked);
                Assert.Equal("-/-", rate.Text);
                // The first pump lets any pending frame land; after that the image reference must
                // stay the same for 200 ms.
                CameraWindow.Pump(100);
                Image last = window.View.Image;
                CameraWindow.Pump(200);
                Assert.Same(last, window.View.Image);
            }
        }

        /// <summary>
        /// For MicroUH1200C the maxima are the sensor size minus the window: 1280-640 = 640 and
        /// 1024-480 = 544.
        /// </summary>
        [Theory]
        [InlineData("MicroUH1200C", 1280 - 640, 1024 - 480)]
        [InlineData("VTCCD140C", 255, 1)]
        public void ResolutionChangeGivesFramesOfThatSizeAndNewOffsetMaxima(string model, int offsetXMax, int offsetYMax)
        {
            // On VTCCD140C Offset X is the AD value, whose range does not change with the size.
            using (var window = new CameraWindow(model))
            {
                window.Click("VIDEO_START");
                window.NextFrame();
                window.Get<ComboBox>("COMBO_RESOLUTION").SelectedItem = "640x480";
                // Frames drawn before the change still have the old size, so the test waits for
                // one of the new size.
                Assert.True(CameraWindow.Until(() => window.View.Image.Size == new Size(640, 480)), "no 640x480 frame");
                Assert.Equal(new Size(640, 480), window.View.Size);
                Assert.Equal(offsetXMax, window.Box("EDIT_OFFSET_X").Maximum);
                Assert.Equal(offsetYMax, window.Box("EDIT_OFFSET_Y").Maximum);
            }
        }

        [Fact]
        public void EachParameterBoxReachesTheCamera()
        {
            using (var window = new CameraWindow())
            {
                // At full size the offset boxes' maximum is 0, and setting 100 or 50 would throw;
                // 640x480 raises the maxima to 640 and 544.
                window.Get<ComboBox>("COMBO_RESOLUTION").SelectedItem = "640x480";
                window.Box("EDIT_CONTRAST").Value = 20;
                window.Box("EDIT_EXPOSURE").Value = 300;
                window.Box("EDIT_RED").Value = 70;
                window.Box("EDIT_GREEN").Value = 80;
                window.Box("EDIT_BLUE").Value = 90;
                window.Box("EDIT_GAIN_ALL").Value = 40;
                window.Box("EDIT_OFFSET_X").Value = 100;
                window.Box("EDIT_OFFSET_Y").Value = 50;
                var device = window.Device;
                Assert.Equal(new[] { 20, 300, 70, 80, 90, 40, 100, 50 },
                    new[] { device.Contrast, device.Exposure, device.GainR, device.GainG, device.GainB, device.Gain, device.OffsetX, device.OffsetY });
            }
        }

        [Fact]
        public void FramesShowFlipAndColourMode()
        {
            using (var window = new CameraWindow())
            {
                window.StartSmall();
                // The scene's red rises from left to right, its green from top to bottom.
                Bitmap frame = window.NextFrame();
                // StartSmall picks 320x240 on this model, so x 20 and 300 and y 120 lie inside the
                // frame.
                Assert.True(frame.GetPixel(300, 120).R > frame.GetPixel(20, 120).R);

                window.Get<ComboBox>("COMBO_FLIP").SelectedItem = "H-Flip";
                // A frame made before the change may still arrive, so one frame is skipped and the
                // next is checked.
                window.NextFrame();
                frame = window.NextFrame();
                // H-Flip mirrors left to right, so red now falls across the frame while green
                // still rises downward.
                Assert.True(frame.GetPixel(300, 120).R < frame.GetPixel(20, 120).R);
                Assert.True(frame.GetPixel(160, 220).G > frame.GetPixel(160, 20).G);

                window.Get<ComboBox>("COMBO_COLOR").SelectedItem = "GRAY";
                window.NextFrame();
                Color gray = window.NextFrame().GetPixel(150, 100);
                // GRAY makes the three channels equal, and R > 0 rules out an all-black frame.
                Assert.True(gray.R == gray.G && gray.G == gray.B && gray.R > 0, gray.ToString());

                window.Get<ComboBox>("COMBO_COLOR").SelectedItem = "BAYER";
                window.NextFrame();
                frame = window.NextFrame();
                Color red = frame.GetPixel(300, 100), green = frame.GetPixel(301, 100);
                // In BAYER mode each pixel keeps one colour: here x=300 is only red and its
                // neighbour x=301 only green.
                Assert.True(red.R > 0 && red.G == 0 && red.B == 0, red.ToString());
                Assert.True(green.G > 0 && green.R == 0 && green.B == 0, green.ToString());
            }
        }

        [Fact]
        public void LanguageButtonSwitchesLabelsToChineseAndBack()
        {
            using (var window = new CameraWindow())
            {
                var button = window.Get<Button>("button1");
                button.PerformClick();
                // The button text names the language it will switch to next.
                Assert.Equal(new[] { "分辨率", "曝光度", "EN" }, new[] { window.Get<Label>("label1").Text, window.Get<Label>("label3").Text, button.Text });
                button.PerformClick();
                Assert.Equal(new[] { "Resolution", "Exposure", "中文" }, new[] { window.Get<Label>("label1").Text, window.Get<Label>("label3").Text, button.Text });
            }
        }

        [Fact]
        public void ClosingTheWindowStopsLiveView()
        {
            // There is no using block, because the camera reference is taken before Dispose and
            // must be checked after it.
            var window = new CameraWindow();
            window.StartSmall();
            var camera = window.Camera;
            window.Dispose();
            Assert.False(camera.IsPlaying());
        }
    }
}
