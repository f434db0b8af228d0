namespace DaltaVik
{
	/// <summary>
	/// The coclass interface: `New ElneTec2()` creates a ElneTec2Class, with the members of the dispatch
	/// interface and the events of _DElneTec2Events.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("F25F39F4-3608-49FB-8FBB-23424F83C71F")]
	[System.Runtime.InteropServices.CoClass(typeof(ElneTec2Class))]
	public interface ElneTec2 : _DElneTec2, _DElneTec2Events_Event
	{
	}

	/// <summary>
	/// The .NET events of the event interface; the runtime binds them to the control's connection
	/// point through _DElneTec2Events_EventProvider.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	[System.Runtime.InteropServices.ComEventInterface(typeof(_DElneTec2Events), typeof(_DElneTec2Events_EventProvider))]
	public interface _DElneTec2Events_Event
	{
		event _DElneTec2Events_OnGetJpgfile4MotionRetEventHandler OnGetJpgfile4MotionRet;
		event _DElneTec2Events_OnVideoInfoEventHandler OnVideoInfo;
		event _DElneTec2Events_OnConnectionLossEventHandler OnConnectionLoss;
		event _DElneTec2Events_OnRebootEventHandler OnReboot;
		event _DElneTec2Events_OnIPChangeEventHandler OnIPChange;
		event _DElneTec2Events_OnUpgradeEventHandler OnUpgrade;
		event _DElneTec2Events_OnAlarmMotionEventHandler OnAlarmMotion;
		event _DElneTec2Events_MouseDownEventHandler MouseDown;
		event _DElneTec2Events_OnSettingChangeEventHandler OnSettingChange;
		event _DElneTec2Events_OnUserSettingChangeEventHandler OnUserSettingChange;
		event _DElneTec2Events_OnFileOpenFailEventHandler OnFileOpenFail;
		event _DElneTec2Events_OnFileWriteFailEventHandler OnFileWriteFail;
		event _DElneTec2Events_OnDiskNotEnoughEventHandler OnDiskNotEnough;
		event _DElneTec2Events_OnNotifySDEventHandler OnNotifySD;
		event _DElneTec2Events_OnManualRecordAutoStopEventHandler OnManualRecordAutoStop;
		event _DElneTec2Events_OnAudioInAutoStopEventHandler OnAudioInAutoStop;
		event _DElneTec2Events_OnPlaybackEndEventHandler OnPlaybackEnd;
		event _DElneTec2Events_OnPlaybackBeginEventHandler OnPlaybackBegin;
		event _DElneTec2Events_OnHttpRequestResponseEventHandler OnHttpRequestResponse;
		event _DElneTec2Events_OnWmLBtnUpEventHandler OnWmLBtnUp;
		event _DElneTec2Events_OnEKB200MsgEventHandler OnEKB200Msg;
		event _DElneTec2Events_OnUpnpDeviceListEventHandler OnUpnpDeviceList;
		event _DElneTec2Events_OnFileUnsupportEventHandler OnFileUnsupport;
		event _DElneTec2Events_OnNevioAskOverWriteEventHandler OnNevioAskOverWrite;
		event _DElneTec2Events_OnProbeDeviceResponseEventHandler OnProbeDeviceResponse;
		event _DElneTec2Events_OnAutoTrackEventHandler OnAutoTrack;
		event _DElneTec2Events_OnVideoLossEventHandler OnVideoLoss;
		event _DElneTec2Events_OnAskCloseStreamEventHandler OnAskCloseStream;
		event _DElneTec2Events_OnPingResultEventHandler OnPingResult;
		event _DElneTec2Events_DblClickEventHandler DblClick;
		event _DElneTec2Events_OnRtspStreamLossEventHandler OnRtspStreamLoss;
		event _DElneTec2Events_OnRecStatusEventHandler OnRecStatus;
	}

	/// <summary>The connection settings the Ax wrapper reads and writes (DispIds 1-6).</summary>
	public partial interface _DElneTec2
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

	public partial class ElneTec2Class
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
		public virtual extern event _DElneTec2Events_OnGetJpgfile4MotionRetEventHandler OnGetJpgfile4MotionRet;
		public virtual extern event _DElneTec2Events_OnVideoInfoEventHandler OnVideoInfo;
		public virtual extern event _DElneTec2Events_OnConnectionLossEventHandler OnConnectionLoss;
		public virtual extern event _DElneTec2Events_OnRebootEventHandler OnReboot;
		public virtual extern event _DElneTec2Events_OnIPChangeEventHandler OnIPChange;
		public virtual extern event _DElneTec2Events_OnUpgradeEventHandler OnUpgrade;
		public virtual extern event _DElneTec2Events_OnAlarmMotionEventHandler OnAlarmMotion;
		public virtual extern event _DElneTec2Events_MouseDownEventHandler MouseDown;
		public virtual extern event _DElneTec2Events_OnSettingChangeEventHandler OnSettingChange;
		public virtual extern event _DElneTec2Events_OnUserSettingChangeEventHandler OnUserSettingChange;
		public virtual extern event _DElneTec2Events_OnFileOpenFailEventHandler OnFileOpenFail;
		public virtual extern event _DElneTec2Events_OnFileWriteFailEventHandler OnFileWriteFail;
		public virtual extern event _DElneTec2Events_OnDiskNotEnoughEventHandler OnDiskNotEnough;
		public virtual extern event _DElneTec2Events_OnNotifySDEventHandler OnNotifySD;
		public virtual extern event _DElneTec2Events_OnManualRecordAutoStopEventHandler OnManualRecordAutoStop;
		public virtual extern event _DElneTec2Events_OnAudioInAutoStopEventHandler OnAudioInAutoStop;
		public virtual extern event _DElneTec2Events_OnPlaybackEndEventHandler OnPlaybackEnd;
		public virtual extern event _DElneTec2Events_OnPlaybackBeginEventHandler OnPlaybackBegin;
		public virtual extern event _DElneTec2Events_OnHttpRequestResponseEventHandler OnHttpRequestResponse;
		public virtual extern event _DElneTec2Events_OnWmLBtnUpEventHandler OnWmLBtnUp;
		public virtual extern event _DElneTec2Events_OnEKB200MsgEventHandler OnEKB200Msg;
		public virtual extern event _DElneTec2Events_OnUpnpDeviceListEventHandler OnUpnpDeviceList;
		public virtual extern event _DElneTec2Events_OnFileUnsupportEventHandler OnFileUnsupport;
		public virtual extern event _DElneTec2Events_OnNevioAskOverWriteEventHandler OnNevioAskOverWrite;
		public virtual extern event _DElneTec2Events_OnProbeDeviceResponseEventHandler OnProbeDeviceResponse;
		public virtual extern event _DElneTec2Events_OnAutoTrackEventHandler OnAutoTrack;
		public virtual extern event _DElneTec2Events_OnVideoLossEventHandler OnVideoLoss;
		public virtual extern event _DElneTec2Events_OnAskCloseStreamEventHandler OnAskCloseStream;
		public virtual extern event _DElneTec2Events_OnPingResultEventHandler OnPingResult;
		public virtual extern event _DElneTec2Events_DblClickEventHandler DblClick;
		public virtual extern event _DElneTec2Events_OnRtspStreamLossEventHandler OnRtspStreamLoss;
		public virtual extern event _DElneTec2Events_OnRecStatusEventHandler OnRecStatus;
	}

	/// <summary>
	/// Binds the provider's add_/remove_ methods to the events of _DElneTec2Events_Event.
	/// </summary>
	internal sealed partial class _DElneTec2Events_EventProvider
	{
		event _DElneTec2Events_OnGetJpgfile4MotionRetEventHandler _DElneTec2Events_Event.OnGetJpgfile4MotionRet { add { add_OnGetJpgfile4MotionRet(value); } remove { remove_OnGetJpgfile4MotionRet(value); } }
		event _DElneTec2Events_OnVideoInfoEventHandler _DElneTec2Events_Event.OnVideoInfo { add { add_OnVideoInfo(value); } remove { remove_OnVideoInfo(value); } }
		event _DElneTec2Events_OnConnectionLossEventHandler _DElneTec2Events_Event.OnConnectionLoss { add { add_OnConnectionLoss(value); } remove { remove_OnConnectionLoss(value); } }
		event _DElneTec2Events_OnRebootEventHandler _DElneTec2Events_Event.OnReboot { add { add_OnReboot(value); } remove { remove_OnReboot(value); } }
		event _DElneTec2Events_OnIPChangeEventHandler _DElneTec2Events_Event.OnIPChange { add { add_OnIPChange(value); } remove { remove_OnIPChange(value); } }
		event _DElneTec2Events_OnUpgradeEventHandler _DElneTec2Events_Event.OnUpgrade { add { add_OnUpgrade(value); } remove { remove_OnUpgrade(value); } }
		event _DElneTec2Events_OnAlarmMotionEventHandler _DElneTec2Events_Event.OnAlarmMotion { add { add_OnAlarmMotion(value); } remove { remove_OnAlarmMotion(value); } }
		event _DElneTec2Events_MouseDownEventHandler _DElneTec2Events_Event.MouseDown { add { add_MouseDown(value); } remove { remove_MouseDown(value); } }
		event _DElneTec2Events_OnSettingChangeEventHandler _DElneTec2Events_Event.OnSettingChange { add { add_OnSettingChange(value); } remove { remove_OnSettingChange(value); } }
		event _DElneTec2Events_OnUserSettingChangeEventHandler _DElneTec2Events_Event.OnUserSettingChange { add { add_OnUserSettingChange(value); } remove { remove_OnUserSettingChange(value); } }
		event _DElneTec2Events_OnFileOpenFailEventHandler _DElneTec2Events_Event.OnFileOpenFail { add { add_OnFileOpenFail(value); } remove { remove_OnFileOpenFail(value); } }
		event _DElneTec2Events_OnFileWriteFailEventHandler _DElneTec2Events_Event.OnFileWriteFail { add { add_OnFileWriteFail(value); } remove { remove_OnFileWriteFail(value); } }
		event _DElneTec2Events_OnDiskNotEnoughEventHandler _DElneTec2Events_Event.OnDiskNotEnough { add { add_OnDiskNotEnough(value); } remove { remove_OnDiskNotEnough(value); } }
		event _DElneTec2Events_OnNotifySDEventHandler _DElneTec2Events_Event.OnNotifySD { add { add_OnNotifySD(value); } remove { remove_OnNotifySD(value); } }
		event _DElneTec2Events_OnManualRecordAutoStopEventHandler _DElneTec2Events_Event.OnManualRecordAutoStop { add { add_OnManualRecordAutoStop(value); } remove { remove_OnManualRecordAutoStop(value); } }
		event _DElneTec2Events_OnAudioInAutoStopEventHandler _DElneTec2Events_Event.OnAudioInAutoStop { add { add_OnAudioInAutoStop(value); } remove { remove_OnAudioInAutoStop(value); } }
		event _DElneTec2Events_OnPlaybackEndEventHandler _DElneTec2Events_Event.OnPlaybackEnd { add { add_OnPlaybackEnd(value); } remove { remove_OnPlaybackEnd(value); } }
		event _DElneTec2Events_OnPlaybackBeginEventHandler _DElneTec2Events_Event.OnPlaybackBegin { add { add_OnPlaybackBegin(value); } remove { remove_OnPlaybackBegin(value); } }
		event _DElneTec2Events_OnHttpRequestResponseEventHandler _DElneTec2Events_Event.OnHttpRequestResponse { add { add_OnHttpRequestResponse(value); } remove { remove_OnHttpRequestResponse(value); } }
		event _DElneTec2Events_OnWmLBtnUpEventHandler _DElneTec2Events_Event.OnWmLBtnUp { add { add_OnWmLBtnUp(value); } remove { remove_OnWmLBtnUp(value); } }
		event _DElneTec2Events_OnEKB200MsgEventHandler _DElneTec2Events_Event.OnEKB200Msg { add { add_OnEKB200Msg(value); } remove { remove_OnEKB200Msg(value); } }
		event _DElneTec2Events_OnUpnpDeviceListEventHandler _DElneTec2Events_Event.OnUpnpDeviceList { add { add_OnUpnpDeviceList(value); } remove { remove_OnUpnpDeviceList(value); } }
		event _DElneTec2Events_OnFileUnsupportEventHandler _DElneTec2Events_Event.OnFileUnsupport { add { add_OnFileUnsupport(value); } remove { remove_OnFileUnsupport(value); } }
		event _DElneTec2Events_OnNevioAskOverWriteEventHandler _DElneTec2Events_Event.OnNevioAskOverWrite { add { add_OnNevioAskOverWrite(value); } remove { remove_OnNevioAskOverWrite(value); } }
		event _DElneTec2Events_OnProbeDeviceResponseEventHandler _DElneTec2Events_Event.OnProbeDeviceResponse { add { add_OnProbeDeviceResponse(value); } remove { remove_OnProbeDeviceResponse(value); } }
		event _DElneTec2Events_OnAutoTrackEventHandler _DElneTec2Events_Event.OnAutoTrack { add { add_OnAutoTrack(value); } remove { remove_OnAutoTrack(value); } }
		event _DElneTec2Events_OnVideoLossEventHandler _DElneTec2Events_Event.OnVideoLoss { add { add_OnVideoLoss(value); } remove { remove_OnVideoLoss(value); } }
		event _DElneTec2Events_OnAskCloseStreamEventHandler _DElneTec2Events_Event.OnAskCloseStream { add { add_OnAskCloseStream(value); } remove { remove_OnAskCloseStream(value); } }
		event _DElneTec2Events_OnPingResultEventHandler _DElneTec2Events_Event.OnPingResult { add { add_OnPingResult(value); } remove { remove_OnPingResult(value); } }
		event _DElneTec2Events_DblClickEventHandler _DElneTec2Events_Event.DblClick { add { add_DblClick(value); } remove { remove_DblClick(value); } }
		event _DElneTec2Events_OnRtspStreamLossEventHandler _DElneTec2Events_Event.OnRtspStreamLoss { add { add_OnRtspStreamLoss(value); } remove { remove_OnRtspStreamLoss(value); } }
		event _DElneTec2Events_OnRecStatusEventHandler _DElneTec2Events_Event.OnRecStatus { add { add_OnRecStatus(value); } remove { remove_OnRecStatus(value); } }
	}
}
