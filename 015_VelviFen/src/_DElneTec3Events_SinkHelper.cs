/*
 * Receives the events of the _DElneTec3Events interface and hands each one to a matching delegate
 * field, so managed code can react to them. Each interface method reads its own delegate field
 * into a local, checks it for null and, if it is set, calls it with the arguments it received,
 * unchanged. The delegate fields are public and start out null, so code outside the class picks
 * which events are handled by assigning them. An event whose field is still null is dropped with
 * no effect. The cookie field is kept with the delegates, but no method here reads it.
 */
using System.Runtime.InteropServices;

namespace VelviFen
{
	/// <summary>
	/// _DElneTec3Events_SinkHelper
	/// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class _DElneTec3Events_SinkHelper : _DElneTec3Events
    {
        #region Member variables... Connection Point

        /// <summary>
        /// Public and set to 0 by the constructor. No other member of this class reads or changes
        /// it, so any other value must be assigned from outside.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// There is one field per event of _DElneTec3Events, and each has that event's handler
        /// delegate type. These are plain public fields, not events, so assigning with = replaces
        /// any handler already stored. Using += combines handlers, and then all of them run in the
        /// order they were added when the event fires.
        /// </summary>
        public _DElneTec3Events_OnHttpRequestResponseEventHandler m_OnHttpRequestResponseDelegate;
        public _DElneTec3Events_OnMultiRtspStrmLossEventHandler m_OnMultiRtspStrmLossDelegate;
        public _DElneTec3Events_OnPlaybackEndEventHandler m_OnPlaybackEndDelegate;
        public _DElneTec3Events_OnVideoInfoEventHandler m_OnVideoInfoDelegate;
        public _DElneTec3Events_OnConnectionLossEventHandler m_OnConnectionLossDelegate;
        public _DElneTec3Events_OnRebootEventHandler m_OnRebootDelegate;
        public _DElneTec3Events_OnIPChangeEventHandler m_OnIPChangeDelegate;
        public _DElneTec3Events_OnUpgradeEventHandler m_OnUpgradeDelegate;
        public _DElneTec3Events_OnAlarmMotionEventHandler m_OnAlarmMotionDelegate;
        public _DElneTec3Events_MouseDownEventHandler m_MouseDownDelegate;
        public _DElneTec3Events_OnSettingChangeEventHandler m_OnSettingChangeDelegate;
        public _DElneTec3Events_OnUserSettingChangeEventHandler m_OnUserSettingChangeDelegate;
        public _DElneTec3Events_OnFileOpenFailEventHandler m_OnFileOpenFailDelegate;
        public _DElneTec3Events_OnFileWriteFailEventHandler m_OnFileWriteFailDelegate;
        public _DElneTec3Events_OnDiskNotEnoughEventHandler m_OnDiskNotEnoughDelegate;
        public _DElneTec3Events_OnNotifySDEventHandler m_OnNotifySDDelegate;
        public _DElneTec3Events_OnManualRecordAutoStopEventHandler m_OnManualRecordAutoStopDelegate;
        public _DElneTec3Events_OnAudioInAutoStopEventHandler m_OnAudioInAutoStopDelegate;
        public _DElneTec3Events_OnWmLBtnUpEventHandler m_OnWmLBtnUpDelegate;
        public _DElneTec3Events_OnEKB200MsgEventHandler m_OnEKB200MsgDelegate;
        public _DElneTec3Events_OnUpnpDeviceListEventHandler m_OnUpnpDeviceListDelegate;
        public _DElneTec3Events_OnNevioAskOverWriteEventHandler m_OnNevioAskOverWriteDelegate;
        public _DElneTec3Events_OnProbeDeviceResponseEventHandler m_OnProbeDeviceResponseDelegate;
        public _DElneTec3Events_OnAutoTrackEventHandler m_OnAutoTrackDelegate;
        public _DElneTec3Events_OnVideoLossEventHandler m_OnVideoLossDelegate;
        public _DElneTec3Events_OnAskCloseStreamEventHandler m_OnAskCloseStreamDelegate;
        public _DElneTec3Events_OnPingResultEventHandler m_OnPingResultDelegate;
        public _DElneTec3Events_DblClickEventHandler m_DblClickDelegate;
        public _DElneTec3Events_OnRtspStreamLossEventHandler m_OnRtspStreamLossDelegate;
        public _DElneTec3Events_OnGetJpgfile4MotionRetEventHandler m_OnGetJpgfile4MotionRetDelegate;
        public _DElneTec3Events_OnRecStatusEventHandler m_OnRecStatusDelegate;
        public _DElneTec3Events_OnWheelZoomEventHandler m_OnWheelZoomDelegate;
        public _DElneTec3Events_OnDebugInfoEventHandler m_OnDebugInfoDelegate;
        public _DElneTec3Events_OnPlaybackStatusEventHandler m_OnPlaybackStatusDelegate;
        public _DElneTec3Events_OnFanFailEventHandler m_OnFanFailDelegate;
        #endregion

        /// <summary>
        /// Internal, so only code in this assembly can create a sink. A new sink forwards nothing
        /// until its delegate fields are assigned, because each one starts null and each interface
        /// method checks for null before calling.
        /// </summary>
        internal _DElneTec3Events_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnHttpRequestResponseDelegate = null;
            m_OnMultiRtspStrmLossDelegate = null;
            m_OnPlaybackEndDelegate = null;
            m_OnVideoInfoDelegate = null;
            m_OnConnectionLossDelegate = null;
            m_OnRebootDelegate = null;
            m_OnIPChangeDelegate = null;
            m_OnUpgradeDelegate = null;
            m_OnAlarmMotionDelegate = null;
            m_MouseDownDelegate = null;
            m_OnSettingChangeDelegate = null;
            m_OnUserSettingChangeDelegate = null;
            m_OnFileOpenFailDelegate = null;
            m_OnFileWriteFailDelegate = null;
            m_OnDiskNotEnoughDelegate = null;
            m_OnNotifySDDelegate = null;
            m_OnManualRecordAutoStopDelegate = null;
            m_OnAudioInAutoStopDelegate = null;
            m_OnWmLBtnUpDelegate = null;
            m_OnEKB200MsgDelegate = null;
            m_OnUpnpDeviceListDelegate = null;
            m_OnNevioAskOverWriteDelegate = null;
            m_OnProbeDeviceResponseDelegate = null;
            m_OnAutoTrackDelegate = null;
            m_OnVideoLossDelegate = null;
            m_OnAskCloseStreamDelegate = null;
            m_OnPingResultDelegate = null;
            m_DblClickDelegate = null;
            m_OnRtspStreamLossDelegate = null;
            m_OnGetJpgfile4MotionRetDelegate = null;
            m_OnRecStatusDelegate = null;
            m_OnWheelZoomDelegate = null;
            m_OnDebugInfoDelegate = null;
            m_OnPlaybackStatusDelegate = null;
            m_OnFanFailDelegate = null;
        }

