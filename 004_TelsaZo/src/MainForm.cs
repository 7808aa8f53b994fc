/*
 * Drives a camera preview from a WinForms window. Load creates a CVT_Camera bound to the picture
 * box's handle, fills the resolution list, sets control limits by camera type, then loads the
 * camera's current settings into the controls. Each control's change handler sends its value back
 * through SetParam, so assignments made in code reach the camera just as user edits do. Toolbar
 * buttons start and stop preview, AVI capture, snapshots, auto exposure, white balance, cross line
 * and stretching, and a timer shows the frame rate while preview runs. m_Camera is only set in
 * Load, and most handlers use it without a null check.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace TelsaZo
{
    public partial class MainForm : Form
    {
        /// <summary>
        /// Created in MainForm_Load from the picture box's window handle; it is null before Load
        /// runs.
        /// </summary>
        CVT_Camera m_Camera;
        /// <summary>
        /// Set by the constructor to the most recently constructed form, so other code can reach it
        /// without holding the instance.
        /// </summary>
        public static MainForm s_mainForm;
        /// <summary>
        /// True while the labels show English and button1 offers the other language; button1_Click
        /// flips it.
        /// </summary>
        bool m_translate;
        public delegate void SetTextCallback();

        public MainForm()
        {
            InitializeComponent();
            // The toggle button shows the language it will switch to, matching m_translate being
            // set true in Load.
            button1.Text = "中文";

            s_mainForm = this;
        }

        /// <summary>
        /// Copies the camera's RGB gains and exposure into the edit boxes. Each assignment fires
        /// the matching ValueChanged handler, which writes the value back to the camera, and a
        /// value outside a box's Minimum and Maximum throws.
        /// </summary>
        public void RefEditBox()
        {
            CapInfoStruct CapInfo = m_Camera.GetCapInfo();
            EDIT_RED.Value = m_Camera.m_nR;
            EDIT_GREEN.Value = m_Camera.m_nG;
            EDIT_BLUE.Value = m_Camera.m_nB;
            EDIT_EXPOSURE.Value = CapInfo.Exposure;
        }

        public void RefBox()
        {
            // Passes RefEditBox, wrapped in SetTextCallback, to m_Camera.BeginInvoke instead of
            // running it directly.
            m_Camera.BeginInvoke(new SetTextCallback(RefEditBox));
        }
        public void refCamInfo()
        {
            // Widens the designer limits for two camera types. Load runs it before it assigns the
            // Values.
            if (m_Camera.GetCamType() == VTCAMERA.MicroUH1200C || m_Camera.GetCamType() == VTCAMERA.MicroUH600C)
            {
                // Contrast rises from the designer's 32 to 63 and Gain all from 63 to 1957, while
                // Red falls from 6000 to 511; Green and Blue keep 6000.
                EDIT_CONTRAST.Maximum = 63;
                EDIT_RED.Maximum = 511;
                EDIT_GAIN_ALL.Maximum = 1957;
            }
        }
        private void MainForm_Load(object sender, EventArgs e)
        {
            // Reading Handle creates the picture box's window if it does not exist yet, so the
            // camera always gets a valid target to draw into.
            m_Camera = new CVT_Camera(VIEW_WINDOWS.Handle);

            CapInfoStruct CapInfo = m_Camera.GetCapInfo();

            int nResolutionNum = 0;
            m_translate = true;

            // A null resolution array leaves the count at zero, so the list stays empty and no
            // selection is made.
            if (m_Camera.m_Resolution != null)
            {
                nResolutionNum = m_Camera.m_Resolution.Length;
            }

            for (int i = 0; i < nResolutionNum; i++)
            {
                COMBO_RESOLUTION.Items.Add(m_Camera.m_Resolution[i].m_szDesc);
            }

            if (nResolutionNum != 0)
            {
                // Selecting an item fires COMBO_RESOLUTION_SelectedIndexChanged at once, which
                // applies the first resolution and sets the offset values before the code below
                // runs.
                COMBO_RESOLUTION.SelectedIndex = 0;
            }

            // On this type Offset X is relabelled "AD" with a range of up to 255, and the Offset Y
            // box and its label are hidden.
            if (m_Camera.GetCamType() == VTCAMERA.VTCCD140C)
            {
                EDIT_OFFSET_X.Maximum = 255;
                EDIT_OFFSET_Y.Maximum = 1;
                EDIT_OFFSET_Y.Visible = false;
                label9.Visible = false;
                label8.Text = "AD";
            }
            else
            {
                EDIT_OFFSET_X.Maximum = m_Camera.m_Xoff;
                EDIT_OFFSET_Y.Maximum = m_Camera.m_Yoff;
            }

            // These gain maxima are type-specific; refCamInfo below can still change the limits
            // for its own two types.
            if (m_Camera.GetCamType() == VTCAMERA.VT120C_FPGA || m_Camera.GetCamType() == VTCAMERA.VTF1000CF)
            {
                EDIT_GAIN_ALL.Maximum = 255;
            }

            if (m_Camera.GetCamType() == VTCAMERA.VTF1400CF)
            {
                EDIT_GAIN_ALL.Maximum = 64;
            }

            refCamInfo();

            // Each Value assignment below fires its ValueChanged handler, which writes the value
            // back to the camera. They come after the per-type maxima above, because NumericUpDown
            // throws ArgumentOutOfRangeException if the value is outside its Minimum and Maximum.
            EDIT_CONTRAST.Value = m_Camera.m_nContrast;

            EDIT_RED.Value = m_Camera.m_nR;
            EDIT_GREEN.Value = m_Camera.m_nG;
            EDIT_BLUE.Value = m_Camera.m_nB;

            EDIT_EXPOSURE.Value = CapInfo.Exposure;
            EDIT_GAIN_ALL.Value = CapInfo.Gain[0];

            // The enum values are used directly as list indexes, so they must follow the designer
            // item order. Image type only stores the value, while the flip and colour selections
            // are sent to the camera by their handlers.
            COMBO_IMG_TYPE.SelectedIndex = (int)m_Camera.m_ImageType;
            COMBO_FLIP.SelectedIndex = (int)m_Camera.m_FlipMode;
            COMBO_COLOR.SelectedIndex = (int)m_Camera.m_ColorMode;
            EDIT_OFFSET_X.Value = CapInfo.OffsetX;
            EDIT_OFFSET_Y.Value = CapInfo.OffsetY;
        }

        private void VIDEO_START_Click(object sender, EventArgs e)
        {
            m_Camera.StartView();
            // Checked reflects the state the camera reports rather than assuming StartView
            // succeeded.
            VIDEO_START.Checked = m_Camera.IsPlaying();
            timer.Start();
        }

        private void VIDEO_STOP_Click(object sender, EventArgs e)
        {
            m_Camera.StopView();
            VIDEO_START.Checked = m_Camera.IsPlaying();
            timer.Stop();
            // Restores the designer's idle text so a stale rate is not left on screen.
            FRAME_RATE.Text = "-/-";
        }

        private void VIDEO_CAP_START_Click(object sender, EventArgs e)
        {
            // Recording is only started while preview is running; the button's Checked then
            // follows IsDoingCap.
            if (m_Camera.IsPlaying())
            {
                String szFilename;
                // Fields are zero-padded, so different times give different names. The path is
                // relative to the working directory.
                szFilename = "Video_";
                DateTime dateTime = System.DateTime.Now;
                szFilename += dateTime.Year.ToString();
                szFilename += dateTime.Month.ToString("00");
                szFilename += dateTime.Day.ToString("00");
                szFilename += dateTime.Hour.ToString("00");
                szFilename += dateTime.Minute.ToString("00");
                szFilename += dateTime.Second.ToString("00");
                // The name follows the pattern Video_yyyyMMddHHmmss.avi, so two starts within the
                // same second produce the same name.
                szFilename += ".avi";
                m_Camera.Capture2AVI(szFilename);
                VIDEO_CAP_START.Checked = m_Camera.IsDoingCap();
            }
        }

        private void VIDEO_CAP_STOP_Click(object sender, EventArgs e)
        {
            if (m_Camera.IsDoingCap())
            {
                m_Camera.Capture2AVIStop();
                VIDEO_CAP_START.Checked = m_Camera.IsDoingCap();
            }
        }

        private void VIDEO_SNAP_Click(object sender, EventArgs e)
        {
            if (m_Camera.IsPlaying())
            {
                String szFilename;
                szFilename = "Shot_";
                DateTime dateTime = System.DateTime.Now;
                szFilename += dateTime.Year.ToString();
                szFilename += dateTime.Month.ToString("00");
                szFilename += dateTime.Day.ToString("00");
                szFilename += dateTime.Hour.ToString("00");
                szFilename += dateTime.Minute.ToString("00");
                szFilename += dateTime.Second.ToString("00");
                // The name is Shot_ plus the same timestamp, and no extension is appended here.
                m_Camera.Snap(szFilename);
            }
            
        }

        private void VIDEO_AE_Click(object sender, EventArgs e)
        {
            if (m_Camera.IsPlaying())
            {
                // Toggles auto exposure from the camera's current state; this button's Checked is
                // not updated.
                m_Camera.SetDoAE(!m_Camera.IsDoingAE());
            }
        }

        private void VIDEO_AWB_Click(object sender, EventArgs e)
        {
            if (m_Camera.IsPlaying())
            {
                // A single call with no on or off state, so nothing is toggled or checked.
                m_Camera.SetDoAWB();
            }
        }

        private void VIDEO_CROSSLINE_Click(object sender, EventArgs e)
        {
            // Unlike most buttons, this works whether or not preview is running.
            m_Camera.EnabeCrossline(!m_Camera.IsShowCorssLine());
            VIDEO_CROSSLINE.Checked = m_Camera.IsShowCorssLine();
        }

        private void VIDEO_STRETCH_Click(object sender, EventArgs e)
        {
            if (m_Camera.IsPlaying())
            {
                // AutoScroll depends on the stretch state read before VideoAutoSize(true): it is
                // turned on if stretching was on and off if it was off. Checked then shows the
                // state after the call.
                if (m_Camera.IsVideoStretch())
                {
                    splitContainer.Panel2.AutoScroll = true;
                }
                else
                {
                    splitContainer.Panel2.AutoScroll = false;
                }
                m_Camera.VideoAutoSize(true);
                VIDEO_STRETCH.Checked = m_Camera.IsVideoStretch();
            }
        }

        private void COMBO_RESOLUTION_SelectedIndexChanged(object sender, EventArgs e)
        {
            int nSelect = COMBO_RESOLUTION.SelectedIndex;
            // The index maps straight into m_Resolution because Load added the items in that
            // array's order; width and height travel as the two SetParam values.
            m_Camera.SetParam(ENUM_Param.idResolution, m_Camera.m_Resolution[nSelect].m_width, m_Camera.m_Resolution[nSelect].m_height);

            if (m_Camera.IsPlaying())
            {
                // Scrolls back to the origin before the video is resized, so the view starts from
                // the top-left corner.
                splitContainer.Panel2.AutoScrollPosition = new Point(0, 0);
            }
            m_Camera.VideoAutoSize(false);

            CapInfoStruct CapInfo = m_Camera.GetCapInfo();

            // The new maxima come before the values, which NumericUpDown requires to fit them. On
            // VTCCD140C, Offset X keeps its AD range and Offset Y stays hidden, as Load set them.
            if (m_Camera.GetCamType() != VTCAMERA.VTCCD140C)
            {
                EDIT_OFFSET_X.Maximum = m_Camera.m_Xoff;
                EDIT_OFFSET_Y.Maximum = m_Camera.m_Yoff;
            }
            EDIT_OFFSET_X.Value = CapInfo.OffsetX;
            EDIT_OFFSET_Y.Value = CapInfo.OffsetY;
        }

        private void EDIT_CONTRAST_ValueChanged(object sender, EventArgs e)
        {
            // The decimal is truncated to int; with the default zero decimal places the values are
            // whole numbers. Single-value parameters pass 0 as the second value.
            m_Camera.SetParam(ENUM_Param.idContrast, (int)EDIT_CONTRAST.Value, 0);
        }

        private void EDIT_EXPOSURE_ValueChanged(object sender, EventArgs e)
        {
            m_Camera.SetParam(ENUM_Param.idExposure, (int)EDIT_EXPOSURE.Value, 0);
        }

        private void EDIT_RED_ValueChanged(object sender, EventArgs e)
        {
            m_Camera.SetParam(ENUM_Param.idGain_R, (int)EDIT_RED.Value, 0);
        }

        private void EDIT_GREEN_ValueChanged(object sender, EventArgs e)
        {
            m_Camera.SetParam(ENUM_Param.idGain_G, (int)EDIT_GREEN.Value, 0);
        }

        private void EDIT_BLUE_ValueChanged(object sender, EventArgs e)
        {
            m_Camera.SetParam(ENUM_Param.idGain_B, (int)EDIT_BLUE.Value, 0);
        }

        private void EDIT_GAIN_ALL_ValueChanged(object sender, EventArgs e)
        {
            m_Camera.SetParam(ENUM_Param.idGain_All, (int)EDIT_GAIN_ALL.Value, 0);
        }

        private void EDIT_OFFSET_X_ValueChanged(object sender, EventArgs e)
        {
            m_Camera.SetParam(ENUM_Param.idOffsetX, (int)EDIT_OFFSET_X.Value, 0);
        }

        private void EDIT_OFFSET_Y_ValueChanged(object sender, EventArgs e)
        {
            m_Camera.SetParam(ENUM_Param.idOffsetY, (int)EDIT_OFFSET_Y.Value, 0);
        }

        private void COMBO_IMG_TYPE_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Only stored in the camera field, with no SetParam call.
            m_Camera.m_ImageType = (VTIMAGETYPR)COMBO_IMG_TYPE.SelectedIndex;
        }

        private void COMBO_FLIP_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The index is the flip value: Natrue 0, H-Flip 1, V-Flip 2, Rotate180 3.
            m_Camera.SetParam(ENUM_Param.idFlipMode, COMBO_FLIP.SelectedIndex, 0);
        }

        private void COMBO_COLOR_SelectedIndexChanged(object sender, EventArgs e)
        {
            m_Camera.SetParam(ENUM_Param.idColorMode, COMBO_COLOR.SelectedIndex, 0);
        }

        private void splitContainer_Panel2_SizeChanged(object sender, EventArgs e)
        {
            
            // The null check matters because layout can resize the panel before Load has created
            // the camera.
            if ((m_Camera != null) && (m_Camera.IsPlaying()))
            {
                splitContainer.Panel2.AutoScrollPosition = new Point(0, 0);
                m_Camera.VideoAutoSize(false);
            }
        }

        private void MainForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Stops preview if it is running; nothing else is shut down here.
            if (m_Camera.IsPlaying())
            {
                m_Camera.StopView();
            }
        }

        private void timer_Tick(object sender, EventArgs e)
        {
            float Value = m_Camera.GetFrameRate();
            // For example, a rate of 29.97 is shown as "29.970". The designer sets the timer to
            // tick every 1000 ms.
            FRAME_RATE.Text = Value.ToString("0.000");
        }

        private void button1_Click(object sender, EventArgs e)
        {
            // m_translate chooses the direction; the English branch restores the designer texts
            // and each branch sets the button to offer the other language.
            if (m_translate)
            {
                label1.Text = "分辨率";
                groupBox1.Text = "参数";
                label2.Text = "对比度";
                label3.Text = "曝光度";
                label4.Text = "红增益";
                label5.Text = "绿增益";
                label6.Text = "蓝增益";
                label7.Text = "整体增益";
                label8.Text = "水平增益";
                label9.Text = "垂直增益";
                label10.Text = "图片类型";
                label11.Text = "翻转模式";
                label12.Text = "颜色模式";
                label13.Text = "帧率";
                groupBox2.Text = "模式";
                button1.Text = "EN";
                m_translate = false;
            }
            else
            {
                label1.Text = "Resolution";
                groupBox1.Text = "Parameters";
                label2.Text = "Contrast";
                label3.Text = "Exposure";
                label4.Text = "Red";
                label5.Text = "Green";
                label6.Text = "Blue";
                label7.Text = "Gain all";
                label8.Text = "Offset X";
                label9.Text = "Offset Y";
                label10.Text = "Image type";
                label11.Text = "Flip mode";
                label12.Text = "Color mode";
                label13.Text = "Frame";
                groupBox2.Text = "mode";
                button1.Text = "中文";
                m_translate = true;
            }
        }
    }

}
