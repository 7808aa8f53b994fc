// Stand-in for the VT camera and its driver, which this machine lacks: a simulated sensor.
// It reports its model, its sizes and its full sensor size, and computes each frame from the
// exposure, gains, contrast and offsets that were set: a moving test pattern, no stored images.
using System;
using System.Diagnostics;
using System.Drawing;
using System.Threading;

namespace VTCameraDevice
{
    public class VTDevice
    {
        /// <summary>
        /// The model that the next device opened reports: VT_CAMERA_MODEL, or a test's choice.
        /// </summary>
        public static string SimulatedModel = Environment.GetEnvironmentVariable("VT_CAMERA_MODEL") ?? "MicroUH1200C";

        /// <summary>The overall gain that the next device opened starts with, as a camera keeps it.</summary>
        public static int SimulatedGain = 16;

        /// <summary>Per model: the full sensor size first, then the smaller windows.</summary>
        static readonly (string Model, Size[] Sizes)[] Models =
        {
            ("MicroUH1200C", new[] { new Size(1280, 1024), new Size(640, 480), new Size(320, 240) }),
            ("MicroUH600C", new[] { new Size(752, 480), new Size(640, 480), new Size(320, 240) }),
            ("VTCCD140C", new[] { new Size(1392, 1040), new Size(640, 480) }),
            ("VT120C_FPGA", new[] { new Size(1280, 960), new Size(640, 480), new Size(320, 240) }),
            ("VTF1000CF", new[] { new Size(1280, 800), new Size(640, 480) }),
            ("VTF1400CF", new[] { new Size(1392, 1040), new Size(1280, 960), new Size(640, 480) }),
        };

        public const int FramesPerSecond = 30;

        public readonly string Model;
        public readonly Size[] Resolutions;
        public readonly int SensorWidth, SensorHeight;

        /// <summary>The registers; frames are computed from their values when each frame starts.</summary>
        public int Width, Height, OffsetX, OffsetY;
        public int Exposure = 100, Gain = SimulatedGain, GainR = 64, GainG = 64, GainB = 64, Contrast = 16;

        readonly Stopwatch m_Clock = Stopwatch.StartNew();
        long m_NextFrameMs;
        int m_FrameNo;

        public VTDevice()
        {
            Model = SimulatedModel;
            Resolutions = Array.Find(Models, m => m.Model == Model).Sizes;
            SensorWidth = Width = Resolutions[0].Width;
            SensorHeight = Height = Resolutions[0].Height;
        }

        /// <summary>On the CCD model Offset X is the AD level, not a window offset.</summary>
        bool OffsetXIsAD => Model == "VTCCD140C";

        public void SetResolution(int width, int height)
        {
            Width = width;
            Height = height;
            if (!OffsetXIsAD)
            {
                OffsetX = Math.Min(OffsetX, SensorWidth - width);
            }
            OffsetY = Math.Min(OffsetY, SensorHeight - height);
        }

        /// <summary>
        /// Waits for the next frame time and returns the frame, 3 bytes a pixel (blue, green, red),
        /// rows from the top. The scene: red rises from left to right, green from top to bottom,
        /// and blue stripes move a little each frame; the light is tinted (less red, still less blue),
        /// so that white balance has work to do.
        /// </summary>
        public byte[] ReadFrame(out int width, out int height)
        {
            long wait = m_NextFrameMs - m_Clock.ElapsedMilliseconds;
            if (wait > 0)
            {
                Thread.Sleep((int)wait);
            }
            m_NextFrameMs = Math.Max(m_NextFrameMs, m_Clock.ElapsedMilliseconds - 1000 / FramesPerSecond) + 1000 / FramesPerSecond;

            width = Width;
            height = Height;
            int offsetX = OffsetXIsAD ? 0 : Math.Min(OffsetX, SensorWidth - width);
            int offsetY = Math.Min(OffsetY, SensorHeight - height);
            int black = OffsetXIsAD ? OffsetX : 0;
            double level = 128.0 * Exposure / 100 * Gain / 16 / 64;
            double kR = level * GainR * 0.9, kG = level * GainG, kB = level * GainB * 0.7;
            int contrast = Contrast, t = m_FrameNo++;

            byte[] frame = new byte[width * height * 3];
            for (int y = 0, i = 0; y < height; y++)
            {
                int sy = y + offsetY;
                double green = (double)sy / SensorHeight * kG;
                for (int x = 0; x < width; x++, i += 3)
                {
                    int sx = x + offsetX;
                    frame[i] = Pixel(((sx + sy + 8 * t) % 64) / 63.0 * kB, contrast, black);
                    frame[i + 1] = Pixel(green, contrast, black);
                    frame[i + 2] = Pixel((double)sx / SensorWidth * kR, contrast, black);
                }
            }
            return frame;
        }

        /// <summary>Contrast 16 leaves a value as it is; more spreads values away from 128.</summary>
        static byte Pixel(double value, int contrast, int black)
        {
            double v = (value - 128) * contrast / 16 + 128 + black;
            return (byte)(v < 0 ? 0 : v > 255 ? 255 : v);
        }
    }
}
