/*
 * Receives callbacks through the _DElneTec2Events interface and passes each one to a .NET delegate
 * held in a public field named after that callback. Code in this assembly creates the sink with
 * the internal constructor, which leaves every delegate field null and the cookie at zero, and
 * then assigns the fields it wants served. When a callback arrives, the matching method checks its
 * own field and invokes it with the arguments unchanged. A callback whose field is still null
 * returns without effect. The public fields are the only state, shared between the code that sets
 * them and every incoming call.
 */
namespace DaltaVik
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// FHidden marks the type as hidden in type-library views. ClassInterfaceType.None stops COM
    /// interop from generating a class interface, so COM clients reach the object only through the
    /// interface it implements. Being sealed, no subclass can change how calls are forwarded.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _DElneTec2Events_SinkHelper : _DElneTec2Events
    {
        /// <summary>
        /// Public integer that the constructor sets to zero. No method in this class reads or
        /// writes it afterwards, so its meaning comes entirely from the code outside that sets it.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// One field per callback, each named after the method that invokes it. A field may hold a
        /// combined (multicast) delegate, in which case one callback runs every handler in the
        /// order they were combined. Setting a field back to null stops forwarding for that
        /// callback only.
        /// </summary>
        public _DElneTec2Events_OnGetJpgfile4MotionRetEventHandler m_OnGetJpgfile4MotionRetDelegate;
        public _DElneTec2Events_OnVideoInfoEventHandler m_OnVideoInfoDelegate;
        public _DElneTec2Events_OnConnectionLossEventHandler m_OnConnectionLossDelegate;
        public _DElneTec2Events_OnRebootEventHandler m_OnRebootDelegate;
        public _DElneTec2Events_OnIPChangeEventHandler m_OnIPChangeDelegate;
        public _DElneTec2Events_OnUpgradeEventHandler m_OnUpgradeDelegate;
        public _DElneTec2Events_OnAlarmMotionEventHandler m_OnAlarmMotionDelegate;
        public _DElneTec2Events_MouseDownEventHandler m_MouseDownDelegate;
        public _DElneTec2Events_OnSettingChangeEventHandler m_OnSettingChangeDelegate;
        public _DElneTec2Events_OnUserSettingChangeEventHandler m_OnUserSettingChangeDelegate;
        public _DElneTec2Events_OnFileOpenFailEventHandler m_OnFileOpenFailDelegate;
        public _DElneTec2Events_OnFileWriteFailEventHandler m_OnFileWriteFailDelegate;
        public _DElneTec2Events_OnDiskNotEnoughEventHandler m_OnDiskNotEnoughDelegate;
        public _DElneTec2Events_OnNotifySDEventHandler m_OnNotifySDDelegate;
        public _DElneTec2Events_OnManualRecordAutoStopEventHandler m_OnManualRecordAutoStopDelegate;
        public _DElneTec2Events_OnAudioInAutoStopEventHandler m_OnAudioInAutoStopDelegate;
        public _DElneTec2Events_OnPlaybackEndEventHandler m_OnPlaybackEndDelegate;
        public _DElneTec2Events_OnPlaybackBeginEventHandler m_OnPlaybackBeginDelegate;
        public _DElneTec2Events_OnHttpRequestResponseEventHandler m_OnHttpRequestResponseDelegate;
        public _DElneTec2Events_OnWmLBtnUpEventHandler m_OnWmLBtnUpDelegate;
        public _DElneTec2Events_OnEKB200MsgEventHandler m_OnEKB200MsgDelegate;
        public _DElneTec2Events_OnUpnpDeviceListEventHandler m_OnUpnpDeviceListDelegate;
        public _DElneTec2Events_OnFileUnsupportEventHandler m_OnFileUnsupportDelegate;
        public _DElneTec2Events_OnNevioAskOverWriteEventHandler m_OnNevioAskOverWriteDelegate;
        public _DElneTec2Events_OnProbeDeviceResponseEventHandler m_OnProbeDeviceResponseDelegate;
        public _DElneTec2Events_OnAutoTrackEventHandler m_OnAutoTrackDelegate;
        public _DElneTec2Events_OnVideoLossEventHandler m_OnVideoLossDelegate;
        public _DElneTec2Events_OnAskCloseStreamEventHandler m_OnAskCloseStreamDelegate;
        public _DElneTec2Events_OnPingResultEventHandler m_OnPingResultDelegate;
        public _DElneTec2Events_DblClickEventHandler m_DblClickDelegate;
        public _DElneTec2Events_OnRtspStreamLossEventHandler m_OnRtspStreamLossDelegate;
        public _DElneTec2Events_OnRecStatusEventHandler m_OnRecStatusDelegate;

        /// <summary>
        /// Every forwarding method follows the same pattern: test the field, then invoke it with
        /// the arguments exactly as received. Nothing is caught, so an exception from a handler
        /// leaves this method and reaches whoever made the callback.
        /// </summary>
        public void OnGetJpgfile4MotionRet(string bstrFileName)
        {
            if (this.m_OnGetJpgfile4MotionRetDelegate != null)
            {
                this.m_OnGetJpgfile4MotionRetDelegate(bstrFileName);
            }
        }

        /// <summary>
        /// nWidth and nFremeRate arrive as short while nHeight is int. They pass straight through,
        /// so the delegate type must accept these types in this order, or ones they convert to
        /// implicitly.
        /// </summary>
        public void OnVideoInfo(short nWidth, int nHeight, short bColorful, short nFremeRate)
        {
            if (this.m_OnVideoInfoDelegate != null)
            {
                this.m_OnVideoInfoDelegate(nWidth, nHeight, bColorful, nFremeRate);
            }
        }

        /// <summary>
        /// Parameterless callbacks such as this one only signal that the event happened; the
        /// handler receives no details.
        /// </summary>
        public void OnConnectionLoss()
        {
            if (this.m_OnConnectionLossDelegate != null)
            {
                this.m_OnConnectionLossDelegate();
            }
        }

        /// <summary>
        /// The short codes and the string go through untouched. A null LocalIP is not checked here
        /// and reaches the handler as null.
        /// </summary>
        public void OnReboot(short bErrCode, short bWaitSecs, string LocalIP)
        {
            if (this.m_OnRebootDelegate != null)
            {
                this.m_OnRebootDelegate(bErrCode, bWaitSecs, LocalIP);
            }
        }

        public void OnIPChange(short bResult, short bWaitSecs, string LocalIP)
        {
            if (this.m_OnIPChangeDelegate != null)
            {
                this.m_OnIPChangeDelegate(bResult, bWaitSecs, LocalIP);
            }
        }

        public void OnUpgrade(short byVerifyResult)
        {
            if (this.m_OnUpgradeDelegate != null)
            {
                this.m_OnUpgradeDelegate(byVerifyResult);
            }
        }

        /// <summary>
        /// All six values are int, so a mismatch in order between this call and what the handler
        /// expects would still compile. The position of each argument is what carries its meaning
        /// to the handler.
        /// </summary>
        public void OnAlarmMotion(int status, int chMenuNum, int SensNum, int Action, int Machine, int Machine2Status)
        {
            if (this.m_OnAlarmMotionDelegate != null)
            {
                this.m_OnAlarmMotionDelegate(status, chMenuNum, SensNum, Action, Machine, Machine2Status);
            }
        }

        /// <summary>
        /// Input callbacks such as MouseDown, DblClick and OnWmLBtnUp are forwarded the same way as
        /// the others. This class draws no distinction between input events and device events.
        /// </summary>
        public void MouseDown(short Button, short Shift, int x, int y)
        {
            if (this.m_MouseDownDelegate != null)
            {
                this.m_MouseDownDelegate(Button, Shift, x, y);
            }
        }

        public void OnSettingChange(int Code)
        {
            if (this.m_OnSettingChangeDelegate != null)
            {
                this.m_OnSettingChangeDelegate(Code);
            }
        }

        public void OnUserSettingChange(int ErrCode)
        {
            if (this.m_OnUserSettingChangeDelegate != null)
            {
                this.m_OnUserSettingChangeDelegate(ErrCode);
            }
        }

        /// <summary>
        /// OnFileOpenFail, OnFileWriteFail, OnDiskNotEnough and OnFileUnsupport each pass a single
        /// string. The path is neither validated nor normalised before it reaches the handler.
        /// </summary>
        public void OnFileOpenFail(string Path)
        {
            if (this.m_OnFileOpenFailDelegate != null)
            {
                this.m_OnFileOpenFailDelegate(Path);
            }
        }

        public void OnFileWriteFail(string Path)
        {
            if (this.m_OnFileWriteFailDelegate != null)
            {
                this.m_OnFileWriteFailDelegate(Path);
            }
        }

        public void OnDiskNotEnough(string Path)
        {
            if (this.m_OnDiskNotEnoughDelegate != null)
            {
                this.m_OnDiskNotEnoughDelegate(Path);
            }
        }

        public void OnNotifySD(short bCondition)
        {
            if (this.m_OnNotifySDDelegate != null)
            {
                this.m_OnNotifySDDelegate(bCondition);
            }
        }

        public void OnManualRecordAutoStop()
        {
            if (this.m_OnManualRecordAutoStopDelegate != null)
            {
                this.m_OnManualRecordAutoStopDelegate();
            }
        }

        public void OnAudioInAutoStop()
        {
            if (this.m_OnAudioInAutoStopDelegate != null)
            {
                this.m_OnAudioInAutoStopDelegate();
            }
        }

        public void OnPlaybackEnd()
        {
            if (this.m_OnPlaybackEndDelegate != null)
            {
                this.m_OnPlaybackEndDelegate();
            }
        }

        public void OnPlaybackBegin()
        {
            if (this.m_OnPlaybackBeginDelegate != null)
            {
                this.m_OnPlaybackBeginDelegate();
            }
        }

        /// <summary>
        /// The three strings reach the handler as received. A null or empty string is not checked
        /// or replaced here.
        /// </summary>
        public void OnHttpRequestResponse(string bstrMessageType, string bstrResponse, string bstrEncoding)
        {
            if (this.m_OnHttpRequestResponseDelegate != null)
            {
                this.m_OnHttpRequestResponseDelegate(bstrMessageType, bstrResponse, bstrEncoding);
            }
        }

        public void OnWmLBtnUp(int wParam, int x, int y)
        {
            if (this.m_OnWmLBtnUpDelegate != null)
            {
                this.m_OnWmLBtnUpDelegate(wParam, x, y);
            }
        }

        /// <summary>
        /// All four values are short and pass through without range checks, so any sign or range
        /// handling belongs to the handler.
        /// </summary>
        public void OnEKB200Msg(short msgType, short KeyCode, short pan, short tilt)
        {
            if (this.m_OnEKB200MsgDelegate != null)
            {
                this.m_OnEKB200MsgDelegate(msgType, KeyCode, pan, tilt);
            }
        }

        public void OnUpnpDeviceList(string bstrUuid, string bstrName, string bstrIp)
        {
            if (this.m_OnUpnpDeviceListDelegate != null)
            {
                this.m_OnUpnpDeviceListDelegate(bstrUuid, bstrName, bstrIp);
            }
        }

        public void OnFileUnsupport(string Path)
        {
            if (this.m_OnFileUnsupportDelegate != null)
            {
                this.m_OnFileUnsupportDelegate(Path);
            }
        }

        public void OnNevioAskOverWrite()
        {
            if (this.m_OnNevioAskOverWriteDelegate != null)
            {
                this.m_OnNevioAskOverWriteDelegate();
            }
        }

        /// <summary>
        /// retCode is forwarded alongside the three strings. Nothing here skips the strings when
        /// retCode holds some particular value, so the handler sees every call.
        /// </summary>
        public void OnProbeDeviceResponse(int retCode, string bstrIP, string bstrModelName, string bstrName)
        {
            if (this.m_OnProbeDeviceResponseDelegate != null)
            {
                this.m_OnProbeDeviceResponseDelegate(retCode, bstrIP, bstrModelName, bstrName);
            }
        }

        /// <summary>
        /// Passes pan and tilt as int, while OnEKB200Msg carries its pan and tilt as short.
        /// </summary>
        public void OnAutoTrack(int pan, int tilt)
        {
            if (this.m_OnAutoTrackDelegate != null)
            {
                this.m_OnAutoTrackDelegate(pan, tilt);
            }
        }

        public void OnVideoLoss(int status)
        {
            if (this.m_OnVideoLossDelegate != null)
            {
                this.m_OnVideoLossDelegate(status);
            }
        }

        public void OnAskCloseStream(short bCondition)
        {
            if (this.m_OnAskCloseStreamDelegate != null)
            {
                this.m_OnAskCloseStreamDelegate(bCondition);
            }
        }

        /// <summary>
        /// The short value reaches the handler as is; no range or unit conversion happens here.
        /// </summary>
        public void OnPingResult(short nPingLossRate)
        {
            if (this.m_OnPingResultDelegate != null)
            {
                this.m_OnPingResultDelegate(nPingLossRate);
            }
        }

        public void DblClick()
        {
            if (this.m_DblClickDelegate != null)
            {
                this.m_DblClickDelegate();
            }
        }

        public void OnRtspStreamLoss()
        {
            if (this.m_OnRtspStreamLossDelegate != null)
            {
                this.m_OnRtspStreamLossDelegate();
            }
        }

        /// <summary>
        /// The last forwarding method. Like the others, it does nothing when no handler is set.
        /// </summary>
        public void OnRecStatus(short bCondition, int nErrCode)
        {
            if (this.m_OnRecStatusDelegate != null)
            {
                this.m_OnRecStatusDelegate(bCondition, nErrCode);
            }
        }

        /// <summary>
        /// Internal, so only code in this assembly can create the sink. Each assignment restates
        /// the default the runtime already gives a new object's fields, so a fresh instance
        /// forwards nothing until fields are set. A delegate field added above would need a
        /// matching line here to keep this list complete.
        /// </summary>
        internal _DElneTec2Events_SinkHelper()
        {
            // The cookie starts at zero until code outside assigns another value.
            this.m_dwCookie = 0;
            this.m_OnGetJpgfile4MotionRetDelegate = null;
            this.m_OnVideoInfoDelegate = null;
            this.m_OnConnectionLossDelegate = null;
            this.m_OnRebootDelegate = null;
            this.m_OnIPChangeDelegate = null;
            this.m_OnUpgradeDelegate = null;
            this.m_OnAlarmMotionDelegate = null;
            this.m_MouseDownDelegate = null;
            this.m_OnSettingChangeDelegate = null;
            this.m_OnUserSettingChangeDelegate = null;
            this.m_OnFileOpenFailDelegate = null;
            this.m_OnFileWriteFailDelegate = null;
            this.m_OnDiskNotEnoughDelegate = null;
            this.m_OnNotifySDDelegate = null;
            this.m_OnManualRecordAutoStopDelegate = null;
            this.m_OnAudioInAutoStopDelegate = null;
            this.m_OnPlaybackEndDelegate = null;
            this.m_OnPlaybackBeginDelegate = null;
            this.m_OnHttpRequestResponseDelegate = null;
            this.m_OnWmLBtnUpDelegate = null;
            this.m_OnEKB200MsgDelegate = null;
            this.m_OnUpnpDeviceListDelegate = null;
            this.m_OnFileUnsupportDelegate = null;
            this.m_OnNevioAskOverWriteDelegate = null;
            this.m_OnProbeDeviceResponseDelegate = null;
            this.m_OnAutoTrackDelegate = null;
            this.m_OnVideoLossDelegate = null;
            this.m_OnAskCloseStreamDelegate = null;
            this.m_OnPingResultDelegate = null;
            this.m_DblClickDelegate = null;
            this.m_OnRtspStreamLossDelegate = null;
            this.m_OnRecStatusDelegate = null;
        }
    }
}
