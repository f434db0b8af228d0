/*
 * Receives the control's event calls through the _DLightWeightOcxEvents interface and forwards
 * each one to a matching delegate held in a public field. The constructor starts every delegate as
 * null and the cookie at zero, so a call arriving before a delegate is assigned does nothing. Each
 * method checks only its own field, then invokes it with the arguments unchanged and synchronously
 * on the calling thread, so any exception a handler throws propagates back to that caller.
 */
namespace LightWeightOcxLib
{

    /// <summary>
    /// FHidden hides the type from type library browsers, and ClassInterfaceType.None stops COM
    /// from generating a class interface, so callers reach the helper only through the event
    /// interface it implements.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _DLightWeightOcxEvents_SinkHelper : LightWeightOcxLib._DLightWeightOcxEvents
    {
        /// <summary>
        /// Being internal, the helper can only be created by code in this assembly; the explicit
        /// nulls and zero match the field defaults.
        /// </summary>
        internal _DLightWeightOcxEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_OnConnectionLossDelegate = null;
            this.m_ArchiveStatusEventDelegate = null;
            this.m_EventSearchDataDelegate = null;
            this.m_UploadStatusDelegate = null;
            this.m_CaptureFrameDelegate = null;
            this.m_GetGPSInfoDelegate = null;
            this.m_GetFrameTimeDelegate = null;
        }

        /// <summary>
        /// If the field holds a combined delegate, every attached handler runs in order; if it is
        /// null, the notification is dropped without any signal.
        /// </summary>
        public void OnConnectionLoss(string pIPAddress, uint nPort)
        {
            if (this.m_OnConnectionLossDelegate != null)
            {
                this.m_OnConnectionLossDelegate(pIPAddress, nPort);
                return;
            }
        }

        /// <summary>
        /// The signed and unsigned arguments pass through without range checks or conversion.
        /// </summary>
        public void ArchiveStatusEvent(uint nCmdID, int nResult, uint nAlarmFlags, int nState, uint dwIndex, uint dwPercent, uint dwSentBytes, int nDuration)
        {
            if (this.m_ArchiveStatusEventDelegate != null)
            {
                this.m_ArchiveStatusEventDelegate(nCmdID, nResult, nAlarmFlags, nState, dwIndex, dwPercent, dwSentBytes, nDuration);
                return;
            }
        }

        public void EventSearchData(uint nDataIndex, uint nDataCount, uint nStartTime, uint nGrabInterval, uint nLimitCnt, uint nCurPos, uint nTotalCnt, uint nPageIndex, uint nPageTotalCnt, uint nSearchResult)
        {
            if (this.m_EventSearchDataDelegate != null)
            {
                this.m_EventSearchDataDelegate(nDataIndex, nDataCount, nStartTime, nGrabInterval, nLimitCnt, nCurPos, nTotalCnt, nPageIndex, nPageTotalCnt, nSearchResult);
                return;
            }
        }

        public void UploadStatus(uint dwPercent, uint dwSpeed)
        {
            if (this.m_UploadStatusDelegate != null)
            {
                this.m_UploadStatusDelegate(dwPercent, dwSpeed);
                return;
            }
        }

        /// <summary>
        /// pBuffer and pTempBuff arrive as plain long values and are handed on as they are; this
        /// class never reads or frees anything through them.
        /// </summary>
        public void CaptureFrame(string bstrFormat, int nWidth, int nHeight, int nFps, uint dwBitRate, uint iFrameIndex, uint iFrameTotal, uint dwBufferSize, long pBuffer, int nIsKeyFrame, long pTempBuff, uint dwTempBufSize)
        {
            if (this.m_CaptureFrameDelegate != null)
            {
                this.m_CaptureFrameDelegate(bstrFormat, nWidth, nHeight, nFps, dwBitRate, iFrameIndex, iFrameTotal, dwBufferSize, pBuffer, nIsKeyFrame, pTempBuff, dwTempBufSize);
                return;
            }
        }

        public void GetGPSInfo(uint nDeposit, uint nDirection, uint nLatitude, uint nLongitude, uint nLatitudeMinSec, uint nLatitudeMinMin, uint nLatitudeMinHour, uint nLongitudeMinSec, uint nLongitudeMinMin, uint nLongitudeMinHour, uint nSpeed, uint nAltitude, uint nPulseCnt)
        {
            if (this.m_GetGPSInfoDelegate != null)
            {
                this.m_GetGPSInfoDelegate(nDeposit, nDirection, nLatitude, nLongitude, nLatitudeMinSec, nLatitudeMinMin, nLatitudeMinHour, nLongitudeMinSec, nLongitudeMinMin, nLongitudeMinHour, nSpeed, nAltitude, nPulseCnt);
                return;
            }
        }

        public void GetFrameTime(string bstrFormat, uint nFrame)
        {
            if (this.m_GetFrameTimeDelegate != null)
            {
                this.m_GetFrameTimeDelegate(bstrFormat, nFrame);
                return;
            }
        }

        /// <summary>
        /// These are public fields rather than events, so any code holding the helper can replace
        /// or clear a handler directly.
        /// </summary>
        public LightWeightOcxLib._DLightWeightOcxEvents_OnConnectionLossEventHandler m_OnConnectionLossDelegate;
        public LightWeightOcxLib._DLightWeightOcxEvents_ArchiveStatusEventEventHandler m_ArchiveStatusEventDelegate;
        public LightWeightOcxLib._DLightWeightOcxEvents_EventSearchDataEventHandler m_EventSearchDataDelegate;
        public LightWeightOcxLib._DLightWeightOcxEvents_UploadStatusEventHandler m_UploadStatusDelegate;
        public LightWeightOcxLib._DLightWeightOcxEvents_CaptureFrameEventHandler m_CaptureFrameDelegate;
        public LightWeightOcxLib._DLightWeightOcxEvents_GetGPSInfoEventHandler m_GetGPSInfoDelegate;
        public LightWeightOcxLib._DLightWeightOcxEvents_GetFrameTimeEventHandler m_GetFrameTimeDelegate;
        /// <summary>
        /// Set to zero in the constructor; this class does not read or change it afterward.
        /// </summary>
        public int m_dwCookie;
    }


}