        #region _DElneTec3Events Members

        /// <summary>
        /// The field is copied into a local before the null check. If another thread clears the
        /// field after the check, the local still holds a non-null delegate, so the call cannot
        /// throw NullReferenceException. Every method below uses the same pattern. An exception
        /// thrown by a handler is not caught here and propagates to whatever invoked this method.
        /// </summary>
        public void OnHttpRequestResponse(string cmd, string parameter, string keyString)
        {
            _DElneTec3Events_OnHttpRequestResponseEventHandler tmp = m_OnHttpRequestResponseDelegate;
            if (tmp != null)
            {
                tmp(cmd, parameter, keyString);
            }
        }

        /// <summary>
        /// Both short values pass straight through with no range check or conversion, so negative
        /// or out-of-range values reach the handler exactly as given.
        /// </summary>
        public void OnMultiRtspStrmLoss(short diffKBps, short lossPercent)
        {
            _DElneTec3Events_OnMultiRtspStrmLossEventHandler tmp = m_OnMultiRtspStrmLossDelegate;
            if (tmp != null)
            {
                tmp(diffKBps, lossPercent);
            }
        }

        /// <summary>
        /// A parameterless event forwards only the fact that it fired. With no handler assigned the
        /// call returns at once and the event is lost, because nothing is queued for later
        /// delivery.
        /// </summary>
        public void OnPlaybackEnd()
        {
            _DElneTec3Events_OnPlaybackEndEventHandler tmp = m_OnPlaybackEndDelegate;
            if (tmp != null)
            {
                tmp();
            }
        }

