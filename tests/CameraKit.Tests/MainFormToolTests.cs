/*
 * Tests drive a camera window through its toolbar buttons as a user would and check what each one
 * produces: AVI and image files on disk, the exposure and gain boxes, the drawn picture and the
 * view's layout. The constructor makes a fresh temporary directory the process's current
 * directory, so relative files written by capture and snapshot land where the tests can find them.
 * Dispose puts the old directory back and deletes the temporary one. Each test disposes its window
 * before it reads files, and xUnit builds a new instance per test, so every test gets its own
 * empty directory.
 */
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Xunit;

namespace CameraKit.Tests
{
    /// <summary>The toolbar's capture, snapshot, AE, AWB, cross line and stretch, as a user clicks them.</summary>
    public class MainFormToolTests : IDisposable
    {
        readonly string m_OldDirectory = Environment.CurrentDirectory;
        readonly string m_Directory = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());

        public MainFormToolTests()
        {
            Directory.CreateDirectory(m_Directory);
            Environment.CurrentDirectory = m_Directory;
        }

        public void Dispose()
        {
            // The old directory is restored before the delete, because Windows will not remove a
            // directory that is still a process's current directory.
            Environment.CurrentDirectory = m_OldDirectory;
            Directory.Delete(m_Directory, true);
        }

        [Fact]
        public void CaptureWritesTheFramesIntoAnAviFile()
        {
            using (var window = new CameraWindow())
            {
                window.StartSmall();
                window.Click("VIDEO_CAP_START");
                Assert.True(window.Button("VIDEO_CAP_START").Checked);
                CameraWindow.Pump(400);
                window.Click("VIDEO_CAP_STOP");
                Assert.False(window.Button("VIDEO_CAP_START").Checked);
            }
            // Single fails on zero or several matches, so one start and stop must yield exactly
            // one file.
            byte[] avi = File.ReadAllBytes(Directory.GetFiles(m_Directory, "Video_*.avi").Single());
            Func<int, int> at = offset => BitConverter.ToInt32(avi, offset);
            Assert.Equal("RIFF", Encoding.ASCII.GetString(avi, 0, 4));
            Assert.Equal("AVI ", Encoding.ASCII.GetString(avi, 8, 4));
            // The RIFF size counts every byte after the first eight.
            Assert.Equal(avi.Length - 8, at(4));
            // In the standard AVI layout the main header's total-frame count sits at offset 48,
            // and its width and height at 64 and 68.
            int frames = at(48);
            Assert.True(frames > 3, frames + " frames");
            Assert.Equal(new[] { 320, 240 }, new[] { at(64), at(68) });
            // Each frame is a 00db chunk of 320 x 240 x 3 bytes; the index lists them all.
            int idx = 220 + at(216);
            // The movi LIST size at 216 counts from its 'movi' tag at 220, so idx is the offset
            // just past the movie data.
            Assert.Equal("idx1", Encoding.ASCII.GetString(avi, idx, 4));
            // Each idx1 entry is 16 bytes: tag, flags, offset and size.
            Assert.Equal(frames * 16, at(idx + 4));
            // Frames start at 224 and each takes an 8-byte header plus 230400 pixel bytes, so 4
            // frames put the index at 224 + 4 * 230408 = 921856.
            Assert.Equal(idx, 224 + frames * (8 + 320 * 240 * 3));
            Assert.Equal("00db", Encoding.ASCII.GetString(avi, 224 + (frames - 1) * (8 + 320 * 240 * 3), 4));
        }

        [Fact]
        public void SnapshotIsSavedAsBmpOrJpgByImageType()
        {
            using (var window = new CameraWindow())
            {
                window.StartSmall();
                // The first snapshot uses the default type, which the assertions below expect to
                // be BMP.
                window.Click("VIDEO_SNAP");
                window.Get<ComboBox>("COMBO_IMG_TYPE").SelectedItem = "JPG";
                window.Click("VIDEO_SNAP");
            }
            string bmp = Directory.GetFiles(m_Directory, "Shot_*.bmp").Single();
            string jpg = Directory.GetFiles(m_Directory, "Shot_*.jpg").Single();
            // 'BM' opens a bitmap file and FF D8 opens a JPEG stream.
            Assert.Equal(new byte[] { (byte)'B', (byte)'M' }, File.ReadAllBytes(bmp).Take(2));
            Assert.Equal(new byte[] { 0xFF, 0xD8 }, File.ReadAllBytes(jpg).Take(2));
            using (var image = new Bitmap(jpg))
            {
                Assert.Equal(new Size(320, 240), image.Size);
            }
        }

