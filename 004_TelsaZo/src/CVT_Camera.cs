using System;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.Threading;
using System.Windows.Forms;
using VTCameraDevice;

namespace TelsaZo
{
    /// <summary>
    /// The camera shown in the view window whose handle it gets. Live frames come from the device
    /// on a thread of the camera's own, with flip mode, colour mode and the cross line applied, and
    /// are drawn into the view window. It is a Control with a handle of its own, so that work can be
    /// queued to the UI thread through BeginInvoke.
    /// </summary>
    public class CVT_Camera : Control
    {
        /// <summary>Auto exposure aims the picture's mean brightness at this level.</summary>
        const double AE_TARGET = 128;
        const int MAX_EXPOSURE = 5000, MAX_COLOR_GAIN = 511;

        public int m_nR, m_nG, m_nB, m_nContrast;
        /// <summary>The largest offsets that the current resolution allows.</summary>
        public int m_Xoff, m_Yoff;
        public ResolutionStruct[] m_Resolution;
        public VTIMAGETYPR m_ImageType = VTIMAGETYPR.BMP;
        public VTFLIPMODE m_FlipMode = VTFLIPMODE.NATURE;
        public VTCOLORMODE m_ColorMode = VTCOLORMODE.RGB;

        readonly VTDevice m_Device = new VTDevice();
        readonly PictureBox m_View;
        readonly object m_CapLock = new object();
        readonly Stopwatch m_RateClock = new Stopwatch();
        Thread m_Thread;
        AviWriter m_Avi;
        volatile bool m_bPlaying, m_bDoAE, m_bDoAWB, m_bCrossLine, m_bStretch, m_bShowing;
        /// <summary>
        /// The last frame, as processed (3 bytes a pixel, rows from the top), with its width and
        /// height: one reference, so that Snap never pairs a frame with another frame's size.
        /// </summary>
        Tuple<byte[], int, int> m_Frame;
        int m_nFrames;

        public CVT_Camera(IntPtr hwnd)
        {
            m_View = (PictureBox)Control.FromHandle(hwnd);
            CreateHandle();

            m_nR = m_Device.GainR;
            m_nG = m_Device.GainG;
            m_nB = m_Device.GainB;
            m_nContrast = m_Device.Contrast;
            m_Resolution = Array.ConvertAll(m_Device.Resolutions, size => new ResolutionStruct
            {
                m_szDesc = size.Width + "x" + size.Height,
                m_width = size.Width,
                m_height = size.Height
            });
            SetParam(ENUM_Param.idResolution, m_Device.Width, m_Device.Height);
        }

        public VTCAMERA GetCamType()
        {
            return (VTCAMERA)Enum.Parse(typeof(VTCAMERA), m_Device.Model);
        }

        public CapInfoStruct GetCapInfo()
        {
            CapInfoStruct CapInfo = new CapInfoStruct();
            CapInfo.Exposure = m_Device.Exposure;
            CapInfo.Gain = new int[] { m_Device.Gain, m_Device.GainR, m_Device.GainG, m_Device.GainB };
            CapInfo.OffsetX = m_Device.OffsetX;
            CapInfo.OffsetY = m_Device.OffsetY;
            return CapInfo;
        }

        public void SetParam(ENUM_Param param, int a, int b)
        {
            switch (param)
            {
                case ENUM_Param.idResolution:
                    m_Device.SetResolution(a, b);
                    m_Xoff = m_Device.SensorWidth - a;
                    m_Yoff = m_Device.SensorHeight - b;
                    break;
                case ENUM_Param.idContrast:
                    m_nContrast = m_Device.Contrast = a;
                    break;
                case ENUM_Param.idExposure:
                    m_Device.Exposure = a;
                    break;
                case ENUM_Param.idGain_R:
                    m_nR = m_Device.GainR = a;
                    break;
                case ENUM_Param.idGain_G:
                    m_nG = m_Device.GainG = a;
                    break;
                case ENUM_Param.idGain_B:
                    m_nB = m_Device.GainB = a;
                    break;
                case ENUM_Param.idGain_All:
                    m_Device.Gain = a;
                    break;
                case ENUM_Param.idOffsetX:
                    m_Device.OffsetX = a;
                    break;
                case ENUM_Param.idOffsetY:
                    m_Device.OffsetY = a;
                    break;
                case ENUM_Param.idFlipMode:
                    m_FlipMode = (VTFLIPMODE)a;
                    break;
                case ENUM_Param.idColorMode:
                    m_ColorMode = (VTCOLORMODE)a;
                    break;
            }
        }

        public void StartView()
        {
            if (m_bPlaying)
            {
                return;
            }
            m_bPlaying = true;
            m_nFrames = 0;
            m_RateClock.Restart();
            m_Thread = new Thread(ViewThread) { IsBackground = true, Name = "CVT_Camera view" };
            m_Thread.Start();
        }

        /// <summary>Stops live frames; a capture, which records live frames, ends with them.</summary>
        public void StopView()
        {
            m_bPlaying = false;
            if (m_Thread != null)
            {
                m_Thread.Join();
                m_Thread = null;
            }
            Capture2AVIStop();
        }