        /// <summary>
        /// Argument order is kept exactly as declared, with height before width, so a handler must
        /// match that order. For example, a call with fps 25, vbr 2048, height 480 and width 640
        /// reaches the handler as (25, 2048, 480, 640).
        /// </summary>
        public void OnVideoInfo(short fps, int vbr, short height, short width)
        {
            _DElneTec3Events_OnVideoInfoEventHandler tmp = m_OnVideoInfoDelegate;
            if (tmp != null)
            {
                tmp(fps, vbr, height, width);
            }
        }

        public void OnConnectionLoss()
        {
            _DElneTec3Events_OnConnectionLossEventHandler tmp = m_OnConnectionLossDelegate;
            if (tmp != null)
            {
                tmp();
            }
        }

        /// <summary>
        /// OnReboot and OnIPChange have the same (short, short, string) signature but use separate
        /// delegate fields. Assigning one does not subscribe to the other.
        /// </summary>
        public void OnReboot(short errCode, short np, string url)
        {
            _DElneTec3Events_OnRebootEventHandler tmp = m_OnRebootDelegate;
            if (tmp != null)
            {
                tmp(errCode, np, url);
            }
        }

        public void OnIPChange(short errCode, short np, string url)
        {
            _DElneTec3Events_OnIPChangeEventHandler tmp = m_OnIPChangeDelegate;
            if (tmp != null)
            {
                tmp(errCode, np, url);
            }
        }

        public void OnUpgrade(short errCode)
        {
            _DElneTec3Events_OnUpgradeEventHandler tmp = m_OnUpgradeDelegate;
            if (tmp != null)
            {
                tmp(errCode);
            }
        }

        /// <summary>
        /// Because the six parameters all share one type, the compiler cannot catch a handler that
        /// reads them in the wrong order. The sink passes them strictly by position and does not
        /// validate them.
        /// </summary>
        public void OnAlarmMotion(int alarm_num, int pre_alarm_period, int post_alarm_period, int fpsVal, int max_file_len, int max_file_len_MB)
        {
            _DElneTec3Events_OnAlarmMotionEventHandler tmp = m_OnAlarmMotionDelegate;
            if (tmp != null)
            {
                tmp(alarm_num, pre_alarm_period, post_alarm_period, fpsVal, max_file_len, max_file_len_MB);
            }
        }

        /// <summary>
        /// Coordinates arrive as y then x and are forwarded in that order. A handler that treats
        /// the third argument as x will swap the axes.
        /// </summary>
        public void MouseDown(short Button, short Shift, int y, int x)
        {
            _DElneTec3Events_MouseDownEventHandler tmp = m_MouseDownDelegate;
            if (tmp != null)
            {
                tmp(Button, Shift, y, x);
            }
        }

        /// <summary>
        /// OnSettingChange and OnUserSettingChange each take a single int and go to separate
        /// fields. The value is passed whole, and the sink does not split it into bits.
        /// </summary>
        public void OnSettingChange(int mask)
        {
            _DElneTec3Events_OnSettingChangeEventHandler tmp = m_OnSettingChangeDelegate;
            if (tmp != null)
            {
                tmp(mask);
            }
        }