        [Fact]
        public void AutoExposureMovesTheExposureBoxUntilTurnedOff()
        {
            using (var window = new CameraWindow())
            {
                window.StartSmall();
                var exposure = window.Box("EDIT_EXPOSURE");
                window.Click("VIDEO_AE");
                // The simulated scene is dark at exposure 100: AE raises it.
                Assert.True(CameraWindow.Until(() => exposure.Value > 150), "exposure stayed at " + exposure.Value);

                // The second click turns AE off, after which changing the gain must leave exposure
                // in both the box and the device.
                window.Click("VIDEO_AE");
                CameraWindow.Pump(200);
                decimal settled = exposure.Value;
                window.Box("EDIT_GAIN_ALL").Value = 40;
                CameraWindow.Pump(400);
                Assert.Equal(settled, exposure.Value);
                Assert.Equal(settled, window.Device.Exposure);
            }
        }

        [Fact]
        public void WhiteBalanceMakesTheChannelMeansMeet()
        {
            using (var window = new CameraWindow())
            {
                window.StartSmall();
                double[] before = CameraWindow.Means(window.NextFrame());
                Assert.True(before.Max() - before.Min() > 10);
                window.Click("VIDEO_AWB");
                // Both the red and blue boxes must leave 64 before the check goes on.
                Assert.True(CameraWindow.Until(() => window.Box("EDIT_RED").Value != 64 && window.Box("EDIT_BLUE").Value != 64), "boxes unchanged");
                Assert.Equal(window.Device.GainG, window.Box("EDIT_GREEN").Value);
                Assert.NotEqual(64, window.Device.GainG);
                // One frame is dropped so the measured frame comes after the new gains.
                window.NextFrame();
                double[] after = CameraWindow.Means(window.NextFrame());
                // The spread must be under 3% of the mean: with a mean of 120, under 3.6.
                Assert.True(after.Max() - after.Min() < 0.03 * after.Average(), string.Join(", ", after));
            }
        }

        [Fact]
        public void CrossLineIsDrawnOverTheLivePictureUntilTurnedOff()
        {
            using (var window = new CameraWindow())
            {
                window.StartSmall();
                Func<bool> redAtCentre = () =>
                {
                    Bitmap frame = window.NextFrame();
                    // Columns 158 to 162 on row 60 straddle the centre column 160; strong red with
                    // little green marks the line.
                    return Enumerable.Range(158, 5).Any(x => frame.GetPixel(x, 60).R > 200 && frame.GetPixel(x, 60).G < 60);
                };
                Assert.False(redAtCentre());
                window.Click("VIDEO_CROSSLINE");
                Assert.True(window.Button("VIDEO_CROSSLINE").Checked);
                // A frame is skipped after each toggle so the checked frame reflects it.
                window.NextFrame();
                Assert.True(redAtCentre());
                window.Click("VIDEO_CROSSLINE");
                window.NextFrame();
                Assert.False(redAtCentre());
            }
        }

        [Fact]
        public void StretchFillsThePanelAndFollowsItsSize()
        {
            using (var window = new CameraWindow())
            {
                window.StartSmall();
                var panel = window.Get<SplitContainer>("splitContainer").Panel2;
                window.Click("VIDEO_STRETCH");
                Assert.True(window.Button("VIDEO_STRETCH").Checked);
                Assert.False(panel.AutoScroll);
                Assert.Equal(PictureBoxSizeMode.StretchImage, window.View.SizeMode);
                Assert.Equal(new Rectangle(Point.Empty, panel.ClientSize), window.View.Bounds);

                // DoEvents processes the pending resize, so the view must already follow the wider
                // panel.
                window.Form.Width += 120;
                Application.DoEvents();
                Assert.Equal(new Rectangle(Point.Empty, panel.ClientSize), window.View.Bounds);

                window.Click("VIDEO_STRETCH");
                Assert.False(window.Button("VIDEO_STRETCH").Checked);
                Assert.True(panel.AutoScroll);
                // With stretch off, the view returns to the frame's own 320 x 240 size at the
                // origin.
                Assert.Equal(new Rectangle(0, 0, 320, 240), window.View.Bounds);
            }
        }
    }
}
