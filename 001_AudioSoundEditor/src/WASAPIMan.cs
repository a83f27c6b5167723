using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace AudioSoundEditor
{
    /// <summary>
    /// Thin wrapper over m_editor.DJ for playback (render) devices; every call stores its result in
    /// m_editor.m_errorLast, so callers that read the last error must do so before the next call on
    /// this object or the editor.
    /// </summary>
    public class WASAPIMan
    {
        /// <summary>
        /// Base editor object to pass calls from VB.NET to the unmanaged dlls
        /// </summary>
        internal AudioSoundEditor m_editor;

        /// <summary>
        /// Create an audio device selection object
        /// </summary>
        public WASAPIMan()
        {
        }

        /// <summary>
        /// Initializes the device manager
        /// </summary>
        /// <param name="sender">Audio Editor object sent when document is created</param>
        internal void Init(AudioSoundEditor sender)
        {
            // Must run before any other member: every method dereferences m_editor, so calling one
            // before Init throws a NullReferenceException.
            m_editor = sender;
        }

        #region PlayBack Methods

        /// <summary>
        /// Gets the total number of rendering devices that are available to us
        /// </summary>
        /// <param name="nDevicesCount"></param>
        /// <returns></returns>
        public enumErrorCodes RenderDeviceGetCount(ref int nDevicesCount)
        {
            // The second argument 0 selects playback devices; every other call in this class also
            // passes 0 after the device index for the same reason.
            int nDevCount = m_editor.DJ.WasapiGetDevicesCount(0);  // playback device count

            // The native call overloads its return value: zero or more is a count, a negative
            // value is an error code cast straight to enumErrorCodes.
            if (nDevCount >= 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                nDevicesCount = nDevCount;
            }
            else
            {
                m_editor.m_errorLast = (enumErrorCodes)nDevCount;
                // On failure the ref output is forced to 0 so callers never see a stale or
                // negative count.
                nDevicesCount = 0;
            }

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Get the device Name and the endpoint ID for that device
        /// </summary>
        /// <param name="nDeviceIndex"></param>
        /// <returns></returns>
        public string RenderDeviceGetDesc(int nDeviceIndex)
        {
            // The buffer size here and the length passed below must stay equal, or the native side
            // could write past the array.
            char[] lpDescOut = new char[1024];

            // Only a return of exactly 0 means success here, unlike the count calls where any
            // non-negative value is valid.
            int nError = m_editor.DJ.WasapiGetDeviceDescDotNet((short)nDeviceIndex, 0, lpDescOut, 1024);

            if (nError == 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;

                // convert the C char array to string
                string sName = new string(lpDescOut);

                // The array is filled to 1024 chars, so everything from the first terminator on is
                // padding and is cut away; if no terminator is found the whole buffer is kept.
                int nEnd = sName.IndexOf('\0');
                if (nEnd >= 0) { sName = sName.Substring(0, nEnd); }

                return sName.Trim();
            }
            else
            {
                m_editor.m_errorLast = (enumErrorCodes)nError;
                // An empty name signals failure; check m_errorLast to tell it from a device with a
                // blank name.
                return "";
            }
        }
        
        /// <summary>
        /// Initializes a rendering device for shared mode
        /// </summary>
        /// <param name="nDeviceIndex"></param>
        /// <param name="nReserved"></param>
        /// <param name="nBufferLength"></param>
        /// <returns></returns>
        public enumErrorCodes RenderDeviceStartShared(int nDeviceIndex, int nReserved, int nBufferLengthMs, int nBufferUpdateTimeMs)
        {
            // Shared mode always asks for stereo; sample rate 0 and exclusive false leave the
            // format to the shared mix, which nReserved does not affect since it is never passed
            // on.
            short nChannels = 2;

            // The index is narrowed to short, so indexes above 32767 wrap to negative values.
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WasapiDeviceStart((short)nDeviceIndex, 0, 0, nChannels, false, nBufferLengthMs, nBufferUpdateTimeMs);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Initializes a rendering device for exclusive mode
        /// </summary>
        /// <param name="nDeviceIndex"></param>
        /// <param name="nSampleRate"></param>
        /// <param name="nChannels"></param>
        /// <param name="nBufferLength"></param>
        /// <returns></returns>
        public enumErrorCodes RenderDeviceStartExclusive(int nDeviceIndex, int nSampleRate, short nChannels, int nBufferLengthMs, int nBufferUpdateTimeMs)
        {
            // Same native call as shared mode with the flag set to true, so the caller's rate and
            // channel count are used.
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WasapiDeviceStart((short)nDeviceIndex, 0, nSampleRate, nChannels, true, nBufferLengthMs, nBufferUpdateTimeMs);

            return m_editor.m_errorLast;
        }
        

        /// <summary>
        /// Disables the rendering device
        /// </summary>
        /// <param name="nDeviceIndex"></param>
        /// <param name="bReset"></param>
        /// <returns></returns>
        public enumErrorCodes RenderDeviceStop(int nDeviceIndex, bool bReset)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WasapiDeviceStop((short)nDeviceIndex, 0, bReset);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Total number of channels on this rendering device
        /// </summary>
        /// <param name="nDeviceIndex"></param>
        /// <param name="nChannelsCount"></param>
        /// <returns></returns>
        public enumErrorCodes RenderDeviceChannelsGet(int nDeviceIndex, ref int nChannelsCount)
        {
            int nChannels = m_editor.DJ.WasapiGetDeviceChannelsCount((short)nDeviceIndex, 0);

            if (nChannels >= 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;
                nChannelsCount = nChannels;
            }
            else
            {
                m_editor.m_errorLast = (enumErrorCodes)nChannels;
                nChannelsCount = 0;
            }

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Checks is that device is started
        /// </summary>
        /// <param name="nDeviceIndex"></param>
        /// <returns></returns>
        public bool RenderDeviceIsStarted(int nDeviceIndex)
        {
            short nReturn = m_editor.DJ.WasapiDeviceIsStarted((short)nDeviceIndex, 0);
            
            // Negative is an error, zero is stopped, any positive value is started; on error false
            // is returned, so false alone does not mean stopped.
            if (nReturn >= 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;

                if (nReturn == 0) { return false; }
                else { return true; }
            }
            else
            {
                m_editor.m_errorLast = (enumErrorCodes)nReturn;
                return false;
            }
        }

        /// <summary>
        /// Gets a master volume level from the associated endpoint volume controller
        /// </summary>
        /// <param name="nDeviceIndex"></param>
        /// <param name="nScaleType"></param>
        /// <param name="fVolumeLevel"></param>
        /// <returns></returns>
        public enumErrorCodes RenderDeviceVolumeGet(int nDeviceIndex, enumVolumeScales nScaleType, ref float fVolumeLevel)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WasapiDeviceVolumeGet((short)nDeviceIndex, 0, (short)nScaleType, ref fVolumeLevel);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Sets a master volume level for the associated endpoint volume controller
        /// </summary>
        /// <param name="nDeviceIndex"></param>
        /// <param name="nScaleType"></param>
        /// <param name="fVolumeLevel"></param>
        /// <returns></returns>
        public enumErrorCodes RenderDeviceVolumeSet(int nDeviceIndex, enumVolumeScales nScaleType, float fVolumeLevel)
        {
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WasapiDeviceVolumeSet((short)nDeviceIndex, 0, (short)nScaleType, fVolumeLevel);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Gets the mute status from the associated endpoint volume controller
        /// </summary>
        /// <param name="nDeviceIndex"></param>
        /// <param name="bMute"></param>
        /// <returns></returns>
        public enumErrorCodes RenderDeviceMuteGet(int nDeviceIndex, ref bool bMute)
        {
            // Starts at 0 so a failed native call that leaves it untouched reports not muted;
            // check the returned code before trusting bMute.
            int nMute = 0;

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WasapiDeviceMuteGet((short)nDeviceIndex, 0, ref nMute);

            // Any non-zero value from the native side counts as muted.
            if (nMute == 0) { bMute = false; }
            else { bMute = true; }

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Sets the mute status for the associated endpoint volume controller
        /// </summary>
        /// <param name="nDeviceIndex"></param>
        /// <param name="bMute"></param>
        /// <returns></returns>
        public enumErrorCodes RenderDeviceMuteSet(int nDeviceIndex, bool bMute)
        {
            // convert the boolean to a short
            short nMute = 0;

            if (bMute == true) { nMute = 1; }

            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WasapiDeviceMuteSet((short)nDeviceIndex, 0, nMute);

            return m_editor.m_errorLast;
        }

        /// <summary>
        /// Checks for sample rate and channel number support for the rendering device
        /// </summary>
        /// <param name="nDeviceIndex"></param>
        /// <param name="nFrequency"></param>
        /// <param name="nChannels"></param>
        /// <returns></returns>
        public bool RenderDeviceIsFormatSupported(int nDeviceIndex, int nFrequency, short nChannels)
        {
            // The trailing 1 is passed unchanged on every call; a false return with m_errorLast at
            // ERR_NOERROR means the format is simply unsupported.
            short nReturn = m_editor.DJ.WasapiDeviceIsFormatSupported((short)nDeviceIndex, 0, nFrequency, nChannels, 1);

            if (nReturn >= 0)
            {
                m_editor.m_errorLast = enumErrorCodes.ERR_NOERROR;

                if (nReturn == 0) { return false; }
                else { return true; }
            }
            else
            {
                m_editor.m_errorLast = (enumErrorCodes)nReturn;
                return false;
            }
        }
        
        /// <summary>
        /// Checks for the shared mode sample rate and channel number setting for the rendering device
        /// </summary>
        /// <param name="nFrequency"></param>
        /// <param name="nChannels"></param>
        public enumErrorCodes RenderDeviceSharedFormatGet(int nDeviceIndex, ref int nFrequency, ref System.Int16 nChannels)
        {
            // Required by the native signature but discarded; the bit rate is not returned to
            // callers.
            int nBitRate = 0;

            // nFrequency and nChannels are written by the native call; on failure they may keep
            // their incoming values.
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WasapiDeviceSharedFormatGet((short)nDeviceIndex, 0, ref nFrequency, ref nChannels, ref nBitRate);

            return m_editor.m_errorLast;
        }


        /// <summary>
        /// Gets the rendering latency for shared and exclusive mode
        /// </summary>
        /// <param name="nLatencyMs"></param>
        public enumErrorCodes RenderDeviceLatencyGet(int nDeviceIndex, ref int nLatencyMs)
        {
            // One value covers whichever mode the device was started in, so read it after the
            // device is started.
            m_editor.m_errorLast = (enumErrorCodes)m_editor.DJ.WasapiDeviceLatencyGet((short)nDeviceIndex, 0, ref nLatencyMs);

            return m_editor.m_errorLast;
        }

        #endregion PlayBack Methods

    }
}