        public void OnUserSettingChange(int mask)
        {
            _DElneTec3Events_OnUserSettingChangeEventHandler tmp = m_OnUserSettingChangeDelegate;
            if (tmp != null)
            {
                tmp(mask);
            }
        }

        /// <summary>
        /// Each of the three file-related events forwards one string. A null string is passed on as
        /// null, because the sink checks only the delegate, never the arguments.
        /// </summary>
        public void OnFileOpenFail(string szFileName)
        {
            _DElneTec3Events_OnFileOpenFailEventHandler tmp = m_OnFileOpenFailDelegate;
            if (tmp != null)
            {
                tmp(szFileName);
            }
        }

        public void OnFileWriteFail(string szFileName)
        {
            _DElneTec3Events_OnFileWriteFailEventHandler tmp = m_OnFileWriteFailDelegate;
            if (tmp != null)
            {
                tmp(szFileName);
            }
        }

        public void OnDiskNotEnough(string szFileName)
        {
            _DElneTec3Events_OnDiskNotEnoughEventHandler tmp = m_OnDiskNotEnoughDelegate;
            if (tmp != null)
            {
                tmp(szFileName);
            }
        }

        public void OnNotifySD(short notifyType)
        {
            _DElneTec3Events_OnNotifySDEventHandler tmp = m_OnNotifySDDelegate;
            if (tmp != null)
            {
                tmp(notifyType);
            }
        }

        public void OnManualRecordAutoStop()
        {
            _DElneTec3Events_OnManualRecordAutoStopEventHandler tmp = m_OnManualRecordAutoStopDelegate;
            if (tmp != null)
            {
                tmp();
            }
        }

        public void OnAudioInAutoStop()
        {
            _DElneTec3Events_OnAudioInAutoStopEventHandler tmp = m_OnAudioInAutoStopDelegate;
            if (tmp != null)
            {
                tmp();
            }
        }

        public void OnWmLBtnUp(int Width, int Height, int Bottom)
        {
            _DElneTec3Events_OnWmLBtnUpEventHandler tmp = m_OnWmLBtnUpDelegate;
            if (tmp != null)
            {
                tmp(Width, Height, Bottom);
            }
        }

        public void OnEKB200Msg(short camera, short domeKey, short status, short extraCode)
        {
            _DElneTec3Events_OnEKB200MsgEventHandler tmp = m_OnEKB200MsgDelegate;
            if (tmp != null)
            {
                tmp(camera, domeKey, status, extraCode);
            }
        }

        /// <summary>
        /// All three values, including the port, arrive as strings and are forwarded without
        /// parsing. Any conversion to numbers or addresses is left to the handler.
        /// </summary>
        public void OnUpnpDeviceList(string IpAddr, string DevName, string HttpPort)
        {
            _DElneTec3Events_OnUpnpDeviceListEventHandler tmp = m_OnUpnpDeviceListDelegate;
            if (tmp != null)
            {
                tmp(IpAddr, DevName, HttpPort);
            }
        }

        public void OnNevioAskOverWrite()
        {
            _DElneTec3Events_OnNevioAskOverWriteEventHandler tmp = m_OnNevioAskOverWriteDelegate;
            if (tmp != null)
            {
                tmp();
            }
        }

        /// <summary>
        /// The count is forwarded on each call along with the three strings. The sink keeps no
        /// state between calls, so a handler that wants the full set of responses must collect them
        /// itself.
        /// </summary>
        public void OnProbeDeviceResponse(int ProbeDeviceCount, string DeviceIpAddr, string http_port, string NewIPAddr)
        {
            _DElneTec3Events_OnProbeDeviceResponseEventHandler tmp = m_OnProbeDeviceResponseDelegate;
            if (tmp != null)
            {
                tmp(ProbeDeviceCount, DeviceIpAddr, http_port, NewIPAddr);
            }
        }

