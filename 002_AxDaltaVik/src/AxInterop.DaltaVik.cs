#pragma warning disable 1591

namespace AxDaltaVik
{
    using System;
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    /// <summary>
    ///This class offers the ability to host an ActiveX control as a Windows Forms control.
    /// </summary>
    [AxHost.ClsidAttribute("{9824a571-3692-4d71-876a-33ec502113ba}")]
    [DefaultEvent("OnGetJpgfile4MotionRet")]
    [DesignTimeVisibleAttribute(true)]
    public class AxElneTec2 : AxHost
    {
#pragma warning disable 169
        /// <summary>
        /// Every property and method below checks this field first and throws
        /// InvalidActiveXStateException while it is null. That happens before AttachInterfaces has
        /// run, or when its cast failed.
        /// </summary>
        private DaltaVik._DElneTec2 ocx = null;
#pragma warning restore 169
        /// <summary>
        /// Created in CreateSink. The control's dispatch callbacks reach this object, which passes
        /// them on to the Raise methods of this class.
        /// </summary>
        private AxElneTec2EventMulticaster eventMulticaster;
        /// <summary>
        /// Holds the connection-point advise. It stays null if CreateSink failed, and DetachSink
        /// disconnects it.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// AxHost creates the control from this CLSID, so the string must match the ClsidAttribute
        /// on the class. The ocx field stays null until AttachInterfaces runs once the control's
        /// handle exists.
        /// </summary>
        public AxElneTec2():
                base("9824a571-3692-4d71-876a-33ec502113ba")
        {
            // Routes AxHost's About box request to AboutBox. That call throws
            // InvalidActiveXStateException if the control has not been attached yet.
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }

        /// <summary>
        /// Hidden from designer serialization, so the value is never written into generated form
        /// code. The getter throws while the control is not attached, so Source must be set at run
        /// time.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1)]
        public virtual string Source
        {
            get
            {
                // The same guard pattern repeats in every member. Both get and set fail with the
                // member name and invoke kind when ocx is null, and no value is cached on the .NET
                // side.
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Source", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                else
                {
                    return ocx.Source;
                }
            }
            set
            {
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Source", AxHost.ActiveXInvokeKind.PropertySet);
                }
                else
                {
                    ocx.Source = value;
                }
            }
        }

