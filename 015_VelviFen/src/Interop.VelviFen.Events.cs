namespace VelviFen
{
	/// <summary>
	/// The coclass interface: `New ElneTec3()` creates a ElneTec3Class, with the members of the dispatch
	/// interface and the events of _DElneTec3Events.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("76B6D2EB-610F-4902-B550-E7ECF17526D5")]
	[System.Runtime.InteropServices.CoClass(typeof(ElneTec3Class))]
	public interface ElneTec3 : _DElneTec3, _DElneTec3Events_Event
	{
	}

	/// <summary>
	/// The .NET events of the event interface; the runtime binds them to the control's connection
	/// point through _DElneTec3Events_EventProvider.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	[System.Runtime.InteropServices.ComEventInterface(typeof(_DElneTec3Events), typeof(_DElneTec3Events_EventProvider))]
	public interface _DElneTec3Events_Event
	{
		event _DElneTec3Events_OnHttpRequestResponseEventHandler OnHttpRequestResponse;
		event _DElneTec3Events_OnMultiRtspStrmLossEventHandler OnMultiRtspStrmLoss;
		event _DElneTec3Events_OnPlaybackEndEventHandler OnPlaybackEnd;
		event _DElneTec3Events_OnVideoInfoEventHandler OnVideoInfo;
		event _DElneTec3Events_OnConnectionLossEventHandler OnConnectionLoss;
		event _DElneTec3Events_OnRebootEventHandler OnReboot;
		event _DElneTec3Events_OnIPChangeEventHandler OnIPChange;
		event _DElneTec3Events_OnUpgradeEventHandler OnUpgrade;
		event _DElneTec3Events_OnAlarmMotionEventHandler OnAlarmMotion;
		event _DElneTec3Events_MouseDownEventHandler MouseDown;
		event _DElneTec3Events_OnSettingChangeEventHandler OnSettingChange;
		event _DElneTec3Events_OnUserSettingChangeEventHandler OnUserSettingChange;
		event _DElneTec3Events_OnFileOpenFailEventHandler OnFileOpenFail;
		event _DElneTec3Events_OnFileWriteFailEventHandler OnFileWriteFail;
		event _DElneTec3Events_OnDiskNotEnoughEventHandler OnDiskNotEnough;
		event _DElneTec3Events_OnNotifySDEventHandler OnNotifySD;
		event _DElneTec3Events_OnManualRecordAutoStopEventHandler OnManualRecordAutoStop;
		event _DElneTec3Events_OnAudioInAutoStopEventHandler OnAudioInAutoStop;
		event _DElneTec3Events_OnWmLBtnUpEventHandler OnWmLBtnUp;
		event _DElneTec3Events_OnEKB200MsgEventHandler OnEKB200Msg;
		event _DElneTec3Events_OnUpnpDeviceListEventHandler OnUpnpDeviceList;
		event _DElneTec3Events_OnNevioAskOverWriteEventHandler OnNevioAskOverWrite;
		event _DElneTec3Events_OnProbeDeviceResponseEventHandler OnProbeDeviceResponse;
		event _DElneTec3Events_OnAutoTrackEventHandler OnAutoTrack;
		event _DElneTec3Events_OnVideoLossEventHandler OnVideoLoss;
		event _DElneTec3Events_OnAskCloseStreamEventHandler OnAskCloseStream;
		event _DElneTec3Events_OnPingResultEventHandler OnPingResult;
		event _DElneTec3Events_DblClickEventHandler DblClick;
		event _DElneTec3Events_OnRtspStreamLossEventHandler OnRtspStreamLoss;
		event _DElneTec3Events_OnGetJpgfile4MotionRetEventHandler OnGetJpgfile4MotionRet;
		event _DElneTec3Events_OnRecStatusEventHandler OnRecStatus;
		event _DElneTec3Events_OnWheelZoomEventHandler OnWheelZoom;
		event _DElneTec3Events_OnDebugInfoEventHandler OnDebugInfo;
		event _DElneTec3Events_OnPlaybackStatusEventHandler OnPlaybackStatus;
		event _DElneTec3Events_OnFanFailEventHandler OnFanFail;
	}

	/// <summary>The connection settings the Ax wrapper reads and writes (DispIds 1-6).</summary>
	public partial interface _DElneTec3
	{
		[System.Runtime.InteropServices.DispId(1)]
		string Source { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		[System.Runtime.InteropServices.DispId(2)]
		string Username { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		[System.Runtime.InteropServices.DispId(3)]
		string Password { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		[System.Runtime.InteropServices.DispId(4)]
		string RecordPath { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		[System.Runtime.InteropServices.DispId(5)]
		string Model { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		[System.Runtime.InteropServices.DispId(6)]
		string Cid { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
	}

	public partial class ElneTec3Class
	{
		[System.Runtime.InteropServices.DispId(1)]
		public virtual extern string Source { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		[System.Runtime.InteropServices.DispId(2)]
		public virtual extern string Username { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		[System.Runtime.InteropServices.DispId(3)]
		public virtual extern string Password { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		[System.Runtime.InteropServices.DispId(4)]
		public virtual extern string RecordPath { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		[System.Runtime.InteropServices.DispId(5)]
		public virtual extern string Model { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		[System.Runtime.InteropServices.DispId(6)]
		public virtual extern string Cid { [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] get; [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] set; }
		public virtual extern event _DElneTec3Events_OnHttpRequestResponseEventHandler OnHttpRequestResponse;
		public virtual extern event _DElneTec3Events_OnMultiRtspStrmLossEventHandler OnMultiRtspStrmLoss;
		public virtual extern event _DElneTec3Events_OnPlaybackEndEventHandler OnPlaybackEnd;
		public virtual extern event _DElneTec3Events_OnVideoInfoEventHandler OnVideoInfo;
		public virtual extern event _DElneTec3Events_OnConnectionLossEventHandler OnConnectionLoss;
		public virtual extern event _DElneTec3Events_OnRebootEventHandler OnReboot;
		public virtual extern event _DElneTec3Events_OnIPChangeEventHandler OnIPChange;
		public virtual extern event _DElneTec3Events_OnUpgradeEventHandler OnUpgrade;
		public virtual extern event _DElneTec3Events_OnAlarmMotionEventHandler OnAlarmMotion;
		public virtual extern event _DElneTec3Events_MouseDownEventHandler MouseDown;
		public virtual extern event _DElneTec3Events_OnSettingChangeEventHandler OnSettingChange;
		public virtual extern event _DElneTec3Events_OnUserSettingChangeEventHandler OnUserSettingChange;
		public virtual extern event _DElneTec3Events_OnFileOpenFailEventHandler OnFileOpenFail;
		public virtual extern event _DElneTec3Events_OnFileWriteFailEventHandler OnFileWriteFail;
		public virtual extern event _DElneTec3Events_OnDiskNotEnoughEventHandler OnDiskNotEnough;
		public virtual extern event _DElneTec3Events_OnNotifySDEventHandler OnNotifySD;
		public virtual extern event _DElneTec3Events_OnManualRecordAutoStopEventHandler OnManualRecordAutoStop;
		public virtual extern event _DElneTec3Events_OnAudioInAutoStopEventHandler OnAudioInAutoStop;
		public virtual extern event _DElneTec3Events_OnWmLBtnUpEventHandler OnWmLBtnUp;
		public virtual extern event _DElneTec3Events_OnEKB200MsgEventHandler OnEKB200Msg;
		public virtual extern event _DElneTec3Events_OnUpnpDeviceListEventHandler OnUpnpDeviceList;
		public virtual extern event _DElneTec3Events_OnNevioAskOverWriteEventHandler OnNevioAskOverWrite;
		public virtual extern event _DElneTec3Events_OnProbeDeviceResponseEventHandler OnProbeDeviceResponse;
		public virtual extern event _DElneTec3Events_OnAutoTrackEventHandler OnAutoTrack;
		public virtual extern event _DElneTec3Events_OnVideoLossEventHandler OnVideoLoss;
		public virtual extern event _DElneTec3Events_OnAskCloseStreamEventHandler OnAskCloseStream;
		public virtual extern event _DElneTec3Events_OnPingResultEventHandler OnPingResult;
		public virtual extern event _DElneTec3Events_DblClickEventHandler DblClick;
		public virtual extern event _DElneTec3Events_OnRtspStreamLossEventHandler OnRtspStreamLoss;
		public virtual extern event _DElneTec3Events_OnGetJpgfile4MotionRetEventHandler OnGetJpgfile4MotionRet;
		public virtual extern event _DElneTec3Events_OnRecStatusEventHandler OnRecStatus;
		public virtual extern event _DElneTec3Events_OnWheelZoomEventHandler OnWheelZoom;
		public virtual extern event _DElneTec3Events_OnDebugInfoEventHandler OnDebugInfo;
		public virtual extern event _DElneTec3Events_OnPlaybackStatusEventHandler OnPlaybackStatus;
		public virtual extern event _DElneTec3Events_OnFanFailEventHandler OnFanFail;
	}

	/// <summary>
	/// Binds the provider's add_/remove_ methods to the events of _DElneTec3Events_Event.
	/// </summary>
	internal sealed partial class _DElneTec3Events_EventProvider
	{
		event _DElneTec3Events_OnHttpRequestResponseEventHandler _DElneTec3Events_Event.OnHttpRequestResponse { add { add_OnHttpRequestResponse(value); } remove { remove_OnHttpRequestResponse(value); } }
		event _DElneTec3Events_OnMultiRtspStrmLossEventHandler _DElneTec3Events_Event.OnMultiRtspStrmLoss { add { add_OnMultiRtspStrmLoss(value); } remove { remove_OnMultiRtspStrmLoss(value); } }
		event _DElneTec3Events_OnPlaybackEndEventHandler _DElneTec3Events_Event.OnPlaybackEnd { add { add_OnPlaybackEnd(value); } remove { remove_OnPlaybackEnd(value); } }
		event _DElneTec3Events_OnVideoInfoEventHandler _DElneTec3Events_Event.OnVideoInfo { add { add_OnVideoInfo(value); } remove { remove_OnVideoInfo(value); } }
		event _DElneTec3Events_OnConnectionLossEventHandler _DElneTec3Events_Event.OnConnectionLoss { add { add_OnConnectionLoss(value); } remove { remove_OnConnectionLoss(value); } }
		event _DElneTec3Events_OnRebootEventHandler _DElneTec3Events_Event.OnReboot { add { add_OnReboot(value); } remove { remove_OnReboot(value); } }
		event _DElneTec3Events_OnIPChangeEventHandler _DElneTec3Events_Event.OnIPChange { add { add_OnIPChange(value); } remove { remove_OnIPChange(value); } }
		event _DElneTec3Events_OnUpgradeEventHandler _DElneTec3Events_Event.OnUpgrade { add { add_OnUpgrade(value); } remove { remove_OnUpgrade(value); } }
		event _DElneTec3Events_OnAlarmMotionEventHandler _DElneTec3Events_Event.OnAlarmMotion { add { add_OnAlarmMotion(value); } remove { remove_OnAlarmMotion(value); } }
		event _DElneTec3Events_MouseDownEventHandler _DElneTec3Events_Event.MouseDown { add { add_MouseDown(value); } remove { remove_MouseDown(value); } }
		event _DElneTec3Events_OnSettingChangeEventHandler _DElneTec3Events_Event.OnSettingChange { add { add_OnSettingChange(value); } remove { remove_OnSettingChange(value); } }
		event _DElneTec3Events_OnUserSettingChangeEventHandler _DElneTec3Events_Event.OnUserSettingChange { add { add_OnUserSettingChange(value); } remove { remove_OnUserSettingChange(value); } }
		event _DElneTec3Events_OnFileOpenFailEventHandler _DElneTec3Events_Event.OnFileOpenFail { add { add_OnFileOpenFail(value); } remove { remove_OnFileOpenFail(value); } }
		event _DElneTec3Events_OnFileWriteFailEventHandler _DElneTec3Events_Event.OnFileWriteFail { add { add_OnFileWriteFail(value); } remove { remove_OnFileWriteFail(value); } }
		event _DElneTec3Events_OnDiskNotEnoughEventHandler _DElneTec3Events_Event.OnDiskNotEnough { add { add_OnDiskNotEnough(value); } remove { remove_OnDiskNotEnough(value); } }
		event _DElneTec3Events_OnNotifySDEventHandler _DElneTec3Events_Event.OnNotifySD { add { add_OnNotifySD(value); } remove { remove_OnNotifySD(value); } }
		event _DElneTec3Events_OnManualRecordAutoStopEventHandler _DElneTec3Events_Event.OnManualRecordAutoStop { add { add_OnManualRecordAutoStop(value); } remove { remove_OnManualRecordAutoStop(value); } }
		event _DElneTec3Events_OnAudioInAutoStopEventHandler _DElneTec3Events_Event.OnAudioInAutoStop { add { add_OnAudioInAutoStop(value); } remove { remove_OnAudioInAutoStop(value); } }
		event _DElneTec3Events_OnWmLBtnUpEventHandler _DElneTec3Events_Event.OnWmLBtnUp { add { add_OnWmLBtnUp(value); } remove { remove_OnWmLBtnUp(value); } }
		event _DElneTec3Events_OnEKB200MsgEventHandler _DElneTec3Events_Event.OnEKB200Msg { add { add_OnEKB200Msg(value); } remove { remove_OnEKB200Msg(value); } }
		event _DElneTec3Events_OnUpnpDeviceListEventHandler _DElneTec3Events_Event.OnUpnpDeviceList { add { add_OnUpnpDeviceList(value); } remove { remove_OnUpnpDeviceList(value); } }
		event _DElneTec3Events_OnNevioAskOverWriteEventHandler _DElneTec3Events_Event.OnNevioAskOverWrite { add { add_OnNevioAskOverWrite(value); } remove { remove_OnNevioAskOverWrite(value); } }
		event _DElneTec3Events_OnProbeDeviceResponseEventHandler _DElneTec3Events_Event.OnProbeDeviceResponse { add { add_OnProbeDeviceResponse(value); } remove { remove_OnProbeDeviceResponse(value); } }
		event _DElneTec3Events_OnAutoTrackEventHandler _DElneTec3Events_Event.OnAutoTrack { add { add_OnAutoTrack(value); } remove { remove_OnAutoTrack(value); } }
		event _DElneTec3Events_OnVideoLossEventHandler _DElneTec3Events_Event.OnVideoLoss { add { add_OnVideoLoss(value); } remove { remove_OnVideoLoss(value); } }
		event _DElneTec3Events_OnAskCloseStreamEventHandler _DElneTec3Events_Event.OnAskCloseStream { add { add_OnAskCloseStream(value); } remove { remove_OnAskCloseStream(value); } }
		event _DElneTec3Events_OnPingResultEventHandler _DElneTec3Events_Event.OnPingResult { add { add_OnPingResult(value); } remove { remove_OnPingResult(value); } }
		event _DElneTec3Events_DblClickEventHandler _DElneTec3Events_Event.DblClick { add { add_DblClick(value); } remove { remove_DblClick(value); } }
		event _DElneTec3Events_OnRtspStreamLossEventHandler _DElneTec3Events_Event.OnRtspStreamLoss { add { add_OnRtspStreamLoss(value); } remove { remove_OnRtspStreamLoss(value); } }
		event _DElneTec3Events_OnGetJpgfile4MotionRetEventHandler _DElneTec3Events_Event.OnGetJpgfile4MotionRet { add { add_OnGetJpgfile4MotionRet(value); } remove { remove_OnGetJpgfile4MotionRet(value); } }
		event _DElneTec3Events_OnRecStatusEventHandler _DElneTec3Events_Event.OnRecStatus { add { add_OnRecStatus(value); } remove { remove_OnRecStatus(value); } }
		event _DElneTec3Events_OnWheelZoomEventHandler _DElneTec3Events_Event.OnWheelZoom { add { add_OnWheelZoom(value); } remove { remove_OnWheelZoom(value); } }
		event _DElneTec3Events_OnDebugInfoEventHandler _DElneTec3Events_Event.OnDebugInfo { add { add_OnDebugInfo(value); } remove { remove_OnDebugInfo(value); } }
		event _DElneTec3Events_OnPlaybackStatusEventHandler _DElneTec3Events_Event.OnPlaybackStatus { add { add_OnPlaybackStatus(value); } remove { remove_OnPlaybackStatus(value); } }
		event _DElneTec3Events_OnFanFailEventHandler _DElneTec3Events_Event.OnFanFail { add { add_OnFanFail(value); } remove { remove_OnFanFail(value); } }
	}
}
