namespace TelsaZo
{
partial class MainForm
{
    /// <summary>
    /// Required designer variable.
    /// </summary>
    private System.ComponentModel.IContainer components = null;

    /// <summary>
    /// Clean up any resources being used.
    /// </summary>
    /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    #region Windows Form Designer generated code

    /// <summary>
    /// Required method for Designer support - do not modify
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
            this.toolStrip = new System.Windows.Forms.ToolStrip();
            this.VIDEO_START = new System.Windows.Forms.ToolStripButton();
            this.VIDEO_STOP = new System.Windows.Forms.ToolStripButton();
            this.VIDEO_CAP_START = new System.Windows.Forms.ToolStripButton();
            this.VIDEO_CAP_STOP = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.VIDEO_SNAP = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.VIDEO_AE = new System.Windows.Forms.ToolStripButton();
            this.VIDEO_AWB = new System.Windows.Forms.ToolStripButton();
            this.VIDEO_CROSSLINE = new System.Windows.Forms.ToolStripButton();
            this.VIDEO_STRETCH = new System.Windows.Forms.ToolStripButton();
            this.splitContainer = new System.Windows.Forms.SplitContainer();
            this.button1 = new System.Windows.Forms.Button();
            this.FRAME_RATE = new System.Windows.Forms.TextBox();
            this.label13 = new System.Windows.Forms.Label();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.COMBO_COLOR = new System.Windows.Forms.ComboBox();
            this.label12 = new System.Windows.Forms.Label();
            this.COMBO_FLIP = new System.Windows.Forms.ComboBox();
            this.label11 = new System.Windows.Forms.Label();
            this.COMBO_IMG_TYPE = new System.Windows.Forms.ComboBox();
            this.label10 = new System.Windows.Forms.Label();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.EDIT_OFFSET_Y = new System.Windows.Forms.NumericUpDown();
            this.label9 = new System.Windows.Forms.Label();
            this.EDIT_OFFSET_X = new System.Windows.Forms.NumericUpDown();
            this.label8 = new System.Windows.Forms.Label();
            this.EDIT_GAIN_ALL = new System.Windows.Forms.NumericUpDown();
            this.label7 = new System.Windows.Forms.Label();
            this.EDIT_BLUE = new System.Windows.Forms.NumericUpDown();
            this.label6 = new System.Windows.Forms.Label();
            this.EDIT_GREEN = new System.Windows.Forms.NumericUpDown();
            this.label5 = new System.Windows.Forms.Label();
            this.EDIT_RED = new System.Windows.Forms.NumericUpDown();
            this.label4 = new System.Windows.Forms.Label();
            this.EDIT_EXPOSURE = new System.Windows.Forms.NumericUpDown();
            this.label3 = new System.Windows.Forms.Label();
            this.EDIT_CONTRAST = new System.Windows.Forms.NumericUpDown();
            this.label2 = new System.Windows.Forms.Label();
            this.COMBO_RESOLUTION = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.VIEW_WINDOWS = new System.Windows.Forms.PictureBox();
            this.timer = new System.Windows.Forms.Timer(this.components);
            this.toolStrip.SuspendLayout();
            this.splitContainer.Panel1.SuspendLayout();
            this.splitContainer.Panel2.SuspendLayout();
            this.splitContainer.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_OFFSET_Y)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_OFFSET_X)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_GAIN_ALL)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_BLUE)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_GREEN)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_RED)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_EXPOSURE)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_CONTRAST)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.VIEW_WINDOWS)).BeginInit();
            this.SuspendLayout();
            // 
            // toolStrip
            // 
            this.toolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.VIDEO_START,
            this.VIDEO_STOP,
            this.VIDEO_CAP_START,
            this.VIDEO_CAP_STOP,
            this.toolStripSeparator1,
            this.VIDEO_SNAP,
            this.toolStripSeparator2,
            this.VIDEO_AE,
            this.VIDEO_AWB,
            this.VIDEO_CROSSLINE,
            this.VIDEO_STRETCH});
            this.toolStrip.Location = new System.Drawing.Point(0, 0);
            this.toolStrip.Name = "toolStrip";
            this.toolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.toolStrip.Size = new System.Drawing.Size(692, 25);
            this.toolStrip.TabIndex = 0;
            this.toolStrip.Text = "toolStrip1";
            // 
            // VIDEO_START
            // 
            this.VIDEO_START.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.VIDEO_START.Image = global::TelsaZo.Properties.Resources.play;
            this.VIDEO_START.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.VIDEO_START.Name = "VIDEO_START";
            this.VIDEO_START.Size = new System.Drawing.Size(23, 22);
            this.VIDEO_START.Text = "Video Start";
            this.VIDEO_START.Click += new System.EventHandler(this.VIDEO_START_Click);
            // 
            // VIDEO_STOP
            // 
            this.VIDEO_STOP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.VIDEO_STOP.Image = global::TelsaZo.Properties.Resources.stop;
            this.VIDEO_STOP.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.VIDEO_STOP.Name = "VIDEO_STOP";
            this.VIDEO_STOP.Size = new System.Drawing.Size(23, 22);
            this.VIDEO_STOP.Text = "Video Stop";
            this.VIDEO_STOP.Click += new System.EventHandler(this.VIDEO_STOP_Click);
            // 
            // VIDEO_CAP_START
            // 
            this.VIDEO_CAP_START.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.VIDEO_CAP_START.Image = global::TelsaZo.Properties.Resources.CapStart;
            this.VIDEO_CAP_START.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.VIDEO_CAP_START.Name = "VIDEO_CAP_START";
            this.VIDEO_CAP_START.Size = new System.Drawing.Size(23, 22);
            this.VIDEO_CAP_START.Text = "Capture Start";
            this.VIDEO_CAP_START.Click += new System.EventHandler(this.VIDEO_CAP_START_Click);
            // 
            // VIDEO_CAP_STOP
            // 
            this.VIDEO_CAP_STOP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.VIDEO_CAP_STOP.Image = global::TelsaZo.Properties.Resources.CapStop;
            this.VIDEO_CAP_STOP.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.VIDEO_CAP_STOP.Name = "VIDEO_CAP_STOP";
            this.VIDEO_CAP_STOP.Size = new System.Drawing.Size(23, 22);
            this.VIDEO_CAP_STOP.Text = "Capture Stop";
            this.VIDEO_CAP_STOP.Click += new System.EventHandler(this.VIDEO_CAP_STOP_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // VIDEO_SNAP
            // 
            this.VIDEO_SNAP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.VIDEO_SNAP.Image = global::TelsaZo.Properties.Resources.snap;
            this.VIDEO_SNAP.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.VIDEO_SNAP.Name = "VIDEO_SNAP";
            this.VIDEO_SNAP.Size = new System.Drawing.Size(23, 22);
            this.VIDEO_SNAP.Text = "Snap";
            this.VIDEO_SNAP.Click += new System.EventHandler(this.VIDEO_SNAP_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(6, 25);
            // 
            // VIDEO_AE
            // 
            this.VIDEO_AE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.VIDEO_AE.Image = global::TelsaZo.Properties.Resources.AE;
            this.VIDEO_AE.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.VIDEO_AE.Name = "VIDEO_AE";
            this.VIDEO_AE.Size = new System.Drawing.Size(23, 22);
            this.VIDEO_AE.Text = "AE";
            this.VIDEO_AE.Click += new System.EventHandler(this.VIDEO_AE_Click);
            // 
            // VIDEO_AWB
            // 
            this.VIDEO_AWB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.VIDEO_AWB.Image = global::TelsaZo.Properties.Resources.AWB;
            this.VIDEO_AWB.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.VIDEO_AWB.Name = "VIDEO_AWB";
            this.VIDEO_AWB.Size = new System.Drawing.Size(23, 22);
            this.VIDEO_AWB.Text = "AWB";
            this.VIDEO_AWB.Click += new System.EventHandler(this.VIDEO_AWB_Click);
            // 
            // VIDEO_CROSSLINE
            // 
            this.VIDEO_CROSSLINE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.VIDEO_CROSSLINE.Image = global::TelsaZo.Properties.Resources.Cross;
            this.VIDEO_CROSSLINE.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.VIDEO_CROSSLINE.Name = "VIDEO_CROSSLINE";
            this.VIDEO_CROSSLINE.Size = new System.Drawing.Size(23, 22);
            this.VIDEO_CROSSLINE.Text = "Cross Line";
            this.VIDEO_CROSSLINE.Click += new System.EventHandler(this.VIDEO_CROSSLINE_Click);
            // 
            // VIDEO_STRETCH
            // 
            this.VIDEO_STRETCH.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.VIDEO_STRETCH.Image = global::TelsaZo.Properties.Resources.stretch;
            this.VIDEO_STRETCH.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.VIDEO_STRETCH.Name = "VIDEO_STRETCH";
            this.VIDEO_STRETCH.Size = new System.Drawing.Size(23, 22);
            this.VIDEO_STRETCH.Text = "Video Stretch";
            this.VIDEO_STRETCH.Click += new System.EventHandler(this.VIDEO_STRETCH_Click);
            // 
            // splitContainer
            // 
            this.splitContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.splitContainer.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer.Location = new System.Drawing.Point(0, 25);
            this.splitContainer.Name = "splitContainer";
            // 
            // splitContainer.Panel1
            // 
            this.splitContainer.Panel1.AutoScroll = true;
            this.splitContainer.Panel1.Controls.Add(this.button1);
            this.splitContainer.Panel1.Controls.Add(this.FRAME_RATE);
            this.splitContainer.Panel1.Controls.Add(this.label13);
            this.splitContainer.Panel1.Controls.Add(this.groupBox2);
            this.splitContainer.Panel1.Controls.Add(this.groupBox1);
            this.splitContainer.Panel1.Controls.Add(this.COMBO_RESOLUTION);
            this.splitContainer.Panel1.Controls.Add(this.label1);
            // 
            // splitContainer.Panel2
            // 
            this.splitContainer.Panel2.AutoScroll = true;
            this.splitContainer.Panel2.BackColor = System.Drawing.SystemColors.ScrollBar;
            this.splitContainer.Panel2.Controls.Add(this.VIEW_WINDOWS);
            this.splitContainer.Panel2.SizeChanged += new System.EventHandler(this.splitContainer_Panel2_SizeChanged);
            this.splitContainer.Size = new System.Drawing.Size(692, 441);
            this.splitContainer.SplitterDistance = 195;
            this.splitContainer.TabIndex = 1;
            // 
            // button1
            // 
            this.button1.Location = new System.Drawing.Point(141, 395);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(44, 23);
            this.button1.TabIndex = 6;
            this.button1.Text = "button1";
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);
            // 
            // FRAME_RATE
            // 
            this.FRAME_RATE.Location = new System.Drawing.Point(52, 395);
            this.FRAME_RATE.Name = "FRAME_RATE";
            this.FRAME_RATE.ReadOnly = true;
            this.FRAME_RATE.Size = new System.Drawing.Size(83, 21);
            this.FRAME_RATE.TabIndex = 5;
            this.FRAME_RATE.Text = "-/-";
            this.FRAME_RATE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.Location = new System.Drawing.Point(11, 398);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(35, 12);
            this.label13.TabIndex = 4;
            this.label13.Text = "Frame";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.COMBO_COLOR);
            this.groupBox2.Controls.Add(this.label12);
            this.groupBox2.Controls.Add(this.COMBO_FLIP);
            this.groupBox2.Controls.Add(this.label11);
            this.groupBox2.Controls.Add(this.COMBO_IMG_TYPE);
            this.groupBox2.Controls.Add(this.label10);
            this.groupBox2.Location = new System.Drawing.Point(1, 273);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(189, 104);
            this.groupBox2.TabIndex = 3;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "mode";
            // 
            // COMBO_COLOR
            // 
            this.COMBO_COLOR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.COMBO_COLOR.FormattingEnabled = true;
            this.COMBO_COLOR.Items.AddRange(new object[] {
            "RGB",
            "RGB_CLEAR",
            "BW24",
            "GRAY",
            "BAYER"});
            this.COMBO_COLOR.Location = new System.Drawing.Point(84, 68);
            this.COMBO_COLOR.Name = "COMBO_COLOR";
            this.COMBO_COLOR.Size = new System.Drawing.Size(94, 20);
            this.COMBO_COLOR.TabIndex = 1;
            this.COMBO_COLOR.SelectedIndexChanged += new System.EventHandler(this.COMBO_COLOR_SelectedIndexChanged);
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Location = new System.Drawing.Point(14, 71);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(65, 12);
            this.label12.TabIndex = 0;
            this.label12.Text = "Color mode";
            // 
            // COMBO_FLIP
            // 
            this.COMBO_FLIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.COMBO_FLIP.FormattingEnabled = true;
            this.COMBO_FLIP.Items.AddRange(new object[] {
            "Natrue",
            "H-Flip",
            "V-Flip",
            "Rotate180"});
            this.COMBO_FLIP.Location = new System.Drawing.Point(84, 42);
            this.COMBO_FLIP.Name = "COMBO_FLIP";
            this.COMBO_FLIP.Size = new System.Drawing.Size(94, 20);
            this.COMBO_FLIP.TabIndex = 1;
            this.COMBO_FLIP.SelectedIndexChanged += new System.EventHandler(this.COMBO_FLIP_SelectedIndexChanged);
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Location = new System.Drawing.Point(14, 45);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(59, 12);
            this.label11.TabIndex = 0;
            this.label11.Text = "Flip mode";
            // 
            // COMBO_IMG_TYPE
            // 
            this.COMBO_IMG_TYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.COMBO_IMG_TYPE.FormattingEnabled = true;
            this.COMBO_IMG_TYPE.Items.AddRange(new object[] {
            "BMP",
            "JPG"});
            this.COMBO_IMG_TYPE.Location = new System.Drawing.Point(84, 15);
            this.COMBO_IMG_TYPE.Name = "COMBO_IMG_TYPE";
            this.COMBO_IMG_TYPE.Size = new System.Drawing.Size(94, 20);
            this.COMBO_IMG_TYPE.TabIndex = 1;
            this.COMBO_IMG_TYPE.SelectedIndexChanged += new System.EventHandler(this.COMBO_IMG_TYPE_SelectedIndexChanged);
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(14, 18);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(65, 12);
            this.label10.TabIndex = 0;
            this.label10.Text = "Image type";
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.EDIT_OFFSET_Y);
            this.groupBox1.Controls.Add(this.label9);
            this.groupBox1.Controls.Add(this.EDIT_OFFSET_X);
            this.groupBox1.Controls.Add(this.label8);
            this.groupBox1.Controls.Add(this.EDIT_GAIN_ALL);
            this.groupBox1.Controls.Add(this.label7);
            this.groupBox1.Controls.Add(this.EDIT_BLUE);
            this.groupBox1.Controls.Add(this.label6);
            this.groupBox1.Controls.Add(this.EDIT_GREEN);
            this.groupBox1.Controls.Add(this.label5);
            this.groupBox1.Controls.Add(this.EDIT_RED);
            this.groupBox1.Controls.Add(this.label4);
            this.groupBox1.Controls.Add(this.EDIT_EXPOSURE);
            this.groupBox1.Controls.Add(this.label3);
            this.groupBox1.Controls.Add(this.EDIT_CONTRAST);
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Location = new System.Drawing.Point(1, 43);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(189, 224);
            this.groupBox1.TabIndex = 2;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Parameters";
            // 
            // EDIT_OFFSET_Y
            // 
            this.EDIT_OFFSET_Y.Location = new System.Drawing.Point(82, 189);
            this.EDIT_OFFSET_Y.Name = "EDIT_OFFSET_Y";
            this.EDIT_OFFSET_Y.Size = new System.Drawing.Size(76, 21);
            this.EDIT_OFFSET_Y.TabIndex = 1;
            this.EDIT_OFFSET_Y.ValueChanged += new System.EventHandler(this.EDIT_OFFSET_Y_ValueChanged);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(22, 191);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(53, 12);
            this.label9.TabIndex = 0;
            this.label9.Text = "Offset Y";
            // 
            // EDIT_OFFSET_X
            // 
            this.EDIT_OFFSET_X.Location = new System.Drawing.Point(82, 164);
            this.EDIT_OFFSET_X.Name = "EDIT_OFFSET_X";
            this.EDIT_OFFSET_X.Size = new System.Drawing.Size(76, 21);
            this.EDIT_OFFSET_X.TabIndex = 1;
            this.EDIT_OFFSET_X.ValueChanged += new System.EventHandler(this.EDIT_OFFSET_X_ValueChanged);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(22, 166);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(53, 12);
            this.label8.TabIndex = 0;
            this.label8.Text = "Offset X";
            // 
            // EDIT_GAIN_ALL
            // 
            this.EDIT_GAIN_ALL.Location = new System.Drawing.Point(82, 139);
            this.EDIT_GAIN_ALL.Maximum = new decimal(new int[] {
            63,
            0,
            0,
            0});
            this.EDIT_GAIN_ALL.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_GAIN_ALL.Name = "EDIT_GAIN_ALL";
            this.EDIT_GAIN_ALL.Size = new System.Drawing.Size(76, 21);
            this.EDIT_GAIN_ALL.TabIndex = 1;
            this.EDIT_GAIN_ALL.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_GAIN_ALL.ValueChanged += new System.EventHandler(this.EDIT_GAIN_ALL_ValueChanged);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(22, 141);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(53, 12);
            this.label7.TabIndex = 0;
            this.label7.Text = "Gain all";
            // 
            // EDIT_BLUE
            // 
            this.EDIT_BLUE.Location = new System.Drawing.Point(82, 114);
            this.EDIT_BLUE.Maximum = new decimal(new int[] {
            6000,
            0,
            0,
            0});
            this.EDIT_BLUE.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_BLUE.Name = "EDIT_BLUE";
            this.EDIT_BLUE.Size = new System.Drawing.Size(76, 21);
            this.EDIT_BLUE.TabIndex = 1;
            this.EDIT_BLUE.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_BLUE.ValueChanged += new System.EventHandler(this.EDIT_BLUE_ValueChanged);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(22, 116);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(29, 12);
            this.label6.TabIndex = 0;
            this.label6.Text = "Blue";
            // 
            // EDIT_GREEN
            // 
            this.EDIT_GREEN.Location = new System.Drawing.Point(82, 89);
            this.EDIT_GREEN.Maximum = new decimal(new int[] {
            6000,
            0,
            0,
            0});
            this.EDIT_GREEN.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_GREEN.Name = "EDIT_GREEN";
            this.EDIT_GREEN.Size = new System.Drawing.Size(76, 21);
            this.EDIT_GREEN.TabIndex = 1;
            this.EDIT_GREEN.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_GREEN.ValueChanged += new System.EventHandler(this.EDIT_GREEN_ValueChanged);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(22, 91);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(35, 12);
            this.label5.TabIndex = 0;
            this.label5.Text = "Green";
            // 
            // EDIT_RED
            // 
            this.EDIT_RED.Location = new System.Drawing.Point(82, 64);
            this.EDIT_RED.Maximum = new decimal(new int[] {
            6000,
            0,
            0,
            0});
            this.EDIT_RED.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_RED.Name = "EDIT_RED";
            this.EDIT_RED.Size = new System.Drawing.Size(76, 21);
            this.EDIT_RED.TabIndex = 1;
            this.EDIT_RED.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_RED.ValueChanged += new System.EventHandler(this.EDIT_RED_ValueChanged);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(22, 66);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(23, 12);
            this.label4.TabIndex = 0;
            this.label4.Text = "Red";
            // 
            // EDIT_EXPOSURE
            // 
            this.EDIT_EXPOSURE.Location = new System.Drawing.Point(82, 39);
            this.EDIT_EXPOSURE.Maximum = new decimal(new int[] {
            5000,
            0,
            0,
            0});
            this.EDIT_EXPOSURE.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_EXPOSURE.Name = "EDIT_EXPOSURE";
            this.EDIT_EXPOSURE.Size = new System.Drawing.Size(76, 21);
            this.EDIT_EXPOSURE.TabIndex = 1;
            this.EDIT_EXPOSURE.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_EXPOSURE.ValueChanged += new System.EventHandler(this.EDIT_EXPOSURE_ValueChanged);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(22, 41);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(59, 12);
            this.label3.TabIndex = 0;
            this.label3.Text = " Exposure";
            // 
            // EDIT_CONTRAST
            // 
            this.EDIT_CONTRAST.Location = new System.Drawing.Point(82, 14);
            this.EDIT_CONTRAST.Maximum = new decimal(new int[] {
            32,
            0,
            0,
            0});
            this.EDIT_CONTRAST.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_CONTRAST.Name = "EDIT_CONTRAST";
            this.EDIT_CONTRAST.Size = new System.Drawing.Size(76, 21);
            this.EDIT_CONTRAST.TabIndex = 1;
            this.EDIT_CONTRAST.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.EDIT_CONTRAST.ValueChanged += new System.EventHandler(this.EDIT_CONTRAST_ValueChanged);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(22, 16);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(53, 12);
            this.label2.TabIndex = 0;
            this.label2.Text = "Contrast";
            // 
            // COMBO_RESOLUTION
            // 
            this.COMBO_RESOLUTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.COMBO_RESOLUTION.FormattingEnabled = true;
            this.COMBO_RESOLUTION.Location = new System.Drawing.Point(68, 18);
            this.COMBO_RESOLUTION.Name = "COMBO_RESOLUTION";
            this.COMBO_RESOLUTION.Size = new System.Drawing.Size(121, 20);
            this.COMBO_RESOLUTION.TabIndex = 1;
            this.COMBO_RESOLUTION.SelectedIndexChanged += new System.EventHandler(this.COMBO_RESOLUTION_SelectedIndexChanged);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(2, 21);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(65, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "Resolution";
            // 
            // VIEW_WINDOWS
            // 
            this.VIEW_WINDOWS.Location = new System.Drawing.Point(39, 3);
            this.VIEW_WINDOWS.Name = "VIEW_WINDOWS";
            this.VIEW_WINDOWS.Size = new System.Drawing.Size(100, 50);
            this.VIEW_WINDOWS.TabIndex = 0;
            this.VIEW_WINDOWS.TabStop = false;
            // 
            // timer
            // 
            this.timer.Interval = 1000;
            this.timer.Tick += new System.EventHandler(this.timer_Tick);
            // 
            // MainForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(692, 466);
            this.Controls.Add(this.splitContainer);
            this.Controls.Add(this.toolStrip);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(700, 500);
            this.Name = "MainForm";
            this.Text = "CMOS_Demo";
            this.Load += new System.EventHandler(this.MainForm_Load);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.MainForm_FormClosed);
            this.toolStrip.ResumeLayout(false);
            this.toolStrip.PerformLayout();
            this.splitContainer.Panel1.ResumeLayout(false);
            this.splitContainer.Panel1.PerformLayout();
            this.splitContainer.Panel2.ResumeLayout(false);
            this.splitContainer.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_OFFSET_Y)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_OFFSET_X)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_GAIN_ALL)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_BLUE)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_GREEN)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_RED)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_EXPOSURE)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.EDIT_CONTRAST)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.VIEW_WINDOWS)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

    }

    #endregion

    private System.Windows.Forms.ToolStrip toolStrip;
    private System.Windows.Forms.ToolStripButton VIDEO_START;
    private System.Windows.Forms.ToolStripButton VIDEO_STOP;
    private System.Windows.Forms.ToolStripButton VIDEO_CAP_START;
    private System.Windows.Forms.ToolStripButton VIDEO_CAP_STOP;
    private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
    private System.Windows.Forms.ToolStripButton VIDEO_SNAP;
    private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
    private System.Windows.Forms.ToolStripButton VIDEO_AE;
    private System.Windows.Forms.ToolStripButton VIDEO_AWB;
    private System.Windows.Forms.ToolStripButton VIDEO_CROSSLINE;
    private System.Windows.Forms.ToolStripButton VIDEO_STRETCH;
    private System.Windows.Forms.SplitContainer splitContainer;
    private System.Windows.Forms.GroupBox groupBox1;
    private System.Windows.Forms.ComboBox COMBO_RESOLUTION;
    private System.Windows.Forms.Label label1;
    private System.Windows.Forms.PictureBox VIEW_WINDOWS;
    private System.Windows.Forms.NumericUpDown EDIT_OFFSET_Y;
    private System.Windows.Forms.Label label9;
    private System.Windows.Forms.NumericUpDown EDIT_OFFSET_X;
    private System.Windows.Forms.Label label8;
    private System.Windows.Forms.NumericUpDown EDIT_GAIN_ALL;
    private System.Windows.Forms.Label label7;
    private System.Windows.Forms.NumericUpDown EDIT_BLUE;
    private System.Windows.Forms.Label label6;
    private System.Windows.Forms.NumericUpDown EDIT_GREEN;
    private System.Windows.Forms.Label label5;
    private System.Windows.Forms.NumericUpDown EDIT_RED;
    private System.Windows.Forms.Label label4;
    private System.Windows.Forms.NumericUpDown EDIT_EXPOSURE;
    private System.Windows.Forms.Label label3;
    private System.Windows.Forms.NumericUpDown EDIT_CONTRAST;
    private System.Windows.Forms.Label label2;
    private System.Windows.Forms.GroupBox groupBox2;
    private System.Windows.Forms.ComboBox COMBO_COLOR;
    private System.Windows.Forms.Label label12;
    private System.Windows.Forms.ComboBox COMBO_FLIP;
    private System.Windows.Forms.Label label11;
    private System.Windows.Forms.ComboBox COMBO_IMG_TYPE;
    private System.Windows.Forms.Label label10;
    private System.Windows.Forms.TextBox FRAME_RATE;
    private System.Windows.Forms.Label label13;
    private System.Windows.Forms.Timer timer;
    private System.Windows.Forms.Button button1;
}
}