        /// <summary>
        /// Hidden from designer serialization and throws until attached, like Source. Set it at run
        /// time.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(2)]
        public virtual string Username
        {
            get
            {
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Username", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                else
                {
                    return ocx.Username;
                }
            }
            set
            {
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Username", AxHost.ActiveXInvokeKind.PropertySet);
                }
                else
                {
                    ocx.Username = value;
                }
            }
        }

        /// <summary>
        /// Hidden from designer serialization, so the value never appears in generated form code.
        /// It throws until the control is attached.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(3)]
        public virtual string Password
        {
            get
            {
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Password", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                else
                {
                    return ocx.Password;
                }
            }
            set
            {
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Password", AxHost.ActiveXInvokeKind.PropertySet);
                }
                else
                {
                    ocx.Password = value;
                }
            }
        }

        /// <summary>
        /// Hidden from designer serialization and throws until attached. The path is handed to the
        /// control unchanged.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(4)]
        public virtual string RecordPath
        {
            get
            {
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("RecordPath", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                else
                {
                    return ocx.RecordPath;
                }
            }
            set
            {
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("RecordPath", AxHost.ActiveXInvokeKind.PropertySet);
                }
                else
                {
                    ocx.RecordPath = value;
                }
            }
        }

        /// <summary>
        /// Hidden from designer serialization and throws until attached. The value is passed
        /// straight to the control.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(5)]
        public virtual string Model
        {
            get
            {
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Model", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                else
                {
                    return ocx.Model;
                }
            }
            set
            {
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Model", AxHost.ActiveXInvokeKind.PropertySet);
                }
                else
                {
                    ocx.Model = value;
                }
            }
        }

        /// <summary>
        /// Hidden from designer serialization and throws until attached. The value is passed
        /// straight to the control.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(6)]
        public virtual string Cid
        {
            get
            {
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Cid", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                else
                {
                    return ocx.Cid;
                }
            }
            set
            {
                if(ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Cid", AxHost.ActiveXInvokeKind.PropertySet);
                }
                else
                {
                    ocx.Cid = value;
                }
            }
        }

        // Occurs when OnGetJpgfile4MotionRet
        public event _DElneTec2Events_OnGetJpgfile4MotionRetEventHandler OnGetJpgfile4MotionRet;

        // Occurs when OnVideoInfo
        public event _DElneTec2Events_OnVideoInfoEventHandler OnVideoInfo;

        // Occurs when OnConnectionLoss
        public event EventHandler OnConnectionLoss;

        // Occurs when OnReboot
        public event _DElneTec2Events_OnRebootEventHandler OnReboot;

        // Occurs when OnIPChange
        public event _DElneTec2Events_OnIPChangeEventHandler OnIPChange;

        // Occurs when OnUpgrade
        public event _DElneTec2Events_OnUpgradeEventHandler OnUpgrade;

        // Occurs when OnAlarmMotion
        public event _DElneTec2Events_OnAlarmMotionEventHandler OnAlarmMotion;

        // Occurs when MouseDownEvent
        public event _DElneTec2Events_MouseDownEventHandler MouseDownEvent;

        // Occurs when OnSettingChange
        public event _DElneTec2Events_OnSettingChangeEventHandler OnSettingChange;

        // Occurs when OnUserSettingChange
        public event _DElneTec2Events_OnUserSettingChangeEventHandler OnUserSettingChange;

        // Occurs when OnFileOpenFail
        public event _DElneTec2Events_OnFileOpenFailEventHandler OnFileOpenFail;

        // Occurs when OnFileWriteFail
        public event _DElneTec2Events_OnFileWriteFailEventHandler OnFileWriteFail;

        // Occurs when OnDiskNotEnough
        public event _DElneTec2Events_OnDiskNotEnoughEventHandler OnDiskNotEnough;

        // Occurs when OnNotifySD
        public event _DElneTec2Events_OnNotifySDEventHandler OnNotifySD;

        // Occurs when OnManualRecordAutoStop
        public event EventHandler OnManualRecordAutoStop;

        // Occurs when OnAudioInAutoStop
        public event EventHandler OnAudioInAutoStop;

        // Occurs when OnPlaybackEnd
        public event EventHandler OnPlaybackEnd;

        // Occurs when OnPlaybackBegin
        public event EventHandler OnPlaybackBegin;

        // Occurs when OnHttpRequestResponse
        public event _DElneTec2Events_OnHttpRequestResponseEventHandler OnHttpRequestResponse;

        // Occurs when OnWmLBtnUp
        public event _DElneTec2Events_OnWmLBtnUpEventHandler OnWmLBtnUp;

        // Occurs when OnEKB200Msg
        public event _DElneTec2Events_OnEKB200MsgEventHandler OnEKB200Msg;

        // Occurs when OnUpnpDeviceList
        public event _DElneTec2Events_OnUpnpDeviceListEventHandler OnUpnpDeviceList;

        // Occurs when OnFileUnsupport
        public event _DElneTec2Events_OnFileUnsupportEventHandler OnFileUnsupport;

        // Occurs when OnNevioAskOverWrite
        public event EventHandler OnNevioAskOverWrite;

        // Occurs when OnProbeDeviceResponse
        public event _DElneTec2Events_OnProbeDeviceResponseEventHandler OnProbeDeviceResponse;

        // Occurs when OnAutoTrack
        public event _DElneTec2Events_OnAutoTrackEventHandler OnAutoTrack;

        // Occurs when OnVideoLoss
        public event _DElneTec2Events_OnVideoLossEventHandler OnVideoLoss;

        // Occurs when OnAskCloseStream
        public event _DElneTec2Events_OnAskCloseStreamEventHandler OnAskCloseStream;

        // Occurs when OnPingResult
        public event _DElneTec2Events_OnPingResultEventHandler OnPingResult;

        // Occurs when DblClick
        public event EventHandler DblClick;

        // Occurs when OnRtspStreamLoss
        public event EventHandler OnRtspStreamLoss;

        // Occurs when OnRecStatus
        public event _DElneTec2Events_OnRecStatusEventHandler OnRecStatus;

        /// <summary>
        ///Calls the ocx method - SimpleEncDecStr.
        ///This method corresponds to the ocx method 'SimpleEncDecStr'.
        /// </summary>
        public virtual string SimpleEncDecStr(short method, string strName)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SimpleEncDecStr", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                string returnValue = this.ocx.SimpleEncDecStr(method, strName);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetRtspRecord.
        ///This method corresponds to the ocx method 'SetRtspRecord'.
        /// </summary>
        public virtual short SetRtspRecord(short sEnable, short sStream, string strPath, short sFileType, int nSectorSec)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetRtspRecord", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // Arguments go to the control unchanged. No range or null check is made on this
                // side, so validity and the meaning of the returned short belong to the control.
                short returnValue = this.ocx.SetRtspRecord(sEnable, sStream, strPath, sFileType, nSectorSec);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetRtspExtendInfo.
        ///This method corresponds to the ocx method 'SetRtspExtendInfo'.
        /// </summary>
        public virtual void SetRtspExtendInfo(string szHttpPort, string szFps)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetRtspExtendInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                this.ocx.SetRtspExtendInfo(szHttpPort, szFps);
            }
        }

        /// <summary>
        ///Calls the ocx method - SetEventIndependentMaskItem.
        ///This method corresponds to the ocx method 'SetEventIndependentMaskItem'.
        /// </summary>
        public virtual short SetEventIndependentMaskItem(short sWeek, string szHour)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventIndependentMaskItem", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetEventIndependentMaskItem(sWeek, szHour);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - GetHandle.
        ///This method corresponds to the ocx method 'GetHandle'.
        /// </summary>
        public virtual int GetHandle()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetHandle", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                int returnValue = this.ocx.GetHandle();
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - AboutBox.
        ///This method corresponds to the ocx method 'AboutBox'.
        /// </summary>
        public virtual void AboutBox()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                this.ocx.AboutBox();
            }
        }

        /// <summary>
        ///Calls the ocx method - AudioBroadcastStop.
        ///This method corresponds to the ocx method 'AudioBroadcastStop'.
        /// </summary>
        public virtual void AudioBroadcastStop()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AudioBroadcastStop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                this.ocx.AudioBroadcastStop();
            }
        }

        /// <summary>
        ///Calls the ocx method - SetFullScreen.
        ///This method corresponds to the ocx method 'SetFullScreen'.
        /// </summary>
        public virtual short SetFullScreen()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetFullScreen", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetFullScreen();
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - CheckDxVer.
        ///This method corresponds to the ocx method 'CheckDxVer'.
        /// </summary>
        public virtual bool CheckDxVer()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("CheckDxVer", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                bool returnValue = this.ocx.CheckDxVer();
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SearchByFile.
        ///This method corresponds to the ocx method 'SearchByFile'.
        /// </summary>
        public virtual int SearchByFile(string strFilename, short sMultiple, short sLoop)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SearchByFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                int returnValue = this.ocx.SearchByFile(strFilename, sMultiple, sLoop);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetPlayMode.
        ///This method corresponds to the ocx method 'SetPlayMode'.
        /// </summary>
        public virtual short SetPlayMode(short sMode)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetPlayMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetPlayMode(sMode);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SearchByTime.
        ///This method corresponds to the ocx method 'SearchByTime'.
        /// </summary>
        public virtual int SearchByTime(string strPath, string strMachine, string strTime, short sMultiple, short sLoop)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SearchByTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // The search runs inside the control. Any results or playback notices arrive
                // through events such as OnPlaybackBegin and OnPlaybackEnd rather than through
                // this return value.
                int returnValue = this.ocx.SearchByTime(strPath, strMachine, strTime, sMultiple, sLoop);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SearchByEvent.
        ///This method corresponds to the ocx method 'SearchByEvent'.
        /// </summary>
        public virtual int SearchByEvent(string strPath, string strMachine, string strStart, string strEnd, short sAI
            , short sMD, short sMT, short sMultiple, short sLoop)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SearchByEvent", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // All nine arguments are forwarded in declaration order. Swapping any of the short
                // flags changes their meaning with no compile-time warning.
                int returnValue = this.ocx.SearchByEvent(strPath, strMachine, strStart, strEnd, sAI
                    , sMD, sMT, sMultiple, sLoop);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SendHttpRequest.
        ///This method corresponds to the ocx method 'SendHttpRequest'.
        /// </summary>
        public virtual int SendHttpRequest(string szID, string szIp, string szUsr, string szPwd, string szXmlCmd)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SendHttpRequest", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // Only the int result comes back from this call. The device's response is
                // delivered later through the OnHttpRequestResponse event.
                int returnValue = this.ocx.SendHttpRequest(szID, szIp, szUsr, szPwd, szXmlCmd);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetAudioCh.
        ///This method corresponds to the ocx method 'SetAudioCh'.
        /// </summary>
        public virtual short SetAudioCh(short sAudioCh)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetAudioCh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetAudioCh(sAudioCh);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetDropGop.
        ///This method corresponds to the ocx method 'SetDropGop'.
        /// </summary>
        public virtual short SetDropGop(short sDropGopNum)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetDropGop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetDropGop(sDropGopNum);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - DestroyOcx.
        ///This method corresponds to the ocx method 'DestroyOcx'.
        /// </summary>
        public virtual void DestroyOcx()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("DestroyOcx", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // Only ocx is called here. The field itself is not cleared, so later wrapper calls
                // still pass the null guard.
                this.ocx.DestroyOcx();
            }
        }

        /// <summary>
        ///Calls the ocx method - SetAniCursor.
        ///This method corresponds to the ocx method 'SetAniCursor'.
        /// </summary>
        public virtual void SetAniCursor(short sFlag)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetAniCursor", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                this.ocx.SetAniCursor(sFlag);
            }
        }

        /// <summary>
        ///Calls the ocx method - GetIsCursorOn.
        ///This method corresponds to the ocx method 'GetIsCursorOn'.
        /// </summary>
        public virtual short GetIsCursorOn()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetIsCursorOn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.GetIsCursorOn();
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetEKBAction.
        ///This method corresponds to the ocx method 'SetEKBAction'.
        /// </summary>
        public virtual short SetEKBAction(short sKeyNo, short sAction, short sValue)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEKBAction", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetEKBAction(sKeyNo, sAction, sValue);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - GetEKBAction.
        ///This method corresponds to the ocx method 'GetEKBAction'.
        /// </summary>
        public virtual short GetEKBAction(short sKeyNo, ref object varAction, ref object varValue)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetEKBAction", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // varAction and varValue are VARIANT in/out parameters. The control writes into
                // them, so callers read the boxed results after the call returns.
                short returnValue = this.ocx.GetEKBAction(sKeyNo, ref varAction, ref varValue);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - GetUpnpDeviceList.
        ///This method corresponds to the ocx method 'GetUpnpDeviceList'.
        /// </summary>
        public virtual short GetUpnpDeviceList()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetUpnpDeviceList", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // The list itself arrives through the OnUpnpDeviceList event. The short returned
                // here is only the control's immediate status.
                short returnValue = this.ocx.GetUpnpDeviceList();
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetWebModel.
        ///This method corresponds to the ocx method 'SetWebModel'.
        /// </summary>
        public virtual void SetWebModel(short sWebModel)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetWebModel", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                this.ocx.SetWebModel(sWebModel);
            }
        }

        /// <summary>
        ///Calls the ocx method - DeleteOverwriteFile.
        ///This method corresponds to the ocx method 'DeleteOverwriteFile'.
        /// </summary>
        public virtual short DeleteOverwriteFile()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("DeleteOverwriteFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.DeleteOverwriteFile();
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - GetOverwriteFileName.
        ///This method corresponds to the ocx method 'GetOverwriteFileName'.
        /// </summary>
        public virtual int GetOverwriteFileName()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOverwriteFileName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                int returnValue = this.ocx.GetOverwriteFileName();
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetRegedit.
        ///This method corresponds to the ocx method 'SetRegedit'.
        /// </summary>
        public virtual short SetRegedit(string szPath, string szName, string szValue)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetRegedit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetRegedit(szPath, szName, szValue);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - GetRegedit.
        ///This method corresponds to the ocx method 'GetRegedit'.
        /// </summary>
        public virtual  short GetRegedit(string szPath, string szName, ref object varValue)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetRegedit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // varValue is a VARIANT in/out parameter. The value the control writes is returned
                // through it, alongside the short status.
                short returnValue = this.ocx.GetRegedit(szPath, szName, ref varValue);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - MoveMouseToCenter.
        ///This method corresponds to the ocx method 'MoveMouseToCenter'.
        /// </summary>
        public virtual  void MoveMouseToCenter()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("MoveMouseToCenter", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                this.ocx.MoveMouseToCenter();
            }
        }

        /// <summary>
        ///Calls the ocx method - EkbFullScreenOff.
        ///This method corresponds to the ocx method 'EkbFullScreenOff'.
        /// </summary>
        public virtual  void EkbFullScreenOff()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("EkbFullScreenOff", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                this.ocx.EkbFullScreenOff();
            }
        }

        /// <summary>
        ///Calls the ocx method - GetIsFullScreen.
        ///This method corresponds to the ocx method 'GetIsFullScreen'.
        /// </summary>
        public virtual  short GetIsFullScreen()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetIsFullScreen", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.GetIsFullScreen();
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - ProbeDevice.
        ///This method corresponds to the ocx method 'ProbeDevice'.
        /// </summary>
        public virtual int ProbeDevice(string szID, string szIp, string szUsr, string szPwd, string szXmlCmd)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ProbeDevice", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // The device's answer is delivered through the OnProbeDeviceResponse event, not in
                // this return value.
                int returnValue = this.ocx.ProbeDevice(szID, szIp, szUsr, szPwd, szXmlCmd);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetVideoCh.
        ///This method corresponds to the ocx method 'SetVideoCh'.
        /// </summary>
        public virtual short SetVideoCh(short sVideoCh)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetVideoCh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetVideoCh(sVideoCh);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SendPingRequest.
        ///This method corresponds to the ocx method 'SendPingRequest'.
        /// </summary>
        public virtual void SendPingRequest(string szIp)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SendPingRequest", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // No result is returned here. The outcome arrives through the OnPingResult event,
                // so handlers must be attached before calling.
                this.ocx.SendPingRequest(szIp);
            }
        }

        /// <summary>
        ///Calls the ocx method - StopFindAsync.
        ///This method corresponds to the ocx method 'StopFindAsync'.
        /// </summary>
        public virtual void StopFindAsync()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("StopFindAsync", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                this.ocx.StopFindAsync();
            }
        }

        /// <summary>
        ///Calls the ocx method - SendHttpRequestEx.
        ///This method corresponds to the ocx method 'SendHttpRequestEx'.
        /// </summary>
        public virtual int SendHttpRequestEx(short nMethod, string szID, string szIp, string szPort, string szUsr
            , string szPwd, string szUrl, string szXmlCmd)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SendHttpRequestEx", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // All eight arguments are forwarded in order. Credentials and URL go to the
                // control exactly as the caller supplies them.
                int returnValue = this.ocx.SendHttpRequestEx(nMethod, szID, szIp, szPort, szUsr
                    , szPwd, szUrl, szXmlCmd);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SendHttpRequest2.
        ///This method corresponds to the ocx method 'SendHttpRequest2'.
        /// </summary>
        public virtual int SendHttpRequest2(short method, string szIp, string szPort, string szUsr, string szPwd
            , string szXmlCmd, string szXmlUrl, string szFileName)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SendHttpRequest2", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // All eight arguments are forwarded in order and unchanged.
                int returnValue = this.ocx.SendHttpRequest2(method, szIp, szPort, szUsr, szPwd
                    , szXmlCmd, szXmlUrl, szFileName);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SnapshotEx.
        ///This method corresponds to the ocx method 'SnapshotEx'.
        /// </summary>
        public virtual short SnapshotEx(string strPath, string strFilename)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SnapshotEx", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SnapshotEx(strPath, strFilename);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - RenameSnapshot.
        ///This method corresponds to the ocx method 'RenameSnapshot'.
        /// </summary>
        public virtual short RenameSnapshot(string strJpgPathFile, string strPath, string strFilename)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("RenameSnapshot", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.RenameSnapshot(strJpgPathFile, strPath, strFilename);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - Play.
        ///This method corresponds to the ocx method 'Play'.
        /// </summary>
        public virtual int Play()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Play", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                int returnValue = this.ocx.Play();
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - Stop.
        ///This method corresponds to the ocx method 'Stop'.
        /// </summary>
        public virtual bool Stop()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Stop", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                bool returnValue = this.ocx.Stop();
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - Snapshot.
        ///This method corresponds to the ocx method 'Snapshot'.
        /// </summary>
        public virtual short Snapshot(string strPath)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Snapshot", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.Snapshot(strPath);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetRecord.
        ///This method corresponds to the ocx method 'SetRecord'.
        /// </summary>
        public virtual short SetRecord(short sEnable, short sStream, string strPath, short sFileType, int nMinMB)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetRecord", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // Arguments go to the control unchanged, and no validation happens here. The
                // returned short is the control's own status value.
                short returnValue = this.ocx.SetRecord(sEnable, sStream, strPath, sFileType, nMinMB);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - GetJpgfile4Motion.
        ///This method corresponds to the ocx method 'GetJpgfile4Motion'.
        /// </summary>
        public virtual short GetJpgfile4Motion(string strPath)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetJpgfile4Motion", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // The file produced for the motion request is reported through the
                // OnGetJpgfile4MotionRet event.
                short returnValue = this.ocx.GetJpgfile4Motion(strPath);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetLiveStreamID.
        ///This method corresponds to the ocx method 'SetLiveStreamID'.
        /// </summary>
        public virtual short SetLiveStreamID(short sStream)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetLiveStreamID", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetLiveStreamID(sStream);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - BrowsePath.
        ///This method corresponds to the ocx method 'BrowsePath'.
        /// </summary>
        public virtual short BrowsePath(string strPath)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("BrowsePath", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.BrowsePath(strPath);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - MoveWindow.
        ///This method corresponds to the ocx method 'MoveWindow'.
        /// </summary>
        public virtual  void MoveWindow(int x, int y, int divX, int divY)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("MoveWindow", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // Coordinates and divisors are forwarded unchanged. No check is made here for zero
                // divisors.
                this.ocx.MoveWindow(x, y, divX, divY);
            }
        }

        /// <summary>
        ///Calls the ocx method - SetEventMaskCount.
        ///This method corresponds to the ocx method 'SetEventMaskCount'.
        /// </summary>
        public virtual short SetEventMaskCount(short sCount)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventMaskCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetEventMaskCount(sCount);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetEventMaskItem.
        ///This method corresponds to the ocx method 'SetEventMaskItem'.
        /// </summary>
        public virtual short SetEventMaskItem(short sIdx, string strMaskName, short sDay, short sMinS, short sMinE)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventMaskItem", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // Passed through unchanged, with no checks on index, day or minute ranges on this
                // side.
                short returnValue = this.ocx.SetEventMaskItem(sIdx, strMaskName, sDay, sMinS, sMinE);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetEventCfgCount.
        ///This method corresponds to the ocx method 'SetEventCfgCount'.
        /// </summary>
        public virtual short SetEventCfgCount(short sCount)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventCfgCount", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetEventCfgCount(sCount);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetEventCfgItem.
        ///This method corresponds to the ocx method 'SetEventCfgItem'.
        /// </summary>
        public virtual short SetEventCfgItem(short sIdx, short sType, short sPreEnable, short sPostEnable, short sRetrgEnable
            , string strMaskName)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventCfgItem", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // Passed through unchanged. The index and flags are not checked against any count
                // set earlier through SetEventCfgCount.
                short returnValue = this.ocx.SetEventCfgItem(sIdx, sType, sPreEnable, sPostEnable, sRetrgEnable
                    , strMaskName);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetEventPrePostTime.
        ///This method corresponds to the ocx method 'SetEventPrePostTime'.
        /// </summary>
        public virtual short SetEventPrePostTime(int nPreSec, int nPostSec)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventPrePostTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // Both durations go to the control as given, so zero or negative values are not
                // rejected here.
                short returnValue = this.ocx.SetEventPrePostTime(nPreSec, nPostSec);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetEventRetrgTime.
        ///This method corresponds to the ocx method 'SetEventRetrgTime'.
        /// </summary>
        public virtual short SetEventRetrgTime(int nRetrgSec)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventRetrgTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetEventRetrgTime(nRetrgSec);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetEventStreamFilefmt.
        ///This method corresponds to the ocx method 'SetEventStreamFilefmt'.
        /// </summary>
        public virtual short SetEventStreamFilefmt(short sStream, short sFileFmt)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventStreamFilefmt", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetEventStreamFilefmt(sStream, sFileFmt);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetEventPath.
        ///This method corresponds to the ocx method 'SetEventPath'.
        /// </summary>
        public virtual short SetEventPath(string strPath)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventPath", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetEventPath(strPath);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetMachineName.
        ///This method corresponds to the ocx method 'SetMachineName'.
        /// </summary>
        public virtual short SetMachineName(string strName)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetMachineName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.SetMachineName(strName);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - SetEventFileLimit.
        ///This method corresponds to the ocx method 'SetEventFileLimit'.
        /// </summary>
        public virtual short SetEventFileLimit(int nMaxSec, int nMinMB, short sOverwrite)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetEventFileLimit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                // Limits are forwarded unchanged, with no check here for zero or negative values.
                short returnValue = this.ocx.SetEventFileLimit(nMaxSec, nMinMB, sOverwrite);
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - ResetEventContent.
        ///This method corresponds to the ocx method 'ResetEventContent'.
        /// </summary>
        public virtual short ResetEventContent()
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ResetEventContent", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                short returnValue = this.ocx.ResetEventContent();
                return returnValue;
            }
        }

        /// <summary>
        ///Calls the ocx method - AudioBroadcast.
        ///This method corresponds to the ocx method 'AudioBroadcast'.
        /// </summary>
        public virtual bool AudioBroadcast(string strUrl)
        {
            if(ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AudioBroadcast", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            else
            {
                bool returnValue = this.ocx.AudioBroadcast(strUrl);
                return returnValue;
            }
        }

        /// <summary>
        ///Create a connection point,
        ///This method overrides the corresponding method in AxHost.
        /// </summary>
        protected override void CreateSink()
        {
            // Any failure while advising is swallowed. The control still works, but none of the
            // events declared above will ever be raised, and nothing reports the failure.
            try
            {
                //Create an instance of the Events helper class that handles dispInterface callbacks
                eventMulticaster = new AxElneTec2EventMulticaster(this);
                //Advise the connection point, so that we start receiving events
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(DaltaVik._DElneTec2Events));
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        ///Tears down the connection point,
        ///This method overrides the corresponding method in AxHost.
        /// </summary>
        protected override void DetachSink()
        {
            // If CreateSink failed, cookie is null and Disconnect throws, which the empty catch
            // absorbs. Teardown therefore never throws from here.
            try
            {
                cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        ///Attaches the interfaces of the ActiveX control.
        ///This method overrides the corresponding method in AxHost.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // If GetOcx does not return an object that implements _DElneTec2, the exception is
                // swallowed and ocx stays null. Every wrapper member then throws
                // InvalidActiveXStateException instead of reporting the cast failure here.
                ocx = (DaltaVik._DElneTec2) GetOcx();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        ///This method fires the "OnGetJpgfile4MotionRet" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnGetJpgfile4MotionRet(object sender, _DElneTec2Events_OnGetJpgfile4MotionRetEvent e)
        {
            // Each Raise method invokes the handlers only when at least one is attached.
            // Unsubscribed events are silently dropped.
            if (OnGetJpgfile4MotionRet!= null)
            {
                // Handlers run on whatever thread the control delivers the callback on. The sender
                // is the one supplied by the multicaster.
                OnGetJpgfile4MotionRet(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnVideoInfo" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnVideoInfo(object sender, _DElneTec2Events_OnVideoInfoEvent e)
        {
            if (OnVideoInfo!= null)
            {
                OnVideoInfo(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnConnectionLoss" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnConnectionLoss(object sender, EventArgs e)
        {
            if (OnConnectionLoss!= null)
            {
                // This event carries no data beyond EventArgs. The control reports only that the
                // connection was lost.
                OnConnectionLoss(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnReboot" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnReboot(object sender, _DElneTec2Events_OnRebootEvent e)
        {
            if (OnReboot!= null)
            {
                OnReboot(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnIPChange" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnIPChange(object sender, _DElneTec2Events_OnIPChangeEvent e)
        {
            if (OnIPChange!= null)
            {
                OnIPChange(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnUpgrade" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnUpgrade(object sender, _DElneTec2Events_OnUpgradeEvent e)
        {
            if (OnUpgrade!= null)
            {
                OnUpgrade(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnAlarmMotion" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnAlarmMotion(object sender, _DElneTec2Events_OnAlarmMotionEvent e)
        {
            if (OnAlarmMotion!= null)
            {
                OnAlarmMotion(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "MouseDownEvent" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnMouseDownEvent(object sender, _DElneTec2Events_MouseDownEvent e)
        {
            if (MouseDownEvent!= null)
            {
                MouseDownEvent(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnSettingChange" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnSettingChange(object sender, _DElneTec2Events_OnSettingChangeEvent e)
        {
            if (OnSettingChange!= null)
            {
                OnSettingChange(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnUserSettingChange" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnUserSettingChange(object sender, _DElneTec2Events_OnUserSettingChangeEvent e)
        {
            if (OnUserSettingChange!= null)
            {
                OnUserSettingChange(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnFileOpenFail" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnFileOpenFail(object sender, _DElneTec2Events_OnFileOpenFailEvent e)
        {
            if (OnFileOpenFail!= null)
            {
                OnFileOpenFail(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnFileWriteFail" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnFileWriteFail(object sender, _DElneTec2Events_OnFileWriteFailEvent e)
        {
            if (OnFileWriteFail!= null)
            {
                OnFileWriteFail(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnDiskNotEnough" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnDiskNotEnough(object sender, _DElneTec2Events_OnDiskNotEnoughEvent e)
        {
            if (OnDiskNotEnough!= null)
            {
                OnDiskNotEnough(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnNotifySD" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnNotifySD(object sender, _DElneTec2Events_OnNotifySDEvent e)
        {
            if (OnNotifySD!= null)
            {
                OnNotifySD(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnManualRecordAutoStop" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnManualRecordAutoStop(object sender, EventArgs e)
        {
            if (OnManualRecordAutoStop!= null)
            {
                OnManualRecordAutoStop(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnAudioInAutoStop" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnAudioInAutoStop(object sender, EventArgs e)
        {
            if (OnAudioInAutoStop!= null)
            {
                OnAudioInAutoStop(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnPlaybackEnd" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnPlaybackEnd(object sender, EventArgs e)
        {
            if (OnPlaybackEnd!= null)
            {
                // Raised with plain EventArgs, so handlers learn only that playback ended. It
                // pairs with OnPlaybackBegin for searches started through the Search methods.
                OnPlaybackEnd(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnPlaybackBegin" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnPlaybackBegin(object sender, EventArgs e)
        {
            if (OnPlaybackBegin!= null)
            {
                OnPlaybackBegin(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnHttpRequestResponse" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnHttpRequestResponse(object sender, _DElneTec2Events_OnHttpRequestResponseEvent e)
        {
            if (OnHttpRequestResponse!= null)
            {
                // This completes a SendHttpRequest-style call. The event arguments carry whatever
                // the control reports back.
                OnHttpRequestResponse(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnWmLBtnUp" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnWmLBtnUp(object sender, _DElneTec2Events_OnWmLBtnUpEvent e)
        {
            if (OnWmLBtnUp!= null)
            {
                OnWmLBtnUp(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnEKB200Msg" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnEKB200Msg(object sender, _DElneTec2Events_OnEKB200MsgEvent e)
        {
            if (OnEKB200Msg!= null)
            {
                OnEKB200Msg(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnUpnpDeviceList" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnUpnpDeviceList(object sender, _DElneTec2Events_OnUpnpDeviceListEvent e)
        {
            if (OnUpnpDeviceList!= null)
            {
                OnUpnpDeviceList(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnFileUnsupport" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnFileUnsupport(object sender, _DElneTec2Events_OnFileUnsupportEvent e)
        {
            if (OnFileUnsupport!= null)
            {
                OnFileUnsupport(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnNevioAskOverWrite" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnNevioAskOverWrite(object sender, EventArgs e)
        {
            if (OnNevioAskOverWrite!= null)
            {
                OnNevioAskOverWrite(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnProbeDeviceResponse" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnProbeDeviceResponse(object sender, _DElneTec2Events_OnProbeDeviceResponseEvent e)
        {
            if (OnProbeDeviceResponse!= null)
            {
                OnProbeDeviceResponse(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnAutoTrack" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnAutoTrack(object sender, _DElneTec2Events_OnAutoTrackEvent e)
        {
            if (OnAutoTrack!= null)
            {
                OnAutoTrack(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnVideoLoss" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnVideoLoss(object sender, _DElneTec2Events_OnVideoLossEvent e)
        {
            if (OnVideoLoss!= null)
            {
                OnVideoLoss(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnAskCloseStream" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnAskCloseStream(object sender, _DElneTec2Events_OnAskCloseStreamEvent e)
        {
            if (OnAskCloseStream!= null)
            {
                OnAskCloseStream(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnPingResult" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnPingResult(object sender, _DElneTec2Events_OnPingResultEvent e)
        {
            if (OnPingResult!= null)
            {
                // This completes a SendPingRequest call.
                OnPingResult(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "DblClick" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnDblClick(object sender, EventArgs e)
        {
            if (DblClick!= null)
            {
                DblClick(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnRtspStreamLoss" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnRtspStreamLoss(object sender, EventArgs e)
        {
            if (OnRtspStreamLoss!= null)
            {
                OnRtspStreamLoss(sender, e);
            }
        }

        /// <summary>
        ///This method fires the "OnRecStatus" event wrapper in the AxHost.
        /// </summary>
        internal void RaiseOnOnRecStatus(object sender, _DElneTec2Events_OnRecStatusEvent e)
        {
            if (OnRecStatus!= null)
            {
                OnRecStatus(sender, e);
            }
        }
    }
}
