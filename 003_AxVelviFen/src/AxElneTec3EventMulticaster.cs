/*
 * Forwards each callback of the VelviFen._DElneTec3Events interface to a matching RaiseOn...
 * method on an AxElneTec3 instance. Each callback puts its arguments into a dedicated
 * _DElneTec3Events_...Event object, unchanged and in the same order. Callbacks with no parameters
 * use a plain EventArgs instead. The AxElneTec3 is passed as the sender. The only state is the
 * single parent reference from the constructor, which every callback uses with no null check.
 */
namespace AxVelviFen
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ClassInterfaceType.None stops COM interop from generating a class interface, so COM callers
    /// reach this object only through the interface it implements.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxElneTec3EventMulticaster : VelviFen._DElneTec3Events
    {
        /// <summary>
        /// This is the target of every forwarded callback and also the sender given to subscribers;
        /// it is set once in the constructor and never reassigned.
        /// </summary>
        private AxElneTec3 parent;

        /// <summary>
        /// The reference is stored without a check; a null parent makes every later callback throw
        /// NullReferenceException at its RaiseOn call.
        /// </summary>
        public AxElneTec3EventMulticaster(AxElneTec3 parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// The callbacks are virtual, so a subclass can override one to filter or change it before
        /// forwarding, or replace the forwarding entirely.
        /// </summary>
        public virtual void OnHttpRequestResponse(string szID, string szIp, string szResponse)
        {
            _DElneTec3Events_OnHttpRequestResponseEvent e = new _DElneTec3Events_OnHttpRequestResponseEvent(szID, szIp, szResponse);
            // The sender is parent rather than this, so handlers see the wrapper control as the
            // event source, not this forwarding object.
            parent.RaiseOnOnHttpRequestResponse(parent, e);
        }

        public virtual void OnMultiRtspStrmLoss(short sScreenCh, short sStreamCh)
        {
            _DElneTec3Events_OnMultiRtspStrmLossEvent e = new _DElneTec3Events_OnMultiRtspStrmLossEvent(sScreenCh, sStreamCh);
            parent.RaiseOnOnMultiRtspStrmLoss(parent, e);
        }

        public virtual void OnPlaybackEnd()
        {
            // A new EventArgs is created on each call instead of sharing EventArgs.Empty, so every
            // raise gets its own object.
            EventArgs e = new EventArgs();
            parent.RaiseOnOnPlaybackEnd(parent, e);
        }

        public virtual void OnVideoInfo(short sCh, int lSec, short sFpsReal, short sFps)
        {
            // For example, OnVideoInfo(2, 30, 25, 30) builds an event object with sCh 2, lSec 30,
            // sFpsReal 25 and sFps 30. Swapping any two of the three short arguments here would
            // still compile and would silently mix up the values.
            _DElneTec3Events_OnVideoInfoEvent e = new _DElneTec3Events_OnVideoInfoEvent(sCh, lSec, sFpsReal, sFps);
            parent.RaiseOnOnVideoInfo(parent, e);
        }

        public virtual void OnConnectionLoss()
        {
            EventArgs e = new EventArgs();
            parent.RaiseOnOnConnectionLoss(parent, e);
        }

        public virtual void OnReboot(short sCoutDown, short sType, string strIP)
        {
            // OnReboot takes the countdown before the type, while OnIPChange below takes the type
            // first. Both values are short, so passing them in the wrong order would compile
            // without complaint.
            _DElneTec3Events_OnRebootEvent e = new _DElneTec3Events_OnRebootEvent(sCoutDown, sType, strIP);
            parent.RaiseOnOnReboot(parent, e);
        }

        public virtual void OnIPChange(short sType, short sCountDown, string strIP)
        {
            // The arguments are passed in this method's own order: type, then countdown, then IP.
            _DElneTec3Events_OnIPChangeEvent e = new _DElneTec3Events_OnIPChangeEvent(sType, sCountDown, strIP);
            parent.RaiseOnOnIPChange(parent, e);
        }

        public virtual void OnUpgrade(short sPercentage)
        {
            _DElneTec3Events_OnUpgradeEvent e = new _DElneTec3Events_OnUpgradeEvent(sPercentage);
            parent.RaiseOnOnUpgrade(parent, e);
        }

        public virtual void OnAlarmMotion(int nAlarmIn, int nMotion1, int nMotion2, int nMotion3, int nMotion4, int nMotion5)
        {
            // nAlarmIn comes first, followed by the five motion values in numbered order; all six
            // ints pass through unchanged.
            _DElneTec3Events_OnAlarmMotionEvent e = new _DElneTec3Events_OnAlarmMotionEvent(nAlarmIn, nMotion1, nMotion2, nMotion3, nMotion4, nMotion5);
            parent.RaiseOnOnAlarmMotion(parent, e);
        }

        public virtual void MouseDown(short button, short shift, int x, int y)
        {
            _DElneTec3Events_MouseDownEvent e = new _DElneTec3Events_MouseDownEvent(button, shift, x, y);
            // The mouse callback calls a parent method named without the repeated On prefix that
            // the interface-specific callbacks use.
            parent.RaiseOnMouseDownEvent(parent, e);
        }

        public virtual void OnSettingChange(int nFlag)
        {
            _DElneTec3Events_OnSettingChangeEvent e = new _DElneTec3Events_OnSettingChangeEvent(nFlag);
            parent.RaiseOnOnSettingChange(parent, e);
        }

        public virtual void OnUserSettingChange(int nFlag)
        {
            _DElneTec3Events_OnUserSettingChangeEvent e = new _DElneTec3Events_OnUserSettingChangeEvent(nFlag);
            parent.RaiseOnOnUserSettingChange(parent, e);
        }

        public virtual void OnFileOpenFail(string strFileName)
        {
            _DElneTec3Events_OnFileOpenFailEvent e = new _DElneTec3Events_OnFileOpenFailEvent(strFileName);
            parent.RaiseOnOnFileOpenFail(parent, e);
        }

        public virtual void OnFileWriteFail(string strFileName)
        {
            _DElneTec3Events_OnFileWriteFailEvent e = new _DElneTec3Events_OnFileWriteFailEvent(strFileName);
            parent.RaiseOnOnFileWriteFail(parent, e);
        }

        public virtual void OnDiskNotEnough(string strFileName)
        {
            _DElneTec3Events_OnDiskNotEnoughEvent e = new _DElneTec3Events_OnDiskNotEnoughEvent(strFileName);
            parent.RaiseOnOnDiskNotEnough(parent, e);
        }

        public virtual void OnNotifySD(short sPercentage)
        {
            _DElneTec3Events_OnNotifySDEvent e = new _DElneTec3Events_OnNotifySDEvent(sPercentage);
            // The percentage is forwarded as a short, with no range check here.
            parent.RaiseOnOnNotifySD(parent, e);
        }

        public virtual void OnManualRecordAutoStop()
        {
            EventArgs e = new EventArgs();
            parent.RaiseOnOnManualRecordAutoStop(parent, e);
        }

        public virtual void OnAudioInAutoStop()
        {
            EventArgs e = new EventArgs();
            parent.RaiseOnOnAudioInAutoStop(parent, e);
        }

        public virtual void OnWmLBtnUp(int nFlag, int x, int y)
        {
            _DElneTec3Events_OnWmLBtnUpEvent e = new _DElneTec3Events_OnWmLBtnUpEvent(nFlag, x, y);
            // nFlag, x and y are forwarded exactly as received; no coordinate conversion or flag
            // decoding happens here.
            parent.RaiseOnOnWmLBtnUp(parent, e);
        }

        public virtual void OnEKB200Msg(short sMode, short sAction, short sValue1, short sValue2)
        {
            _DElneTec3Events_OnEKB200MsgEvent e = new _DElneTec3Events_OnEKB200MsgEvent(sMode, sAction, sValue1, sValue2);
            parent.RaiseOnOnEKB200Msg(parent, e);
        }

        public virtual void OnUpnpDeviceList(string strMachine, string strModel, string strIP)
        {
            _DElneTec3Events_OnUpnpDeviceListEvent e = new _DElneTec3Events_OnUpnpDeviceListEvent(strMachine, strModel, strIP);
            parent.RaiseOnOnUpnpDeviceList(parent, e);
        }

        public virtual void OnNevioAskOverWrite()
        {
            EventArgs e = new EventArgs();
            parent.RaiseOnOnNevioAskOverWrite(parent, e);
        }

        public virtual void OnProbeDeviceResponse(int nResult, string szID, string szIp, string szResponse)
        {
            // nResult comes before the three strings, unlike OnHttpRequestResponse, which carries
            // only szID, szIp and szResponse.
            _DElneTec3Events_OnProbeDeviceResponseEvent e = new _DElneTec3Events_OnProbeDeviceResponseEvent(nResult, szID, szIp, szResponse);
            parent.RaiseOnOnProbeDeviceResponse(parent, e);
        }

        public virtual void OnAutoTrack(int nTrackingRunStatus, int nTrackingObjStatus)
        {
            _DElneTec3Events_OnAutoTrackEvent e = new _DElneTec3Events_OnAutoTrackEvent(nTrackingRunStatus, nTrackingObjStatus);
            parent.RaiseOnOnAutoTrack(parent, e);
        }

        public virtual void OnVideoLoss(int nFlag)
        {
            _DElneTec3Events_OnVideoLossEvent e = new _DElneTec3Events_OnVideoLossEvent(nFlag);
            parent.RaiseOnOnVideoLoss(parent, e);
        }

        public virtual void OnAskCloseStream(short sStreamid)
        {
            _DElneTec3Events_OnAskCloseStreamEvent e = new _DElneTec3Events_OnAskCloseStreamEvent(sStreamid);
            parent.RaiseOnOnAskCloseStream(parent, e);
        }

        public virtual void OnPingResult(short sResult)
        {
            _DElneTec3Events_OnPingResultEvent e = new _DElneTec3Events_OnPingResultEvent(sResult);
            parent.RaiseOnOnPingResult(parent, e);
        }

        public virtual void DblClick()
        {
            EventArgs e = new EventArgs();
            // Like MouseDown, DblClick uses a parent method without the repeated On prefix, and it
            // carries no data beyond the sender.
            parent.RaiseOnDblClick(parent, e);
        }

        public virtual void OnRtspStreamLoss()
        {
            EventArgs e = new EventArgs();
            parent.RaiseOnOnRtspStreamLoss(parent, e);
        }

        public virtual void OnGetJpgfile4MotionRet(string strFileName)
        {
            _DElneTec3Events_OnGetJpgfile4MotionRetEvent e = new _DElneTec3Events_OnGetJpgfile4MotionRetEvent(strFileName);
            parent.RaiseOnOnGetJpgfile4MotionRet(parent, e);
        }

        public virtual void OnRecStatus(short sRecPC, int nRecSD)
        {
            // The two recording values have different types: sRecPC is a short and nRecSD is an
            // int. Each keeps its own type in the event object.
            _DElneTec3Events_OnRecStatusEvent e = new _DElneTec3Events_OnRecStatusEvent(sRecPC, nRecSD);
            parent.RaiseOnOnRecStatus(parent, e);
        }

        public virtual void OnWheelZoom(short nResult)
        {
            _DElneTec3Events_OnWheelZoomEvent e = new _DElneTec3Events_OnWheelZoomEvent(nResult);
            // The short parameter named nResult is passed straight through to the event object's
            // constructor.
            parent.RaiseOnOnWheelZoom(parent, e);
        }

        public virtual void OnDebugInfo(int nDebugInfo)
        {
            _DElneTec3Events_OnDebugInfoEvent e = new _DElneTec3Events_OnDebugInfoEvent(nDebugInfo);
            parent.RaiseOnOnDebugInfo(parent, e);
        }

        public virtual void OnPlaybackStatus(int nPlaybackStatus)
        {
            _DElneTec3Events_OnPlaybackStatusEvent e = new _DElneTec3Events_OnPlaybackStatusEvent(nPlaybackStatus);
            // The playback status int is passed through without interpretation; any meaning is
            // left to the subscribers.
            parent.RaiseOnOnPlaybackStatus(parent, e);
        }

        public virtual void OnFanFail(short nFanfail)
        {
            _DElneTec3Events_OnFanFailEvent e = new _DElneTec3Events_OnFanFailEvent(nFanfail);
            // Nothing in these callbacks catches exceptions, so any exception that
            // RaiseOnOnFanFail lets through reaches whoever invoked this callback.
            parent.RaiseOnOnFanFail(parent, e);
        }
    }
}
