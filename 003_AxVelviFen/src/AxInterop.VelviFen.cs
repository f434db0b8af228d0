/*
 * Hosts an ActiveX control inside Windows Forms by deriving from AxHost and forwarding calls to
 * the COM interface that the base class obtains once the control has been created.
 * AttachInterfaces stores that interface in ocx. Each wrapper method and property then checks ocx
 * and either throws InvalidActiveXStateException or passes its arguments and result straight
 * through, with no state of its own. CreateSink connects an AxElneTec3EventMulticaster to the
 * control's event connection point, and DetachSink disconnects it. The internal Raise methods hand
 * incoming notifications to whatever handlers the public events hold. Calls work only after the
 * base class has created the control and run AttachInterfaces.
 */
namespace AxVelviFen
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Windows.Forms;

    /// <summary>
    /// DefaultEvent makes the Forms designer create an OnVideoInfo handler when the control is
    /// double-clicked at design time. The ClsidAttribute value must stay identical to the class id
    /// string passed to the base constructor below: the two name the same COM class, and changing
    /// only one would make the designer and the runtime disagree about which object to host.
    /// </summary>
    [DefaultEvent("OnVideoInfo")]
    [DesignTimeVisible(true), AxHost.ClsidAttribute("{4aff5801-9094-425f-98b3-41d16d3ec468}")]
    public class AxElneTec3 : AxHost
    {
        /// <summary>
        /// Assigned only in AttachInterfaces. It stays null until the base class attaches the
        /// control, and also stays null if the cast there throws. Every wrapper reads it before
        /// use, so its null state is what separates an attached control from an unusable one.
        /// </summary>
        private VelviFen._DElneTec3 ocx;
        /// <summary>
        /// Created afresh on each CreateSink call with a reference to this instance, and passed to
        /// the connection point as the sink object. The field holds the sink from the most recent
        /// call.
        /// </summary>
        private AxElneTec3EventMulticaster eventMulticaster;
        /// <summary>
        /// Represents the advise connection made in CreateSink, and DetachSink calls Disconnect on
        /// it. It is null until a CreateSink call gets past the ConnectionPointCookie constructor.
        /// If a later constructor call throws, the field keeps its earlier value.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        /// <summary>
        /// Each of these private delegate fields holds the combined handler list behind one public
        /// event further down. Null means the event has no subscribers, and the matching Raise
        /// method checks for that before invoking. The event's add and remove accessors are the
        /// only code here that writes these fields.
        /// </summary>
        private _DElneTec3Events_OnHttpRequestResponseEventHandler OnOnHttpRequestResponseEvent;
        private _DElneTec3Events_OnMultiRtspStrmLossEventHandler OnOnMultiRtspStrmLossEvent;
        /// <summary>
        /// Fields typed as plain EventHandler back events that carry no data from the control:
        /// their Raise methods receive only EventArgs.
        /// </summary>
        private EventHandler OnOnPlaybackEndEvent;
        private _DElneTec3Events_OnVideoInfoEventHandler OnOnVideoInfoEvent;
        private EventHandler OnOnConnectionLossEvent;
        private _DElneTec3Events_OnRebootEventHandler OnOnRebootEvent;
        private _DElneTec3Events_OnIPChangeEventHandler OnOnIPChangeEvent;
        private _DElneTec3Events_OnUpgradeEventHandler OnOnUpgradeEvent;
        private _DElneTec3Events_OnAlarmMotionEventHandler OnOnAlarmMotionEvent;
        /// <summary>
        /// Backs the public MouseDownEvent event, which is a separate member from the inherited
        /// Control.MouseDown. That separate event is why this field's name ends in EventEvent.
        /// </summary>
        private _DElneTec3Events_MouseDownEventHandler OnMouseDownEventEvent;
        private _DElneTec3Events_OnSettingChangeEventHandler OnOnSettingChangeEvent;
        private _DElneTec3Events_OnUserSettingChangeEventHandler OnOnUserSettingChangeEvent;
        private _DElneTec3Events_OnFileOpenFailEventHandler OnOnFileOpenFailEvent;
        private _DElneTec3Events_OnFileWriteFailEventHandler OnOnFileWriteFailEvent;
        private _DElneTec3Events_OnDiskNotEnoughEventHandler OnOnDiskNotEnoughEvent;
        private _DElneTec3Events_OnNotifySDEventHandler OnOnNotifySDEvent;
        private EventHandler OnOnManualRecordAutoStopEvent;
        private EventHandler OnOnAudioInAutoStopEvent;
        private _DElneTec3Events_OnWmLBtnUpEventHandler OnOnWmLBtnUpEvent;
        private _DElneTec3Events_OnEKB200MsgEventHandler OnOnEKB200MsgEvent;
        private _DElneTec3Events_OnUpnpDeviceListEventHandler OnOnUpnpDeviceListEvent;
        private EventHandler OnOnNevioAskOverWriteEvent;
        private _DElneTec3Events_OnProbeDeviceResponseEventHandler OnOnProbeDeviceResponseEvent;
        private _DElneTec3Events_OnAutoTrackEventHandler OnOnAutoTrackEvent;
        private _DElneTec3Events_OnVideoLossEventHandler OnOnVideoLossEvent;
        private _DElneTec3Events_OnAskCloseStreamEventHandler OnOnAskCloseStreamEvent;
        private _DElneTec3Events_OnPingResultEventHandler OnOnPingResultEvent;
        /// <summary>
        /// Backs the DblClick event. Control's own DoubleClick event is a different member, and
        /// handlers attached there are not invoked through this field.
        /// </summary>
        private EventHandler OnDblClickEvent;
        private EventHandler OnOnRtspStreamLossEvent;
        private _DElneTec3Events_OnGetJpgfile4MotionRetEventHandler OnOnGetJpgfile4MotionRetEvent;
        private _DElneTec3Events_OnRecStatusEventHandler OnOnRecStatusEvent;
        private _DElneTec3Events_OnWheelZoomEventHandler OnOnWheelZoomEvent;
        private _DElneTec3Events_OnDebugInfoEventHandler OnOnDebugInfoEvent;
        private _DElneTec3Events_OnPlaybackStatusEventHandler OnOnPlaybackStatusEvent;
        private _DElneTec3Events_OnFanFailEventHandler OnOnFanFailEvent;

        /// <summary>
        /// AxHost uses the class id string to create the COM object this wrapper hosts. Registering
        /// AboutBox as the about-box delegate lets the base class show the control's about box
        /// through the wrapper. Like every other wrapper, AboutBox throws while ocx is still null.
        /// </summary>
        public AxElneTec3() : base("4aff5801-9094-425f-98b3-41d16d3ec468")
        {
            this.SetAboutBoxDelegate(new AxHost.AboutBoxDelegate(this.AboutBox));
        }

        /// <summary>
        /// Forwards all four arguments unchanged and returns the control's short result without
        /// reading it. sChannel is 16-bit, so a caller holding an int must cast it: an unchecked
        /// cast of 40000 arrives as -25536, because values wrap past 32767.
        /// </summary>
        public virtual short AddFilledClient(short sChannel, string szSource, string szEncUsr, string szEncPwd)
        {
            // This guard appears in every wrapper. Before AttachInterfaces has run, or after its
            // cast failed, ocx is null and the call stops here. The exception is an
            // InvalidActiveXStateException naming the member and the MethodInvoke kind, which
            // tells the caller the control is not attached. Without the guard, the next line would
            // throw a bare NullReferenceException.
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AddFilledClient", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.AddFilledClient(sChannel, szSource, szEncUsr, szEncPwd);
        }

        /// <summary>
        /// Takes the same parameter list as AddFilledClient. The wrapper adds nothing between the
        /// two, so any difference in what they do lies entirely inside the control.
        /// </summary>
        public virtual short AddMultiClient(short sChannel, string szSource, string szEncUsr, string szEncPwd)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AddMultiClient", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.AddMultiClient(sChannel, szSource, szEncUsr, szEncPwd);
        }

        /// <summary>
        /// Returns an int rather than the short most wrappers here return. The value is handed back
        /// without interpretation, so callers must read it against whatever the control defines.
        /// </summary>
        public virtual int StartPlayFile(string strFilePath)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("StartPlayFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.StartPlayFile(strFilePath);
        }

        /// <summary>
        /// Keeps no record of whether StartPlayFile succeeded or was ever called. Calling this
        /// first still reaches the control, which decides what happens.
        /// </summary>
        public virtual int StopPlayFile()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("StopPlayFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.StopPlayFile();
        }

        /// <summary>
        /// Returns nothing. Failure can only surface as the ocx guard exception, or as a
        /// COMException when the control's call returns a failing HRESULT.
        /// </summary>
        public virtual void ForwardPlayFile(short sMultiple)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ForwardPlayFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ForwardPlayFile(sMultiple);
        }

        /// <summary>
        /// Both shorts are passed as given. Nothing here checks sAudioCh against sChannel, or
        /// either against any channel count.
        /// </summary>
        public virtual short SetMultiAudCh(short sChannel, short sAudioCh)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetMultiAudCh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetMultiAudCh(sChannel, sAudioCh);
        }

        /// <summary>
        /// Has the same single short argument as ForwardPlayFile and, like it, returns no value.
        /// </summary>
        public virtual void BackPlayFile(short sMultiple)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("BackPlayFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.BackPlayFile(sMultiple);
        }

        /// <summary>
        /// sMode goes through unchecked. Which values are accepted is defined by the control, not
        /// by this wrapper.
        /// </summary>
        public virtual short SetPlayMode(short sMode)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetPlayMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetPlayMode(sMode);
        }

        /// <summary>
        /// A void forward of one short flag. StepBPlayFile below has the identical shape and
        /// differs only in the control method it calls.
        /// </summary>
        public virtual void StepFPlayFile(short sFlag)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("StepFPlayFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StepFPlayFile(sFlag);
        }

        public virtual void StepBPlayFile(short sFlag)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("StepBPlayFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StepBPlayFile(sFlag);
        }

        /// <summary>
        /// Returns the control's bool directly. strUrl is not validated or reformatted here, so a
        /// malformed value reaches the control as is.
        /// </summary>
        public virtual bool AudioBroadcast(string strUrl)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AudioBroadcast", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.AudioBroadcast(strUrl);
        }

        /// <summary>
        /// Takes no arguments and keeps no broadcast state, so it reaches the control whether or
        /// not an earlier AudioBroadcast returned true.
        /// </summary>
        public virtual void AudioBroadcastStop()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AudioBroadcastStop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AudioBroadcastStop();
        }

        /// <summary>
        /// AxHost calls this once the underlying COM object exists. GetOcx returns that object, and
        /// the cast selects its _DElneTec3 interface. Any exception is swallowed, including an
        /// InvalidCastException when the object lacks that interface. In that case ocx keeps its
        /// previous value, and the problem shows up only as InvalidActiveXStateException from the
        /// first wrapper call, or as a silent failure in CreateSink.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = (VelviFen._DElneTec3)this.GetOcx();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Returns the control's bool as received. Nothing is cached, so each call reaches the
        /// control again.
        /// </summary>
        public virtual bool CheckDxVer()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("CheckDxVer", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.CheckDxVer();
        }

        /// <summary>
        /// There is no check that playback was paused first. The ordering of PausePlayback,
        /// ContinuePlayback, StopPlayback and ExitPlayback is left entirely to the control.
        /// </summary>
        public virtual void ContinuePlayback()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ContinuePlayback", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ContinuePlayback();
        }

        /// <summary>
        /// Returns the control's short on every call. The value is read fresh each time rather than
        /// stored.
        /// </summary>
        public virtual short AskPlayingLiveCh()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AskPlayingLiveCh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.AskPlayingLiveCh();
        }

        /// <summary>
        /// Five shorts are forwarded positionally. Because they share one type, swapping two
        /// arguments still compiles, so the order must match the parameter list exactly.
        /// </summary>
        public virtual short CreateAreaLine(short sEnable, short sColor, short sPenWidth, short sWNum, short sHNum)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("CreateAreaLine", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.CreateAreaLine(sEnable, sColor, sPenWidth, sWNum, sHNum);
        }

        /// <summary>
        /// A void call with two shorts. Neither sEnable nor sZoom is range-checked here.
        /// </summary>
        public virtual void CreateZoomPIP(short sEnable, short sZoom)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("CreateZoomPIP", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CreateZoomPIP(sEnable, sZoom);
        }

        /// <summary>
        /// AxHost calls this to hook up events, and it depends on ocx already being set, because
        /// ocx is the connection-point source. The new multicaster is given this instance, from
        /// which it can reach the internal Raise methods. ConnectionPointCookie then advises that
        /// multicaster on the _DElneTec3Events connection point. Any failure is swallowed,
        /// including a null ocx or an object without that connection point. No COM notifications
        /// then reach the multicaster, and none of this class's events fire.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxElneTec3EventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(VelviFen._DElneTec3Events));
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// lpSelGrid is a managed string that interop marshals for the control. The wrapper does
        /// not build or check its format, and the short result is returned untouched.
        /// </summary>
        public virtual short EditBLC(short sEnable, short sColor, short sBold, string lpSelGrid)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("EditBLC", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.EditBLC(sEnable, sColor, sBold, lpSelGrid);
        }

        /// <summary>
        /// Takes no arguments and returns nothing. By contrast, SetFullScreen returns a short
        /// status and GetIsFullScreen reports state as a short.
        /// </summary>
        public virtual void EkbFullScreenOff()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("EkbFullScreenOff", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EkbFullScreenOff();
        }

        /// <summary>
        /// Kept separate from StopPlayback and PausePlayback. Each is a direct pass-through with no
        /// shared state in the wrapper.
        /// </summary>
        public virtual void ExitPlayback()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ExitPlayback", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ExitPlayback();
        }

        /// <summary>
        /// Returns the string exactly as the control hands it back. Nothing here parses it, so the
        /// caller must interpret its contents.
        /// </summary>
        public virtual string GetBLCInfo()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetBLCInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetBLCInfo();
        }

        /// <summary>
        /// sEnable is a short rather than a bool, so callers pass the numeric value the control
        /// expects.
        /// </summary>
        public virtual void UnlockBLCEdit(short sEnable)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("UnlockBLCEdit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.UnlockBLCEdit(sEnable);
        }

        /// <summary>
        /// Despite the Is prefix this returns a short, not a bool, so callers compare it against
        /// numbers rather than using it directly as a condition.
        /// </summary>
        public virtual short GetIsBLCOn()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetIsBLCOn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetIsBLCOn();
        }

        /// <summary>
        /// Another short-valued query, read from the control on each call.
        /// </summary>
        public virtual short GetIsCursorOn()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetIsCursorOn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetIsCursorOn();
        }

        /// <summary>
        /// Also short-valued. Nothing here updates it when SetFullScreen or EkbFullScreenOff is
        /// called, so each read asks the control.
        /// </summary>
        public virtual short GetIsFullScreen()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetIsFullScreen", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetIsFullScreen();
        }

        /// <summary>
        /// varAction and varValue are passed by reference as object so the control can write values
        /// back into them. After the call, the caller reads the boxed results, whose runtime types
        /// follow COM VARIANT marshalling. The short return value is separate from those two
        /// outputs.
        /// </summary>
        public virtual short GetEKBAction(short sKeyNo, ref object varAction, ref object varValue)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetEKBAction", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetEKBAction(sKeyNo, ref varAction, ref varValue);
        }

        /// <summary>
        /// strPath is forwarded unchanged and the short is returned at once. GetMultiJpg4Motion
        /// below takes a channel as well.
        /// </summary>
        public virtual short GetJpgfile4Motion(string strPath)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetJpgfile4Motion", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetJpgfile4Motion(strPath);
        }

        /// <summary>
        /// The per-channel form of GetJpgfile4Motion, with sChannel forwarded as a short.
        /// </summary>
        public virtual short GetMultiJpg4Motion(short sChannel, string strPath)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetMultiJpg4Motion", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetMultiJpg4Motion(sChannel, strPath);
        }

        /// <summary>
        /// Although named like a file-name getter, this returns an int, passed back exactly as
        /// received.
        /// </summary>
        public virtual int GetOverwriteFileName()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOverwriteFileName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetOverwriteFileName();
        }

        /// <summary>
        /// The control fills varValue through the reference. szPath and szName are forwarded as
        /// given, and the short return value is distinct from whatever ends up in varValue.
        /// </summary>
        public virtual short GetRegedit(string szPath, string szName, ref object varValue)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetRegedit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetRegedit(szPath, szName, ref varValue);
        }

        /// <summary>
        /// The short is the only value this call produces. The wrapper returns nothing else from
        /// it.
        /// </summary>
        public virtual short GetUpnpDeviceList()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetUpnpDeviceList", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetUpnpDeviceList();
        }

        /// <summary>
        /// Takes no file name. Which file is affected is decided inside the control.
        /// </summary>
        public virtual short DeleteOverwriteFile()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("DeleteOverwriteFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.DeleteOverwriteFile();
        }

        /// <summary>
        /// Only forwards the call. It neither clears ocx nor disconnects the cookie, so later
        /// wrapper calls still pass the guard and go to the same interface.
        /// </summary>
        public virtual void DestroyOcx()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("DestroyOcx", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DestroyOcx();
        }

        /// <summary>
        /// AxHost calls this when tearing down events. If no CreateSink call ever produced a
        /// cookie, cookie is null and the resulting exception is caught along with any failure from
        /// Disconnect, so teardown continues. The field is not cleared afterwards.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Takes only a path. SnapshotEx adds a separate file name and SnapshotMulti adds a
        /// channel, and all three return the control's short.
        /// </summary>
        public virtual short Snapshot(string strPath)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Snapshot", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.Snapshot(strPath);
        }

        /// <summary>
        /// strPath and strFileName go through as two separate strings. Nothing here joins them into
        /// a single path.
        /// </summary>
        public virtual short SnapshotEx(string strPath, string strFileName)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SnapshotEx", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SnapshotEx(strPath, strFileName);
        }

        /// <summary>
        /// The per-channel form of Snapshot, with sChannel forwarded as a short.
        /// </summary>
        public virtual short SnapshotMulti(short sChannel, string strPath)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SnapshotMulti", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SnapshotMulti(sChannel, strPath);
        }

        /// <summary>
        /// The single-channel counterpart of SetMultiAudCh, taking only the audio channel.
        /// </summary>
        public virtual short SetAudioCh(short sAudioCh)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetAudioCh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetAudioCh(sAudioCh);
        }

        /// <summary>
        /// A void forward of one short flag, with no result returned.
        /// </summary>
        public virtual void SetAniCursor(short sFlag)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetAniCursor", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetAniCursor(sFlag);
        }

        /// <summary>
        /// sWeek is a short and szHour a string, and both are forwarded without any check of range
        /// or format.
        /// </summary>
        public virtual short SetEventIndependentMaskItem(short sWeek, string szHour)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventIndependentMaskItem", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetEventIndependentMaskItem(sWeek, szHour);
        }

        /// <summary>
        /// Returns a short, unlike EkbFullScreenOff, which returns nothing.
        /// </summary>
        public virtual short SetFullScreen()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetFullScreen", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetFullScreen();
        }

        /// <summary>
        /// sStream is passed as a short and the control's short result comes straight back.
        /// </summary>
        public virtual short SetLiveStreamID(short sStream)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetLiveStreamID", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetLiveStreamID(sStream);
        }

        /// <summary>
        /// strName is forwarded unchanged. No length or character check happens here.
        /// </summary>
        public virtual short SetMachineName(string strName)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetMachineName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetMachineName(strName);
        }

        /// <summary>
        /// Seven arguments in one call. sMaxRecSec and sPartRecSec are shorts, so neither can
        /// exceed 32767, while nMinMB is an int. The wrapper forwards them positionally, so their
        /// order must match exactly.
        /// </summary>
        public virtual short SetManualRec(short sEnable, short sStream, string strPath, short sFileType, short sMaxRecSec, short sPartRecSec, int nMinMB)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetManualRec", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetManualRec(sEnable, sStream, strPath, sFileType, sMaxRecSec, sPartRecSec, nMinMB);
        }

        /// <summary>
        /// sIdx is forwarded as is. Nothing here relates it to the count set through
        /// SetEventCfgCount.
        /// </summary>
        public virtual short SetMultiEventCfgItem(short sChannel, short sIdx, short sFileType, short sPreEnable, short sPostEnable, short sRetrgEnable)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetMultiEventCfgItem", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetMultiEventCfgItem(sChannel, sIdx, sFileType, sPreEnable, sPostEnable, sRetrgEnable);
        }

        /// <summary>
        /// Three shorts passed straight through: sChannel, sStream and sFileFmt.
        /// </summary>
        public virtual short SetMultiEventStreamFilefmt(short sChannel, short sStream, short sFileFmt)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetMultiEventStreamFilefmt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetMultiEventStreamFilefmt(sChannel, sStream, sFileFmt);
        }

        /// <summary>
        /// nSectorSec is an int here, whereas SetManualRec's time-like limits are shorts.
        /// </summary>
        public virtual short SetMultiRecord(short sChannel, short sEnable, short sStream, string strPath, short sFileType, int nSectorSec)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetMultiRecord", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetMultiRecord(sChannel, sEnable, sStream, strPath, sFileType, nSectorSec);
        }

        /// <summary>
        /// The port and frame rate travel as strings, so numeric values must be formatted by the
        /// caller, for example the number 80 as the text 80.
        /// </summary>
        public virtual void SetMultiRtspExtendInfo(short sChannel, string szHttpPort, string szFps)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetMultiRtspExtendInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetMultiRtspExtendInfo(sChannel, szHttpPort, szFps);
        }

        /// <summary>
        /// Takes no arguments and returns the control's short. Any playback settings it uses come
        /// from the control's own state.
        /// </summary>
        public virtual short SetPlaybackInfo()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetPlaybackInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetPlaybackInfo();
        }

        /// <summary>
        /// Eight arguments: four shorts, then four strings. The start time, end time and search
        /// type are strings, so their format is whatever the control parses. The wrapper passes
        /// them untouched.
        /// </summary>
        public virtual void StartPlayback(short sChannel, short sMutilFile, short sLoop, short sEventType, string szFileName, string szStartTime, string szEndTime, string szSearchType)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("StartPlayback", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StartPlayback(sChannel, sMutilFile, sLoop, sEventType, szFileName, szStartTime, szEndTime, szSearchType);
        }

        /// <summary>
        /// sSSLPort is a short. A port of 443 fits, but one above 32767, such as 40000, would need
        /// a cast and arrive as -25536 under unchecked conversion.
        /// </summary>
        public virtual void SetRtspHttpsTCP(short sEnable, short sSSLPort, short sProtocol)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetRtspHttpsTCP", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetRtspHttpsTCP(sEnable, sSSLPort, sProtocol);
        }

        /// <summary>
        /// Registered with the base class in the constructor. Its ocx guard therefore also applies
        /// when the designer asks for the about box.
        /// </summary>
        public virtual void AboutBox()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }

        /// <summary>
        /// The Raise methods are internal. The multicaster built in CreateSink is given this
        /// instance, so it can call them. Each one tests its field for null, so an event with no
        /// subscribers is skipped instead of throwing. Handlers run in the order they were added.
        /// An exception from one handler stops the remaining handlers and propagates out of this
        /// method.
        /// </summary>
        internal void RaiseOnDblClick(object sender, EventArgs e)
        {
            if (this.OnDblClickEvent != null)
            {
                this.OnDblClickEvent(sender, e);
            }
        }

        /// <summary>
        /// The control's event object e is passed through as received, so every handler sees the
        /// same instance.
        /// </summary>
        internal void RaiseOnMouseDownEvent(object sender, _DElneTec3Events_MouseDownEvent e)
        {
            if (this.OnMouseDownEventEvent != null)
            {
                this.OnMouseDownEventEvent(sender, e);
            }
        }

        /// <summary>
        /// Forwards both sender and e unchanged. This method does not substitute this instance as
        /// the sender.
        /// </summary>
        internal void RaiseOnOnAlarmMotion(object sender, _DElneTec3Events_OnAlarmMotionEvent e)
        {
            if (this.OnOnAlarmMotionEvent != null)
            {
                this.OnOnAlarmMotionEvent(sender, e);
            }
        }

        internal void RaiseOnOnAskCloseStream(object sender, _DElneTec3Events_OnAskCloseStreamEvent e)
        {
            if (this.OnOnAskCloseStreamEvent != null)
            {
                this.OnOnAskCloseStreamEvent(sender, e);
            }
        }

        /// <summary>
        /// Typed with plain EventArgs, so handlers get no data from the control for this
        /// notification.
        /// </summary>
        internal void RaiseOnOnAudioInAutoStop(object sender, EventArgs e)
        {
            if (this.OnOnAudioInAutoStopEvent != null)
            {
                this.OnOnAudioInAutoStopEvent(sender, e);
            }
        }

        internal void RaiseOnOnAutoTrack(object sender, _DElneTec3Events_OnAutoTrackEvent e)
        {
            if (this.OnOnAutoTrackEvent != null)
            {
                this.OnOnAutoTrackEvent(sender, e);
            }
        }

        /// <summary>
        /// Also carries only EventArgs. Handlers learn that the notification happened but receive
        /// no details with it.
        /// </summary>
        internal void RaiseOnOnConnectionLoss(object sender, EventArgs e)
        {
            if (this.OnOnConnectionLossEvent != null)
            {
                this.OnOnConnectionLossEvent(sender, e);
            }
        }

        internal void RaiseOnOnDebugInfo(object sender, _DElneTec3Events_OnDebugInfoEvent e)
        {
            if (this.OnOnDebugInfoEvent != null)
            {
                this.OnOnDebugInfoEvent(sender, e);
            }
        }

        internal void RaiseOnOnDiskNotEnough(object sender, _DElneTec3Events_OnDiskNotEnoughEvent e)
        {
            if (this.OnOnDiskNotEnoughEvent != null)
            {
                this.OnOnDiskNotEnoughEvent(sender, e);
            }
        }

        internal void RaiseOnOnEKB200Msg(object sender, _DElneTec3Events_OnEKB200MsgEvent e)
        {
            if (this.OnOnEKB200MsgEvent != null)
            {
                this.OnOnEKB200MsgEvent(sender, e);
            }
        }

        internal void RaiseOnOnFanFail(object sender, _DElneTec3Events_OnFanFailEvent e)
        {
            if (this.OnOnFanFailEvent != null)
            {
                this.OnOnFanFailEvent(sender, e);
            }
        }

        internal void RaiseOnOnFileOpenFail(object sender, _DElneTec3Events_OnFileOpenFailEvent e)
        {
            if (this.OnOnFileOpenFailEvent != null)
            {
                this.OnOnFileOpenFailEvent(sender, e);
            }
        }

        internal void RaiseOnOnFileWriteFail(object sender, _DElneTec3Events_OnFileWriteFailEvent e)
        {
            if (this.OnOnFileWriteFailEvent != null)
            {
                this.OnOnFileWriteFailEvent(sender, e);
            }
        }

        internal void RaiseOnOnGetJpgfile4MotionRet(object sender, _DElneTec3Events_OnGetJpgfile4MotionRetEvent e)
        {
            if (this.OnOnGetJpgfile4MotionRetEvent != null)
            {
                this.OnOnGetJpgfile4MotionRetEvent(sender, e);
            }
        }

        /// <summary>
        /// Forwards e as received. Any response content travels inside e, not through
        /// SendHttpRequest's int return value.
        /// </summary>
        internal void RaiseOnOnHttpRequestResponse(object sender, _DElneTec3Events_OnHttpRequestResponseEvent e)
        {
            if (this.OnOnHttpRequestResponseEvent != null)
            {
                this.OnOnHttpRequestResponseEvent(sender, e);
            }
        }

        internal void RaiseOnOnIPChange(object sender, _DElneTec3Events_OnIPChangeEvent e)
        {
            if (this.OnOnIPChangeEvent != null)
            {
                this.OnOnIPChangeEvent(sender, e);
            }
        }

        internal void RaiseOnOnManualRecordAutoStop(object sender, EventArgs e)
        {
            if (this.OnOnManualRecordAutoStopEvent != null)
            {
                this.OnOnManualRecordAutoStopEvent(sender, e);
            }
        }

        internal void RaiseOnOnMultiRtspStrmLoss(object sender, _DElneTec3Events_OnMultiRtspStrmLossEvent e)
        {
            if (this.OnOnMultiRtspStrmLossEvent != null)
            {
                this.OnOnMultiRtspStrmLossEvent(sender, e);
            }
        }

        internal void RaiseOnOnNevioAskOverWrite(object sender, EventArgs e)
        {
            if (this.OnOnNevioAskOverWriteEvent != null)
            {
                this.OnOnNevioAskOverWriteEvent(sender, e);
            }
        }

        internal void RaiseOnOnNotifySD(object sender, _DElneTec3Events_OnNotifySDEvent e)
        {
            if (this.OnOnNotifySDEvent != null)
            {
                this.OnOnNotifySDEvent(sender, e);
            }
        }

        internal void RaiseOnOnPingResult(object sender, _DElneTec3Events_OnPingResultEvent e)
        {
            if (this.OnOnPingResultEvent != null)
            {
                this.OnOnPingResultEvent(sender, e);
            }
        }

        /// <summary>
        /// An EventArgs-only notification, skipped entirely when OnPlaybackEnd has no subscribers.
        /// </summary>
        internal void RaiseOnOnPlaybackEnd(object sender, EventArgs e)
        {
            if (this.OnOnPlaybackEndEvent != null)
            {
                this.OnOnPlaybackEndEvent(sender, e);
            }
        }

        internal void RaiseOnOnPlaybackStatus(object sender, _DElneTec3Events_OnPlaybackStatusEvent e)
        {
            if (this.OnOnPlaybackStatusEvent != null)
            {
                this.OnOnPlaybackStatusEvent(sender, e);
            }
        }

        internal void RaiseOnOnProbeDeviceResponse(object sender, _DElneTec3Events_OnProbeDeviceResponseEvent e)
        {
            if (this.OnOnProbeDeviceResponseEvent != null)
            {
                this.OnOnProbeDeviceResponseEvent(sender, e);
            }
        }

        internal void RaiseOnOnReboot(object sender, _DElneTec3Events_OnRebootEvent e)
        {
            if (this.OnOnRebootEvent != null)
            {
                this.OnOnRebootEvent(sender, e);
            }
        }

        internal void RaiseOnOnRecStatus(object sender, _DElneTec3Events_OnRecStatusEvent e)
        {
            if (this.OnOnRecStatusEvent != null)
            {
                this.OnOnRecStatusEvent(sender, e);
            }
        }

        internal void RaiseOnOnRtspStreamLoss(object sender, EventArgs e)
        {
            if (this.OnOnRtspStreamLossEvent != null)
            {
                this.OnOnRtspStreamLossEvent(sender, e);
            }
        }

        internal void RaiseOnOnSettingChange(object sender, _DElneTec3Events_OnSettingChangeEvent e)
        {
            if (this.OnOnSettingChangeEvent != null)
            {
                this.OnOnSettingChangeEvent(sender, e);
            }
        }

        internal void RaiseOnOnUpgrade(object sender, _DElneTec3Events_OnUpgradeEvent e)
        {
            if (this.OnOnUpgradeEvent != null)
            {
                this.OnOnUpgradeEvent(sender, e);
            }
        }

        internal void RaiseOnOnUpnpDeviceList(object sender, _DElneTec3Events_OnUpnpDeviceListEvent e)
        {
            if (this.OnOnUpnpDeviceListEvent != null)
            {
                this.OnOnUpnpDeviceListEvent(sender, e);
            }
        }

        internal void RaiseOnOnUserSettingChange(object sender, _DElneTec3Events_OnUserSettingChangeEvent e)
        {
            if (this.OnOnUserSettingChangeEvent != null)
            {
                this.OnOnUserSettingChangeEvent(sender, e);
            }
        }

        /// <summary>
        /// Raises OnVideoInfo, the class's designer default event. The null check means nothing
        /// happens until a handler is attached.
        /// </summary>
        internal void RaiseOnOnVideoInfo(object sender, _DElneTec3Events_OnVideoInfoEvent e)
        {
            if (this.OnOnVideoInfoEvent != null)
            {
                this.OnOnVideoInfoEvent(sender, e);
            }
        }

        internal void RaiseOnOnVideoLoss(object sender, _DElneTec3Events_OnVideoLossEvent e)
        {
            if (this.OnOnVideoLossEvent != null)
            {
                this.OnOnVideoLossEvent(sender, e);
            }
        }

        internal void RaiseOnOnWheelZoom(object sender, _DElneTec3Events_OnWheelZoomEvent e)
        {
            if (this.OnOnWheelZoomEvent != null)
            {
                this.OnOnWheelZoomEvent(sender, e);
            }
        }

        internal void RaiseOnOnWmLBtnUp(object sender, _DElneTec3Events_OnWmLBtnUpEvent e)
        {
            if (this.OnOnWmLBtnUpEvent != null)
            {
                this.OnOnWmLBtnUpEvent(sender, e);
            }
        }

        /// <summary>
        /// Takes no arguments and returns nothing. Its effect lies entirely inside the control.
        /// </summary>
        public virtual void MoveMouseToCenter()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("MoveMouseToCenter", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MoveMouseToCenter();
        }

        /// <summary>
        /// The four ints go through unchanged. This is the control's own interface method and does
        /// not touch inherited Control members such as Location or Size.
        /// </summary>
        public virtual void MoveWindow(int x, int y, int divX, int divY)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("MoveWindow", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MoveWindow(x, y, divX, divY);
        }

        /// <summary>
        /// A void pass-through. The wrapper records no paused state for later calls to consult.
        /// </summary>
        public virtual void PausePlayback()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("PausePlayback", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.PausePlayback();
        }

        /// <summary>
        /// Distinct from StopPlayFile and ExitPlayback. Each reaches a different method on the
        /// control.
        /// </summary>
        public virtual void StopPlayback()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("StopPlayback", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StopPlayback();
        }

        /// <summary>
        /// Returns an int, while Stop below returns a bool, so the two results must be checked
        /// differently.
        /// </summary>
        public virtual int Play()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Play", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.Play();
        }

        /// <summary>
        /// The bool comes back as the control reports it.
        /// </summary>
        public virtual bool Stop()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Stop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.Stop();
        }

        /// <summary>
        /// Also returns an int, passed back unread.
        /// </summary>
        public virtual int PlayMulti()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("PlayMulti", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.PlayMulti();
        }

        /// <summary>
        /// strPath is forwarded as is and the short is returned.
        /// </summary>
        public virtual short BrowsePath(string strPath)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("BrowsePath", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.BrowsePath(strPath);
        }

        /// <summary>
        /// Five strings are forwarded in order as plain managed strings. The int is the only value
        /// this call itself returns.
        /// </summary>
        public virtual int ProbeDevice(string szID, string szIp, string szUsr, string szPwd, string szXmlCmd)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ProbeDevice", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ProbeDevice(szID, szIp, szUsr, szPwd, szXmlCmd);
        }

        /// <summary>
        /// A void forward of sChannel. Nothing here checks that the channel was added before.
        /// </summary>
        public virtual void RemoveMultiClient(short sChannel)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("RemoveMultiClient", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RemoveMultiClient(sChannel);
        }

        /// <summary>
        /// Three strings are forwarded in order, and the control's short comes back unread.
        /// </summary>
        public virtual short RenameSnapshot(string strJpgPathFile, string strPath, string strFileName)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("RenameSnapshot", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.RenameSnapshot(strJpgPathFile, strPath, strFileName);
        }

        /// <summary>
        /// The short selector and the input string both go to the control. The returned string
        /// comes straight back, and nothing here checks or changes it.
        /// </summary>
        public virtual string SimpleEncDecStr(short method, string strName)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SimpleEncDecStr", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SimpleEncDecStr(method, strName);
        }

        /// <summary>
        /// Takes no arguments. The short result is returned without interpretation.
        /// </summary>
        public virtual short ResetEventContent()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ResetEventContent", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ResetEventContent();
        }

        /// <summary>
        /// Has the same five-string signature as ProbeDevice; only the control method called
        /// differs.
        /// </summary>
        public virtual int SendHttpRequest(string szID, string szIp, string szUsr, string szPwd, string szXmlCmd)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SendHttpRequest", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SendHttpRequest(szID, szIp, szUsr, szPwd, szXmlCmd);
        }

        /// <summary>
        /// The port travels as a string here, unlike SetRtspHttpsTCP's short port, so a value such
        /// as 40000 passes without narrowing.
        /// </summary>
        public virtual int SendHttpRequest2(short method, string szIp, string szPort, string szUsr, string szPwd, string szXmlCmd, string szXmlUrl, string szFileName)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SendHttpRequest2", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SendHttpRequest2(method, szIp, szPort, szUsr, szPwd, szXmlCmd, szXmlUrl, szFileName);
        }

        /// <summary>
        /// nMethod is a short despite its n prefix. The remaining seven strings are forwarded in
        /// declaration order.
        /// </summary>
        public virtual int SendHttpRequestEx(short nMethod, string szID, string szIp, string szPort, string szUsr, string szPwd, string szUrl, string szXmlCmd)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SendHttpRequestEx", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SendHttpRequestEx(nMethod, szID, szIp, szPort, szUsr, szPwd, szUrl, szXmlCmd);
        }

        /// <summary>
        /// Returns nothing, so this call gives no result back to the caller.
        /// </summary>
        public virtual void SendPingRequest(string szIp)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SendPingRequest", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SendPingRequest(szIp);
        }

        /// <summary>
        /// Takes no arguments and returns nothing. Whether anything is running to stop is decided
        /// inside the control.
        /// </summary>
        public virtual void StopFindAsync()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("StopFindAsync", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StopFindAsync();
        }

        /// <summary>
        /// Has the same key number as GetEKBAction but takes plain shorts instead of ref objects,
        /// so no values come back through the arguments.
        /// </summary>
        public virtual short SetEKBAction(short sKeyNo, short sAction, short sValue)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEKBAction", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetEKBAction(sKeyNo, sAction, sValue);
        }

        /// <summary>
        /// sCount is forwarded unchecked. Later index arguments are not compared against it in this
        /// wrapper.
        /// </summary>
        public virtual short SetEventCfgCount(short sCount)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventCfgCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetEventCfgCount(sCount);
        }

        /// <summary>
        /// No check ties sIdx to the count set by SetEventCfgCount. Any such range rule exists only
        /// inside the control.
        /// </summary>
        public virtual short SetEventCfgItem(short sIdx, short sType, short sPreEnable, short sPostEnable, short sRetrgEnable, string strMaskName)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventCfgItem", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetEventCfgItem(sIdx, sType, sPreEnable, sPostEnable, sRetrgEnable, strMaskName);
        }

        /// <summary>
        /// nMaxSec and nMinMB are ints, and sOverwrite is a short.
        /// </summary>
        public virtual short SetEventFileLimit(int nMaxSec, int nMinMB, short sOverwrite)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventFileLimit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetEventFileLimit(nMaxSec, nMinMB, sOverwrite);
        }

        /// <summary>
        /// Like SetEventCfgCount, a bare forward of a short count.
        /// </summary>
        public virtual short SetEventMaskCount(short sCount)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventMaskCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetEventMaskCount(sCount);
        }

        /// <summary>
        /// sDay, sMinS and sMinE are shorts, so a value computed as an int must be cast, and
        /// anything above 32767 wraps negative.
        /// </summary>
        public virtual short SetEventMaskItem(short sIdx, string strMaskName, short sDay, short sMinS, short sMinE)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventMaskItem", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetEventMaskItem(sIdx, strMaskName, sDay, sMinS, sMinE);
        }

        /// <summary>
        /// strPath is forwarded unchanged, with no check here that the path exists.
        /// </summary>
        public virtual short SetEventPath(string strPath)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventPath", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetEventPath(strPath);
        }

        /// <summary>
        /// Both ints are passed as given, with no check that either is non-negative.
        /// </summary>
        public virtual short SetEventPrePostTime(int nPreSec, int nPostSec)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventPrePostTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetEventPrePostTime(nPreSec, nPostSec);
        }

        /// <summary>
        /// A single int, forwarded unchecked.
        /// </summary>
        public virtual short SetEventRetrgTime(int nRetrgSec)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventRetrgTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetEventRetrgTime(nRetrgSec);
        }

        /// <summary>
        /// The single-stream counterpart of SetMultiEventStreamFilefmt, without a channel.
        /// </summary>
        public virtual short SetEventStreamFilefmt(short sStream, short sFileFmt)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventStreamFilefmt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetEventStreamFilefmt(sStream, sFileFmt);
        }

        /// <summary>
        /// nMinMB is an int, while the other numeric arguments are shorts.
        /// </summary>
        public virtual short SetRecord(short sEnable, short sStream, string strPath, short sFileType, int nMinMB)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetRecord", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetRecord(sEnable, sStream, strPath, sFileType, nMinMB);
        }

        /// <summary>
        /// Writes its value as a string, whereas GetRegedit reads one back through a ref object, so
        /// the two calls do not share a value type.
        /// </summary>
        public virtual short SetRegedit(string szPath, string szName, string szValue)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetRegedit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetRegedit(szPath, szName, szValue);
        }

        /// <summary>
        /// Shares its argument order with SetMultiRecord, minus the leading channel.
        /// </summary>
        public virtual short SetRtspRecord(short sEnable, short sStream, string strPath, short sFileType, int nSectorSec)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetRtspRecord", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetRtspRecord(sEnable, sStream, strPath, sFileType, nSectorSec);
        }

        /// <summary>
        /// The single-stream counterpart of SetMultiRtspExtendInfo; both values are strings.
        /// </summary>
        public virtual void SetRtspExtendInfo(string szHttpPort, string szFps)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetRtspExtendInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetRtspExtendInfo(szHttpPort, szFps);
        }

        /// <summary>
        /// nResult is a short despite its n prefix, and the short result comes straight back.
        /// </summary>
        public virtual short SetPlaybackSwitch(short nResult)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetPlaybackSwitch", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetPlaybackSwitch(nResult);
        }

        /// <summary>
        /// A void forward of one short.
        /// </summary>
        public virtual void SetWebModel(short sWebModel)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetWebModel", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetWebModel(sWebModel);
        }

        /// <summary>
        /// The video counterpart of SetAudioCh, with the same short-in, short-out shape.
        /// </summary>
        public virtual short SetVideoCh(short sVideoCh)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetVideoCh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetVideoCh(sVideoCh);
        }

        /// <summary>
        /// Both accessors are marked Synchronized, which for an instance member locks on this
        /// instance, so concurrent subscriptions cannot overwrite each other's update of the field.
        /// Delegate.Combine on a null field returns the new handler alone. Delegate.Remove returns
        /// null once the last handler is removed, and the Raise method checks for that null.
        /// </summary>
        public event _DElneTec3Events_OnHttpRequestResponseEventHandler OnHttpRequestResponse
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                // Adding the same handler h twice yields a list holding h twice, so h runs twice
                // per notification. A single remove then takes out only the last occurrence,
                // leaving one.
                this.OnOnHttpRequestResponseEvent = (_DElneTec3Events_OnHttpRequestResponseEventHandler)Delegate.Combine(this.OnOnHttpRequestResponseEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                // Removing a handler that was never added returns the list unchanged rather than
                // throwing.
                this.OnOnHttpRequestResponseEvent = (_DElneTec3Events_OnHttpRequestResponseEventHandler)Delegate.Remove(this.OnOnHttpRequestResponseEvent, value);
            }
        }

        public event _DElneTec3Events_OnMultiRtspStrmLossEventHandler OnMultiRtspStrmLoss
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnMultiRtspStrmLossEvent = (_DElneTec3Events_OnMultiRtspStrmLossEventHandler)Delegate.Combine(this.OnOnMultiRtspStrmLossEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnMultiRtspStrmLossEvent = (_DElneTec3Events_OnMultiRtspStrmLossEventHandler)Delegate.Remove(this.OnOnMultiRtspStrmLossEvent, value);
            }
        }

        /// <summary>
        /// Typed as EventHandler, so subscribers receive plain EventArgs.
        /// </summary>
        public event EventHandler OnPlaybackEnd
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnPlaybackEndEvent = (EventHandler)Delegate.Combine(this.OnOnPlaybackEndEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnPlaybackEndEvent = (EventHandler)Delegate.Remove(this.OnOnPlaybackEndEvent, value);
            }
        }

        /// <summary>
        /// The designer default event named in the class attribute. Its accessors behave like every
        /// other event here.
        /// </summary>
        public event _DElneTec3Events_OnVideoInfoEventHandler OnVideoInfo
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnVideoInfoEvent = (_DElneTec3Events_OnVideoInfoEventHandler)Delegate.Combine(this.OnOnVideoInfoEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnVideoInfoEvent = (_DElneTec3Events_OnVideoInfoEventHandler)Delegate.Remove(this.OnOnVideoInfoEvent, value);
            }
        }

        public event EventHandler OnConnectionLoss
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnConnectionLossEvent = (EventHandler)Delegate.Combine(this.OnOnConnectionLossEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnConnectionLossEvent = (EventHandler)Delegate.Remove(this.OnOnConnectionLossEvent, value);
            }
        }

        public event _DElneTec3Events_OnRebootEventHandler OnReboot
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnRebootEvent = (_DElneTec3Events_OnRebootEventHandler)Delegate.Combine(this.OnOnRebootEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnRebootEvent = (_DElneTec3Events_OnRebootEventHandler)Delegate.Remove(this.OnOnRebootEvent, value);
            }
        }

        public event _DElneTec3Events_OnIPChangeEventHandler OnIPChange
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnIPChangeEvent = (_DElneTec3Events_OnIPChangeEventHandler)Delegate.Combine(this.OnOnIPChangeEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnIPChangeEvent = (_DElneTec3Events_OnIPChangeEventHandler)Delegate.Remove(this.OnOnIPChangeEvent, value);
            }
        }

        public event _DElneTec3Events_OnUpgradeEventHandler OnUpgrade
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnUpgradeEvent = (_DElneTec3Events_OnUpgradeEventHandler)Delegate.Combine(this.OnOnUpgradeEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnUpgradeEvent = (_DElneTec3Events_OnUpgradeEventHandler)Delegate.Remove(this.OnOnUpgradeEvent, value);
            }
        }

        public event _DElneTec3Events_OnAlarmMotionEventHandler OnAlarmMotion
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnAlarmMotionEvent = (_DElneTec3Events_OnAlarmMotionEventHandler)Delegate.Combine(this.OnOnAlarmMotionEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnAlarmMotionEvent = (_DElneTec3Events_OnAlarmMotionEventHandler)Delegate.Remove(this.OnOnAlarmMotionEvent, value);
            }
        }

        /// <summary>
        /// A separate member from Control.MouseDown, so subscribing to one does not subscribe to
        /// the other.
        /// </summary>
        public event _DElneTec3Events_MouseDownEventHandler MouseDownEvent
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnMouseDownEventEvent = (_DElneTec3Events_MouseDownEventHandler)Delegate.Combine(this.OnMouseDownEventEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnMouseDownEventEvent = (_DElneTec3Events_MouseDownEventHandler)Delegate.Remove(this.OnMouseDownEventEvent, value);
            }
        }

        public event _DElneTec3Events_OnSettingChangeEventHandler OnSettingChange
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnSettingChangeEvent = (_DElneTec3Events_OnSettingChangeEventHandler)Delegate.Combine(this.OnOnSettingChangeEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnSettingChangeEvent = (_DElneTec3Events_OnSettingChangeEventHandler)Delegate.Remove(this.OnOnSettingChangeEvent, value);
            }
        }

        public event _DElneTec3Events_OnUserSettingChangeEventHandler OnUserSettingChange
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnUserSettingChangeEvent = (_DElneTec3Events_OnUserSettingChangeEventHandler)Delegate.Combine(this.OnOnUserSettingChangeEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnUserSettingChangeEvent = (_DElneTec3Events_OnUserSettingChangeEventHandler)Delegate.Remove(this.OnOnUserSettingChangeEvent, value);
            }
        }

        public event _DElneTec3Events_OnFileOpenFailEventHandler OnFileOpenFail
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnFileOpenFailEvent = (_DElneTec3Events_OnFileOpenFailEventHandler)Delegate.Combine(this.OnOnFileOpenFailEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnFileOpenFailEvent = (_DElneTec3Events_OnFileOpenFailEventHandler)Delegate.Remove(this.OnOnFileOpenFailEvent, value);
            }
        }

        public event _DElneTec3Events_OnFileWriteFailEventHandler OnFileWriteFail
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnFileWriteFailEvent = (_DElneTec3Events_OnFileWriteFailEventHandler)Delegate.Combine(this.OnOnFileWriteFailEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnFileWriteFailEvent = (_DElneTec3Events_OnFileWriteFailEventHandler)Delegate.Remove(this.OnOnFileWriteFailEvent, value);
            }
        }

        public event _DElneTec3Events_OnDiskNotEnoughEventHandler OnDiskNotEnough
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnDiskNotEnoughEvent = (_DElneTec3Events_OnDiskNotEnoughEventHandler)Delegate.Combine(this.OnOnDiskNotEnoughEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnDiskNotEnoughEvent = (_DElneTec3Events_OnDiskNotEnoughEventHandler)Delegate.Remove(this.OnOnDiskNotEnoughEvent, value);
            }
        }

        public event _DElneTec3Events_OnNotifySDEventHandler OnNotifySD
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnNotifySDEvent = (_DElneTec3Events_OnNotifySDEventHandler)Delegate.Combine(this.OnOnNotifySDEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnNotifySDEvent = (_DElneTec3Events_OnNotifySDEventHandler)Delegate.Remove(this.OnOnNotifySDEvent, value);
            }
        }

        public event EventHandler OnManualRecordAutoStop
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnManualRecordAutoStopEvent = (EventHandler)Delegate.Combine(this.OnOnManualRecordAutoStopEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnManualRecordAutoStopEvent = (EventHandler)Delegate.Remove(this.OnOnManualRecordAutoStopEvent, value);
            }
        }

        public event EventHandler OnAudioInAutoStop
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnAudioInAutoStopEvent = (EventHandler)Delegate.Combine(this.OnOnAudioInAutoStopEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnAudioInAutoStopEvent = (EventHandler)Delegate.Remove(this.OnOnAudioInAutoStopEvent, value);
            }
        }

        public event _DElneTec3Events_OnWmLBtnUpEventHandler OnWmLBtnUp
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnWmLBtnUpEvent = (_DElneTec3Events_OnWmLBtnUpEventHandler)Delegate.Combine(this.OnOnWmLBtnUpEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnWmLBtnUpEvent = (_DElneTec3Events_OnWmLBtnUpEventHandler)Delegate.Remove(this.OnOnWmLBtnUpEvent, value);
            }
        }

        public event _DElneTec3Events_OnEKB200MsgEventHandler OnEKB200Msg
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnEKB200MsgEvent = (_DElneTec3Events_OnEKB200MsgEventHandler)Delegate.Combine(this.OnOnEKB200MsgEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnEKB200MsgEvent = (_DElneTec3Events_OnEKB200MsgEventHandler)Delegate.Remove(this.OnOnEKB200MsgEvent, value);
            }
        }

        public event _DElneTec3Events_OnUpnpDeviceListEventHandler OnUpnpDeviceList
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnUpnpDeviceListEvent = (_DElneTec3Events_OnUpnpDeviceListEventHandler)Delegate.Combine(this.OnOnUpnpDeviceListEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnUpnpDeviceListEvent = (_DElneTec3Events_OnUpnpDeviceListEventHandler)Delegate.Remove(this.OnOnUpnpDeviceListEvent, value);
            }
        }

        public event EventHandler OnNevioAskOverWrite
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnNevioAskOverWriteEvent = (EventHandler)Delegate.Combine(this.OnOnNevioAskOverWriteEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnNevioAskOverWriteEvent = (EventHandler)Delegate.Remove(this.OnOnNevioAskOverWriteEvent, value);
            }
        }

        public event _DElneTec3Events_OnProbeDeviceResponseEventHandler OnProbeDeviceResponse
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnProbeDeviceResponseEvent = (_DElneTec3Events_OnProbeDeviceResponseEventHandler)Delegate.Combine(this.OnOnProbeDeviceResponseEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnProbeDeviceResponseEvent = (_DElneTec3Events_OnProbeDeviceResponseEventHandler)Delegate.Remove(this.OnOnProbeDeviceResponseEvent, value);
            }
        }

        public event _DElneTec3Events_OnAutoTrackEventHandler OnAutoTrack
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnAutoTrackEvent = (_DElneTec3Events_OnAutoTrackEventHandler)Delegate.Combine(this.OnOnAutoTrackEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnAutoTrackEvent = (_DElneTec3Events_OnAutoTrackEventHandler)Delegate.Remove(this.OnOnAutoTrackEvent, value);
            }
        }

        public event _DElneTec3Events_OnVideoLossEventHandler OnVideoLoss
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnVideoLossEvent = (_DElneTec3Events_OnVideoLossEventHandler)Delegate.Combine(this.OnOnVideoLossEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnVideoLossEvent = (_DElneTec3Events_OnVideoLossEventHandler)Delegate.Remove(this.OnOnVideoLossEvent, value);
            }
        }

        public event _DElneTec3Events_OnAskCloseStreamEventHandler OnAskCloseStream
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnAskCloseStreamEvent = (_DElneTec3Events_OnAskCloseStreamEventHandler)Delegate.Combine(this.OnOnAskCloseStreamEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnAskCloseStreamEvent = (_DElneTec3Events_OnAskCloseStreamEventHandler)Delegate.Remove(this.OnOnAskCloseStreamEvent, value);
            }
        }

        public event _DElneTec3Events_OnPingResultEventHandler OnPingResult
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnPingResultEvent = (_DElneTec3Events_OnPingResultEventHandler)Delegate.Combine(this.OnOnPingResultEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnPingResultEvent = (_DElneTec3Events_OnPingResultEventHandler)Delegate.Remove(this.OnOnPingResultEvent, value);
            }
        }

        /// <summary>
        /// Named DblClick rather than Control.DoubleClick, so only handlers added here are invoked
        /// by RaiseOnDblClick.
        /// </summary>
        public event EventHandler DblClick
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnDblClickEvent = (EventHandler)Delegate.Combine(this.OnDblClickEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnDblClickEvent = (EventHandler)Delegate.Remove(this.OnDblClickEvent, value);
            }
        }

        public event EventHandler OnRtspStreamLoss
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnRtspStreamLossEvent = (EventHandler)Delegate.Combine(this.OnOnRtspStreamLossEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnRtspStreamLossEvent = (EventHandler)Delegate.Remove(this.OnOnRtspStreamLossEvent, value);
            }
        }

        public event _DElneTec3Events_OnGetJpgfile4MotionRetEventHandler OnGetJpgfile4MotionRet
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnGetJpgfile4MotionRetEvent = (_DElneTec3Events_OnGetJpgfile4MotionRetEventHandler)Delegate.Combine(this.OnOnGetJpgfile4MotionRetEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnGetJpgfile4MotionRetEvent = (_DElneTec3Events_OnGetJpgfile4MotionRetEventHandler)Delegate.Remove(this.OnOnGetJpgfile4MotionRetEvent, value);
            }
        }

        public event _DElneTec3Events_OnRecStatusEventHandler OnRecStatus
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnRecStatusEvent = (_DElneTec3Events_OnRecStatusEventHandler)Delegate.Combine(this.OnOnRecStatusEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnRecStatusEvent = (_DElneTec3Events_OnRecStatusEventHandler)Delegate.Remove(this.OnOnRecStatusEvent, value);
            }
        }

        public event _DElneTec3Events_OnWheelZoomEventHandler OnWheelZoom
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnWheelZoomEvent = (_DElneTec3Events_OnWheelZoomEventHandler)Delegate.Combine(this.OnOnWheelZoomEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnWheelZoomEvent = (_DElneTec3Events_OnWheelZoomEventHandler)Delegate.Remove(this.OnOnWheelZoomEvent, value);
            }
        }

        public event _DElneTec3Events_OnDebugInfoEventHandler OnDebugInfo
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnDebugInfoEvent = (_DElneTec3Events_OnDebugInfoEventHandler)Delegate.Combine(this.OnOnDebugInfoEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnDebugInfoEvent = (_DElneTec3Events_OnDebugInfoEventHandler)Delegate.Remove(this.OnOnDebugInfoEvent, value);
            }
        }

        public event _DElneTec3Events_OnPlaybackStatusEventHandler OnPlaybackStatus
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnPlaybackStatusEvent = (_DElneTec3Events_OnPlaybackStatusEventHandler)Delegate.Combine(this.OnOnPlaybackStatusEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnPlaybackStatusEvent = (_DElneTec3Events_OnPlaybackStatusEventHandler)Delegate.Remove(this.OnOnPlaybackStatusEvent, value);
            }
        }

        public event _DElneTec3Events_OnFanFailEventHandler OnFanFail
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.OnOnFanFailEvent = (_DElneTec3Events_OnFanFailEventHandler)Delegate.Combine(this.OnOnFanFailEvent, value);
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.OnOnFanFailEvent = (_DElneTec3Events_OnFanFailEventHandler)Delegate.Remove(this.OnOnFanFailEvent, value);
            }
        }

        /// <summary>
        /// DispId 1 matches this member's dispatch id on the COM interface. Hidden keeps the
        /// designer from writing the value into generated code, so it must be set at run time after
        /// the control is attached.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(1)]
        public virtual string Source
        {
            // The PropertyGet and PropertySet kinds in the guard exceptions tell a caller which
            // direction of access failed.
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Source", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Source;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Source", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The value goes straight to the control. Reading Source afterwards asks the
                // control again rather than returning a copy stored here.
                this.ocx.Source = value;
            }
        }

        /// <summary>
        /// DispId 2. Hidden from designer serialization in the same way as Source.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(2)]
        public virtual string Username
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Username", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Username;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Username", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Username = value;
            }
        }

        /// <summary>
        /// Also hidden from designer serialization, so no value appears in generated form code. The
        /// getter returns whatever the control reports.
        /// </summary>
        [DispId(3), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Password
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Password", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Password;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Password", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Password = value;
            }
        }

        /// <summary>
        /// DispId 4. Forwards reads and writes to the control without caching either.
        /// </summary>
        [DispId(4), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string RecordPath
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("RecordPath", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RecordPath;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("RecordPath", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RecordPath = value;
            }
        }

        /// <summary>
        /// DispId 5. Nothing here constrains which strings are accepted.
        /// </summary>
        [DispId(5), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Model
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Model", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Model;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Model", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Model = value;
            }
        }

        /// <summary>
        /// DispId 6, the last forwarded property, with the same guard on both accessors.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(6)]
        public virtual string Cid
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Cid", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Cid;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Cid", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Cid = value;
            }
        }
    }
}
