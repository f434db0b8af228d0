namespace LightWeightOcxLib
{
	/// <summary>
	/// The coclass interface: `New LightWeightOcx()` creates a LightWeightOcxClass, whose members
	/// are those of the dispatch interface and whose events are those of _DLightWeightOcxEvents.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("4bb87984-3ed9-4c61-97a7-f7db78715c2c")]
	[System.Runtime.InteropServices.CoClass(typeof(LightWeightOcxClass))]
	public interface LightWeightOcx : _DLightWeightOcx, _DLightWeightOcxEvents_Event
	{
	}

	/// <summary>
	/// The .NET events of the event interface; the runtime binds them to the control's connection
	/// point through _DLightWeightOcxEvents_EventProvider.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	[System.Runtime.InteropServices.ComEventInterface(typeof(_DLightWeightOcxEvents), typeof(_DLightWeightOcxEvents_EventProvider))]
	public interface _DLightWeightOcxEvents_Event
	{
		event _DLightWeightOcxEvents_OnConnectionLossEventHandler OnConnectionLoss;
		event _DLightWeightOcxEvents_ArchiveStatusEventEventHandler ArchiveStatusEvent;
		event _DLightWeightOcxEvents_EventSearchDataEventHandler EventSearchData;
		event _DLightWeightOcxEvents_UploadStatusEventHandler UploadStatus;
		event _DLightWeightOcxEvents_CaptureFrameEventHandler CaptureFrame;
		event _DLightWeightOcxEvents_GetGPSInfoEventHandler GetGPSInfo;
		event _DLightWeightOcxEvents_GetFrameTimeEventHandler GetFrameTime;
	}

	public partial class LightWeightOcxClass
	{
		public virtual extern event _DLightWeightOcxEvents_OnConnectionLossEventHandler OnConnectionLoss;
		public virtual extern event _DLightWeightOcxEvents_ArchiveStatusEventEventHandler ArchiveStatusEvent;
		public virtual extern event _DLightWeightOcxEvents_EventSearchDataEventHandler EventSearchData;
		public virtual extern event _DLightWeightOcxEvents_UploadStatusEventHandler UploadStatus;
		public virtual extern event _DLightWeightOcxEvents_CaptureFrameEventHandler CaptureFrame;
		public virtual extern event _DLightWeightOcxEvents_GetGPSInfoEventHandler GetGPSInfo;
		public virtual extern event _DLightWeightOcxEvents_GetFrameTimeEventHandler GetFrameTime;
	}

	/// <summary>
	/// Binds the provider's add_/remove_ methods to the events of _DLightWeightOcxEvents_Event.
	/// </summary>
	internal sealed partial class _DLightWeightOcxEvents_EventProvider
	{
		event _DLightWeightOcxEvents_OnConnectionLossEventHandler _DLightWeightOcxEvents_Event.OnConnectionLoss { add { add_OnConnectionLoss(value); } remove { remove_OnConnectionLoss(value); } }
		event _DLightWeightOcxEvents_ArchiveStatusEventEventHandler _DLightWeightOcxEvents_Event.ArchiveStatusEvent { add { add_ArchiveStatusEvent(value); } remove { remove_ArchiveStatusEvent(value); } }
		event _DLightWeightOcxEvents_EventSearchDataEventHandler _DLightWeightOcxEvents_Event.EventSearchData { add { add_EventSearchData(value); } remove { remove_EventSearchData(value); } }
		event _DLightWeightOcxEvents_UploadStatusEventHandler _DLightWeightOcxEvents_Event.UploadStatus { add { add_UploadStatus(value); } remove { remove_UploadStatus(value); } }
		event _DLightWeightOcxEvents_CaptureFrameEventHandler _DLightWeightOcxEvents_Event.CaptureFrame { add { add_CaptureFrame(value); } remove { remove_CaptureFrame(value); } }
		event _DLightWeightOcxEvents_GetGPSInfoEventHandler _DLightWeightOcxEvents_Event.GetGPSInfo { add { add_GetGPSInfo(value); } remove { remove_GetGPSInfo(value); } }
		event _DLightWeightOcxEvents_GetFrameTimeEventHandler _DLightWeightOcxEvents_Event.GetFrameTime { add { add_GetFrameTime(value); } remove { remove_GetFrameTime(value); } }
	}
}