        public bool IsPlaying()
        {
            return m_bPlaying;
        }

        /// <summary>The frames per second measured since the last call.</summary>
        public float GetFrameRate()
        {
            double seconds = m_RateClock.Elapsed.TotalSeconds;
            m_RateClock.Restart();
            int frames = Interlocked.Exchange(ref m_nFrames, 0);
            return seconds > 0 ? (float)(frames / seconds) : 0;
        }

        /// <summary>
        /// True toggles stretch. Stretched, the view window fills its panel and the picture is
        /// scaled to it; otherwise the window takes the frame's own size at the panel's origin.
        /// </summary>
        public void VideoAutoSize(bool bStretch)
        {
            if (bStretch)
            {
                m_bStretch = !m_bStretch;
            }
            m_View.SizeMode = m_bStretch ? PictureBoxSizeMode.StretchImage : PictureBoxSizeMode.Normal;
            m_View.Bounds = m_bStretch
                ? new Rectangle(Point.Empty, m_View.Parent.ClientSize)
                : new Rectangle(0, 0, m_Device.Width, m_Device.Height);
        }

        public bool IsVideoStretch()
        {
            return m_bStretch;
        }

        public void EnabeCrossline(bool bShow)
        {
            m_bCrossLine = bShow;
        }

        public bool IsShowCorssLine()
        {
            return m_bCrossLine;
        }

        public void SetDoAE(bool bAE)
        {
            m_bDoAE = bAE;
        }

        public bool IsDoingAE()
        {
            return m_bDoAE;
        }

        /// <summary>Runs one white-balance pass on the next frame.</summary>
        public void SetDoAWB()
        {
            m_bDoAWB = true;
        }

        /// <summary>Saves the current frame as name plus ".bmp" or ".jpg", by m_ImageType.</summary>
        public void Snap(string name)
        {
            Tuple<byte[], int, int> frame = m_Frame;
            if (frame == null)
            {
                return;
            }
            using (Bitmap bitmap = ToBitmap(frame.Item1, frame.Item2, frame.Item3))
            {
                if (m_ImageType == VTIMAGETYPR.JPG)
                {
                    bitmap.Save(name + ".jpg", ImageFormat.Jpeg);
                }
                else
                {
                    bitmap.Save(name + ".bmp", ImageFormat.Bmp);
                }
            }
        }

        /// <summary>Writes the live frames of the current size into an AVI file until stopped.</summary>
        public void Capture2AVI(string name)
        {
            lock (m_CapLock)
            {
                Capture2AVIStop();
                m_Avi = new AviWriter(name, m_Device.Width, m_Device.Height, VTDevice.FramesPerSecond);
            }
        }

        public void Capture2AVIStop()
        {
            lock (m_CapLock)
            {
                if (m_Avi != null)
                {
                    m_Avi.Close();
                    m_Avi = null;
                }
            }
        }

        public bool IsDoingCap()
        {
            return m_Avi != null;
        }

        void ViewThread()
        {
            while (m_bPlaying)
            {
                int width, height;
                byte[] raw = m_Device.ReadFrame(out width, out height);
                if (m_bDoAE)
                {
                    AutoExposure(raw);
                }
                if (m_bDoAWB)
                {
                    m_bDoAWB = false;
                    WhiteBalance(raw);
                }
                byte[] frame = Process(raw, width, height);
                m_Frame = Tuple.Create(frame, width, height);
                Interlocked.Increment(ref m_nFrames);
                lock (m_CapLock)
                {
                    if (m_Avi != null)
                    {
                        m_Avi.AddFrame(frame, width, height);
                    }
                }
                Show(frame, width, height);
            }
        }

        /// <summary>Queues the frame, with the cross line, to the view; skipped while one is queued.</summary>
        void Show(byte[] frame, int width, int height)
        {
            if (m_bShowing)
            {
                return;
            }
            Bitmap bitmap = ToBitmap(frame, width, height);
            if (m_bCrossLine)
            {
                using (Graphics g = Graphics.FromImage(bitmap))
                {
                    g.DrawLine(Pens.Red, 0, height / 2, width, height / 2);
                    g.DrawLine(Pens.Red, width / 2, 0, width / 2, height);
                }
            }
            m_bShowing = true;
            BeginInvoke(new MethodInvoker(delegate
            {
                m_bShowing = false;
                if (m_View.IsDisposed)
                {
                    bitmap.Dispose();
                    return;
                }
                Image old = m_View.Image;
                m_View.Image = bitmap;
                if (old != null)
                {
                    old.Dispose();
                }
            }));
        }

