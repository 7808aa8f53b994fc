/*
 * Test helper that builds MainForm against a VTDevice of a chosen model and start gain. It finds
 * the form's controls by name and reads the form's private camera and device through reflection.
 * It waits for new frames by pumping Windows Forms messages in a polling loop, and it averages a
 * frame's channels. Test parallelization is off for the assembly because each window sets the
 * static VTDevice.SimulatedModel and SimulatedGain, which the next device opened reads.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using TelsaZo;
using VTCameraDevice;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace CameraKit.Tests
{
    /// <summary>MainForm as Program starts it, shown under Xvfb, with the simulated camera of a chosen model and start gain.</summary>
    sealed class CameraWindow : IDisposable
    {
        public readonly MainForm Form;

        public CameraWindow(string model = "MicroUH1200C", int gain = 16)
        {
            // Each VTDevice constructor reads these statics, so they are set before the form is
            // created.
            VTDevice.SimulatedModel = model;
            VTDevice.SimulatedGain = gain;
            Form = new MainForm();
            Form.Show();
            // One pass of the message loop lets the form handle the messages that Show queued
            // before a test touches it.
            Application.DoEvents();
        }

        /// <summary>
        /// Searches nested controls as well. It throws IndexOutOfRangeException when no control has
        /// that name, and it returns null when the control found is not a T.
        /// </summary>
        public T Get<T>(string name) where T : class => Form.Controls.Find(name, true)[0] as T;

        public NumericUpDown Box(string name) => Get<NumericUpDown>(name);

        public PictureBox View => Get<PictureBox>("VIEW_WINDOWS");

        public ToolStripButton Button(string name) => (ToolStripButton)Get<ToolStrip>("toolStrip").Items[name];

        public void Click(string name) => Button(name).PerformClick();

        /// <summary>
        /// GetField returns null for a wrong name, so Field then throws NullReferenceException.
        /// </summary>
        public CVT_Camera Camera => (CVT_Camera)Field(Form, "m_Camera");

        public VTDevice Device => (VTDevice)Field(Camera, "m_Device");

        static object Field(object owner, string name) =>
            owner.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(owner);

        /// <summary>Starts live view at the smallest size the camera has.</summary>
        public void StartSmall()
        {
            var sizes = Get<ComboBox>("COMBO_RESOLUTION");
            sizes.SelectedIndex = sizes.Items.Count - 1;
            Click("VIDEO_START");
            // Waits for the first frame, so callers begin with live view already drawing.
            NextFrame();
        }

        /// <summary>Pumps the window's messages until the condition holds; false after the timeout.</summary>
        public static bool Until(Func<bool> condition, int milliseconds = 5000)
        {
            var clock = Stopwatch.StartNew();
            // The condition is tested before the timeout, so a condition that is already true
            // returns at once. Otherwise the loop pumps messages every 5 ms.
            while (!condition())
            {
                if (clock.ElapsedMilliseconds > milliseconds)
                {
                    return false;
                }
                Application.DoEvents();
                Thread.Sleep(5);
            }
            return true;
        }

        /// <summary>
        /// A condition that never holds makes Until pump messages for the whole given time.
        /// </summary>
        public static void Pump(int milliseconds) => Until(() => false, milliseconds);

        /// <summary>Waits for a frame drawn after this call, and returns it.</summary>
        public Bitmap NextFrame()
        {
            Image before = View.Image;
            // Compares by reference: a frame counts as new only when the PictureBox holds a
            // different Image object.
            Assert.True(Until(() => View.Image != null && View.Image != before), "no new frame");
            return (Bitmap)View.Image;
        }

        /// <summary>Red, green and blue means of a frame.</summary>
        public static double[] Means(Bitmap frame)
        {
            var sums = new double[3];
            // In Format32bppRgb each pixel reads as one int with blue in the low byte, then green,
            // then red, which is what the shifts below rely on.
            BitmapData bits = frame.LockBits(new Rectangle(Point.Empty, frame.Size), ImageLockMode.ReadOnly, PixelFormat.Format32bppRgb);
            var row = new int[frame.Width];
            for (int y = 0; y < frame.Height; y++)
            {
                // Row y starts y*Stride bytes after Scan0, so each row is copied on its own into a
                // Width-long int array.
                System.Runtime.InteropServices.Marshal.Copy(bits.Scan0 + y * bits.Stride, row, 0, row.Length);
                foreach (int pixel in row)
                {
                    sums[0] += (pixel >> 16) & 255;
                    sums[1] += (pixel >> 8) & 255;
                    sums[2] += pixel & 255;
                }
            }
            frame.UnlockBits(bits);
            // Each sum is divided by the pixel count; a 320x240 frame divides by 76800.
            return Array.ConvertAll(sums, s => s / (frame.Width * frame.Height));
        }

        public void Dispose()
        {
            // ClosingTheWindowStopsLiveView relies on live view being off once this returns.
            Form.Close();
            Form.Dispose();
        }
    }
}
