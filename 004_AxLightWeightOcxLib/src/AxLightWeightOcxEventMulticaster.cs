/*
 * Receives event callbacks from the LightWeightOcx COM control through the _DLightWeightOcxEvents
 * interface and hands each one to the AxLightWeightOcx wrapper that owns this object. Every
 * callback copies its arguments, unchanged and in order, into the matching event-arguments object
 * and calls the parent's Raise method for that event. The parent is passed as the sender, so
 * handlers attached to the wrapper see the wrapper rather than this forwarding object.
 */
using LightWeightOcxLib;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxLightWeightOcxLib {
    /// <summary>
    /// With ClassInterfaceType.None, COM sees only the implemented event interface and no generated
    /// class interface, so callbacks arrive through _DLightWeightOcxEvents.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxLightWeightOcxEventMulticaster : _DLightWeightOcxEvents {
        /// <summary>
        /// Target of every forwarded event, and also the sender handed to handlers. It is set once
        /// in the constructor and never reassigned here.
        /// </summary>
        private AxLightWeightOcx parent;

        /// <summary>
        /// A null parent is not rejected here; it fails only when the first callback dereferences
        /// it.
        /// </summary>
        public AxLightWeightOcxEventMulticaster(AxLightWeightOcx parent) {
            this.parent = parent;
        }

        public virtual void OnConnectionLoss(string sessionID, uint stateCode) {
            _DLightWeightOcxEvents_OnConnectionLossEvent e = new _DLightWeightOcxEvents_OnConnectionLossEvent(sessionID, stateCode);
            parent.RaiseOnOnConnectionLoss(parent, e);
        }

        public virtual void ArchiveStatusEvent(uint handle, int receivedBuf, uint receivedBufSize, int fileHeaderBuf, uint fileHeaderSize, uint totalFileReceived, uint totalFileSize, int isSplitFile) {
            _DLightWeightOcxEvents_ArchiveStatusEventEvent e = new _DLightWeightOcxEvents_ArchiveStatusEventEvent(handle, receivedBuf, receivedBufSize, fileHeaderBuf, fileHeaderSize, totalFileReceived, totalFileSize, isSplitFile);
            parent.RaiseOnArchiveStatusEvent(parent, e);
        }

        /// <summary>
        /// The @ prefix lets the parameter use the C# keyword lock as its name.
        /// </summary>
        public virtual void EventSearchData(uint handle, uint iD, uint startTime, uint endTime, uint channel, uint eventType, uint block, uint @lock, uint flag, uint totalDataCount) {
            _DLightWeightOcxEvents_EventSearchDataEvent e = new _DLightWeightOcxEvents_EventSearchDataEvent(handle, iD, startTime, endTime, channel, eventType, block, @lock, flag, totalDataCount);
            parent.RaiseOnEventSearchData(parent, e);
        }

        public virtual void UploadStatus(uint uploadProgress, uint eventType) {
            _DLightWeightOcxEvents_UploadStatusEvent e = new _DLightWeightOcxEvents_UploadStatusEvent(uploadProgress, eventType);
            parent.RaiseOnUploadStatus(parent, e);
        }

        public virtual void CaptureFrame(string sessionID, int channel, int streamType, int frameBuffer, uint frameSize, uint width, uint height, uint keyFrame, long timeStamp, int codecType, long frameTime, uint frameTimeMini) {
            _DLightWeightOcxEvents_CaptureFrameEvent e = new _DLightWeightOcxEvents_CaptureFrameEvent(sessionID, channel, streamType, frameBuffer, frameSize, width, height, keyFrame, timeStamp, codecType, frameTime, frameTimeMini);
            parent.RaiseOnCaptureFrame(parent, e);
        }

        public virtual void GetGPSInfo(uint uTC_Date, uint uTC_Time, uint latitude, uint longitude, uint speed, uint course, uint magnetic, uint magnetic_EW, uint valid, uint lat_SN, uint lon_EW, uint mode, uint fake) {
            _DLightWeightOcxEvents_GetGPSInfoEvent e = new _DLightWeightOcxEvents_GetGPSInfoEvent(uTC_Date, uTC_Time, latitude, longitude, speed, course, magnetic, magnetic_EW, valid, lat_SN, lon_EW, mode, fake);
            parent.RaiseOnGetGPSInfo(parent, e);
        }

        public virtual void GetFrameTime(string iP, uint frameTime) {
            _DLightWeightOcxEvents_GetFrameTimeEvent e = new _DLightWeightOcxEvents_GetFrameTimeEvent(iP, frameTime);
            parent.RaiseOnGetFrameTime(parent, e);
        }
    }
}