        /// <summary>Applies flip mode and colour mode to a raw frame.</summary>
        byte[] Process(byte[] raw, int width, int height)
        {
            VTFLIPMODE flip = m_FlipMode;
            VTCOLORMODE color = m_ColorMode;
            bool hFlip = flip == VTFLIPMODE.HFLIP || flip == VTFLIPMODE.ROTATE180;
            bool vFlip = flip == VTFLIPMODE.VFLIP || flip == VTFLIPMODE.ROTATE180;
            byte[] frame = new byte[raw.Length];
            for (int y = 0, d = 0; y < height; y++)
            {
                int row = (vFlip ? height - 1 - y : y) * width;
                for (int x = 0; x < width; x++, d += 3)
                {
                    int s = (row + (hFlip ? width - 1 - x : x)) * 3;
                    byte blue = raw[s], green = raw[s + 1], red = raw[s + 2];
                    int luma = (red * 299 + green * 587 + blue * 114) / 1000;
                    switch (color)
                    {
                        case VTCOLORMODE.BW24:
                            frame[d] = frame[d + 1] = frame[d + 2] = (byte)(luma < 128 ? 0 : 255);
                            break;
                        case VTCOLORMODE.GRAY:
                            frame[d] = frame[d + 1] = frame[d + 2] = (byte)luma;
                            break;
                        case VTCOLORMODE.BAYER:
                            // RGGB: red on even rows and columns, blue on odd ones, green between.
                            int channel = (y & 1) + (x & 1);
                            frame[d + 2 - channel] = channel == 0 ? red : channel == 1 ? green : blue;
                            break;
                        default:
                            frame[d] = blue;
                            frame[d + 1] = green;
                            frame[d + 2] = red;
                            break;
                    }
                }
            }
            return color == VTCOLORMODE.RGB_CLEAR ? Sharpen(frame, width, height) : frame;
        }

        /// <summary>Each inner value becomes 5 times itself less its four neighbours.</summary>
        static byte[] Sharpen(byte[] frame, int width, int height)
        {
            byte[] sharp = (byte[])frame.Clone();
            int stride = width * 3;
            for (int y = 1; y < height - 1; y++)
            {
                for (int i = y * stride + 3; i < (y + 1) * stride - 3; i++)
                {
                    int v = 5 * frame[i] - frame[i - 3] - frame[i + 3] - frame[i - stride] - frame[i + stride];
                    sharp[i] = (byte)(v < 0 ? 0 : v > 255 ? 255 : v);
                }
            }
            return sharp;
        }

        /// <summary>Moves the exposure half way toward the level that brings the mean to AE_TARGET.</summary>
        void AutoExposure(byte[] raw)
        {
            double mean = (Mean(raw, 2) * 299 + Mean(raw, 1) * 587 + Mean(raw, 0) * 114) / 1000;
            if (Math.Abs(mean - AE_TARGET) < 8)
            {
                return;
            }
            int exposure = m_Device.Exposure;
            double wanted = exposure * (1 + (AE_TARGET / Math.Max(mean, 1) - 1) / 2);
            int next = Math.Max(1, Math.Min(MAX_EXPOSURE, (int)Math.Round(wanted)));
            if (next != exposure)
            {
                SetParam(ENUM_Param.idExposure, next, 0);
                MainForm.s_mainForm.RefBox();
            }
        }

        /// <summary>Sets the red, green and blue gains so that the three channel means meet.</summary>
        void WhiteBalance(byte[] raw)
        {
            double blue = Mean(raw, 0), green = Mean(raw, 1), red = Mean(raw, 2);
            double target = (red + green + blue) / 3;
            SetParam(ENUM_Param.idGain_R, Balance(m_nR, target, red), 0);
            SetParam(ENUM_Param.idGain_G, Balance(m_nG, target, green), 0);
            SetParam(ENUM_Param.idGain_B, Balance(m_nB, target, blue), 0);
            MainForm.s_mainForm.RefBox();
        }

        /// <summary>Kept to 1..511, which every model's gain boxes allow.</summary>
        static int Balance(int gain, double target, double mean)
        {
            return Math.Max(1, Math.Min(MAX_COLOR_GAIN, (int)Math.Round(gain * target / Math.Max(mean, 1))));
        }

        /// <summary>The mean of one channel: 0 blue, 1 green, 2 red.</summary>
        static double Mean(byte[] frame, int channel)
        {
            long sum = 0;
            for (int i = channel; i < frame.Length; i += 3)
            {
                sum += frame[i];
            }
            return frame.Length == 0 ? 0 : sum * 3.0 / frame.Length;
        }

        /// <summary>A 32-bit bitmap of the frame: Mono draws large 24-bit bitmaps as blank.</summary>
        static Bitmap ToBitmap(byte[] frame, int width, int height)
        {
            Bitmap bitmap = new Bitmap(width, height, PixelFormat.Format32bppRgb);
            BitmapData bits = bitmap.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, PixelFormat.Format32bppRgb);
            int[] row = new int[width];
            for (int y = 0, i = 0; y < height; y++)
            {
                for (int x = 0; x < width; x++, i += 3)
                {
                    row[x] = frame[i] | (frame[i + 1] << 8) | (frame[i + 2] << 16);
                }
                System.Runtime.InteropServices.Marshal.Copy(row, 0, bits.Scan0 + y * bits.Stride, width);
            }
            bitmap.UnlockBits(bits);
            return bitmap;
        }
    }
}