        public void OnAutoTrack(int pan, int tilt)
        {
            _DElneTec3Events_OnAutoTrackEventHandler tmp = m_OnAutoTrackDelegate;
            if (tmp != null)
            {
                tmp(pan, tilt);
            }
        }

        public void OnVideoLoss(int loss)
        {
            _DElneTec3Events_OnVideoLossEventHandler tmp = m_OnVideoLossDelegate;
            if (tmp != null)
            {
                tmp(loss);
            }
        }

        /// <summary>
        /// The short value reaches the handler unchanged, and the sink takes no action of its own
        /// beyond calling that handler.
        /// </summary>
        public void OnAskCloseStream(short closetype)
        {
            _DElneTec3Events_OnAskCloseStreamEventHandler tmp = m_OnAskCloseStreamDelegate;
            if (tmp != null)
            {
                tmp(closetype);
            }
        }

        public void OnPingResult(short stat)
        {
            _DElneTec3Events_OnPingResultEventHandler tmp = m_OnPingResultDelegate;
            if (tmp != null)
            {
                tmp(stat);
            }
        }

        /// <summary>
        /// DblClick follows the same null-checked forwarding as MouseDown and the other events. The
        /// sink does no hit-testing or click timing of its own.
        /// </summary>
        public void DblClick()
        {
            _DElneTec3Events_DblClickEventHandler tmp = m_DblClickDelegate;
            if (tmp != null)
            {
                tmp();
            }
        }

        public void OnRtspStreamLoss()
        {
            _DElneTec3Events_OnRtspStreamLossEventHandler tmp = m_OnRtspStreamLossDelegate;
            if (tmp != null)
            {
                tmp();
            }
        }

        public void OnGetJpgfile4MotionRet(string fname)
        {
            _DElneTec3Events_OnGetJpgfile4MotionRetEventHandler tmp = m_OnGetJpgfile4MotionRetDelegate;
            if (tmp != null)
            {
                tmp(fname);
            }
        }

        /// <summary>
        /// DateSecs is handed over as a raw int. The sink does not convert it to a date, so any
        /// interpretation happens in the handler.
        /// </summary>
        public void OnRecStatus(short stat, int DateSecs)
        {
            _DElneTec3Events_OnRecStatusEventHandler tmp = m_OnRecStatusDelegate;
            if (tmp != null)
            {
                tmp(stat, DateSecs);
            }
        }

        /// <summary>
        /// zoomin arrives as a short, not a bool, and is forwarded as it is. The handler therefore
        /// sees the exact numeric value rather than a normalized true or false.
        /// </summary>
        public void OnWheelZoom(short zoomin)
        {
            _DElneTec3Events_OnWheelZoomEventHandler tmp = m_OnWheelZoomDelegate;
            if (tmp != null)
            {
                tmp(zoomin);
            }
        }

        /// <summary>
        /// The int argument is forwarded as a plain number; the sink does not dereference it or use
        /// it in any other way.
        /// </summary>
        public void OnDebugInfo(int addr)
        {
            _DElneTec3Events_OnDebugInfoEventHandler tmp = m_OnDebugInfoDelegate;
            if (tmp != null)
            {
                tmp(addr);
            }
        }

        public void OnPlaybackStatus(int playbackStatus)
        {
            _DElneTec3Events_OnPlaybackStatusEventHandler tmp = m_OnPlaybackStatusDelegate;
            if (tmp != null)
            {
                tmp(playbackStatus);
            }
        }

        /// <summary>
        /// Like every method in this class, this returns nothing and reports no outcome to its
        /// caller, whether or not a handler ran.
        /// </summary>
        public void OnFanFail(short fanfail)
        {
            _DElneTec3Events_OnFanFailEventHandler tmp = m_OnFanFailDelegate;
            if (tmp != null)
            {
                tmp(fanfail);
            }
        }

        #endregion
    }
}
