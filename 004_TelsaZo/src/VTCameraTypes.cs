namespace TelsaZo
{
    /// <summary>The camera models, as GetCamType reports them.</summary>
    public enum VTCAMERA
    {
        MicroUH1200C,
        MicroUH600C,
        VTCCD140C,
        VT120C_FPGA,
        VTF1000CF,
        VTF1400CF
    }

    /// <summary>What SetParam sets.</summary>
    public enum ENUM_Param
    {
        idResolution,
        idContrast,
        idExposure,
        idGain_R,
        idGain_G,
        idGain_B,
        idGain_All,
        idOffsetX,
        idOffsetY,
        idFlipMode,
        idColorMode
    }

    /// <summary>The snapshot file types, in COMBO_IMG_TYPE's order.</summary>
    public enum VTIMAGETYPR
    {
        BMP,
        JPG
    }

    /// <summary>The flip modes, in COMBO_FLIP's order.</summary>
    public enum VTFLIPMODE
    {
        NATURE,
        HFLIP,
        VFLIP,
        ROTATE180
    }

    /// <summary>
    /// The colour modes, in COMBO_COLOR's order: colour, sharpened colour, black and white,
    /// gray levels, and the raw Bayer mosaic.
    /// </summary>
    public enum VTCOLORMODE
    {
        RGB,
        RGB_CLEAR,
        BW24,
        GRAY,
        BAYER
    }

    /// <summary>The camera's current settings; Gain[0] is the overall gain, then red, green, blue.</summary>
    public struct CapInfoStruct
    {
        public int Exposure;
        public int[] Gain;
        public int OffsetX;
        public int OffsetY;
    }

    /// <summary>One of the camera's sizes, with its description such as "1280x1024".</summary>
    public struct ResolutionStruct
    {
        public string m_szDesc;
        public int m_width;
        public int m_height;
    }
}
