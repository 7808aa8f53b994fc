/*
 * Declares the camera control's methods as a pure dispatch interface, so each call reaches the
 * control through IDispatch rather than through a vtable. Parameters of type object travel as
 * VARIANTs, bool as VARIANT_BOOL, and ref parameters by reference, which lets the control write
 * results back into the caller's variables.
 */
namespace VTCameraLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The control's method interface, as AxVTCamera calls it through ocx. The control's type
    /// library gives its interface ID; AxHost.GetOcx returns the object that implements it.
    /// </summary>
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _DVTCamera
    {
        void SetShowVideo(int bShow);
        void VideoPause(int bPause);
        void SetHDR(int bHDR);
        void VideoSnapZoom();
        int VideoSnapZoomWithPath(object filePath);
        void EEProm_Set(ref byte pData);
        void EEProm_Get(ref byte pData);
        void EEProm_SetByte(int nIndex, int nCount, ref byte pData);
        void EEProm_GetByte(int nIndex, int nCount, ref byte pData);
        void SetCustomIO(byte data);
        void SetTriggerSource(byte data);
        void SetTriggerSourceTime(int time);
        void SetHBlank(int nHBlank);
        void SetVBlank(int nVBlank);
        void SetAEParam(int bAE);
        void SetExpouseDelayTime(int nTime);
        /// <summary>
        /// The _In and _Out suffixes mark direction only by name: both frames are ref byte, and the
        /// colour and data types are int here but uint in RawFrameToRgb.
        /// </summary>
        void GetNewCalibrationRawFrame(uint lHeight_In, uint lWidth_In, int iColourType_In, int iRawDateType_In, byte cTotalGain_In, int iContrastValue_In, ref byte pRawFrame_In, byte cNewTotalGain_In, int iNewContrastValue_In, ref byte pRawFrame_Out);
        void RawFrameToRgb(uint lHeight_In, uint lWidth_In, uint iColourType_In, uint iRawDateType_In, ref byte pRawFrame_In, ref byte pRgbData_Out);
        void SetLight(byte cTotalGain_In);
        void GetLight(ref byte cTotalGain_Out);
        void MCResolutionShow(int nEnable);
        void IsMCResolutionShow(ref int nEnable);
        void SetMCResolution(int nOffX, int nOffY, int nWidth, int nHeight);
        void GetMCResolution(ref int nOffX, ref int nOffY, ref int nWidth, ref int nHeight);
        /// <summary>
        /// Unlike the int flags elsewhere in this interface, both flags here are bool.
        /// </summary>
        void SetAWBParam(bool bAWB, bool bReCount);
        void SetExpouseUnit(int nUnit);
        /// <summary>
        /// pImageData is an int, so the image data's address travels as a 32-bit value, while the
        /// file name is an object and goes as a VARIANT.
        /// </summary>
        int FrameToImage(object strFileName, int pImageData, int width, int height, int nColor, int imgType);
        int SetTrgFileFolder(object strTrgFolder, bool bSave);
        void SetCustomResolution(int nWidth, int nHeight);
        void CapFastMode(bool bStart);
        void SetTriggerCheckSignalTime(int nTime);
        void VideoLiveStart();
        void VideoLiveStop();
        void VideoAE();
        void VideoAWB();
        void VideoCaptureStart();
        void VideoCaptureStop();
        void VideoShowPropertyPage();
        void VideoSnap();
        void SetBW();
        void SetZoom();
        void SetImageType(int dwType);
        int IsVideoLive();
        int IsVideoCapture();
        int IsBW();
        int IsZoom();
        void SetCrossLine();
        int IsVideoCrossLine();
        void SetResolution(int index);
        int GetResolutions(ref int count, ref int pWidth, ref int pHeight);
        double GetFrameRate();
        int GetDeviceCount();
        /// <summary>
        /// deviceName is a VARIANT passed by reference, so the control can put the name into the
        /// caller's variable.
        /// </summary>
        void GetDeviceName(int deviceIdx, ref object deviceName);
        void SelectDevice(int deviceIdx);
        void SetFullScreen(bool bFullScreen);
        int VideoSnapWithPath(object filePath);
        void RefScreen(int bFullScreen);
        void SetDeviceParma(int nType, int nValue);
        int SetTriggerMode(bool bTrigger);
        /// <summary>
        /// pDestPtr is a 32-bit int holding the destination address; width, height and nBit are by
        /// reference, so the control can write them back.
        /// </summary>
        int ReadFrameToMemery(int pDestPtr, ref int width, ref int height, ref int nBit);
        int SoftTrigger();
        /// <summary>
        /// Takes the same arguments as ReadFrameToMemery plus bUpDown, a bool sent as VARIANT_BOOL.
        /// </summary>
        int ReadFrameToMemeryTransform(int pDestPtr, ref int width, ref int height, ref int nBit, bool bUpDown);
        int SetTriggerDelayTime(int nTime);
    }
}
