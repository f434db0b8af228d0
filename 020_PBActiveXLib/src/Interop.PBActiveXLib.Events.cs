namespace PBActiveXLib
{
	/// <summary>
	/// The coclass interface: `New PBActiveX()` creates a PBActiveXClass, with the members of the dispatch
	/// interface and the events of _DPBActiveXEvents.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("CD0280E3-92A2-499A-AA21-37BE321F4E85")]
	[System.Runtime.InteropServices.CoClass(typeof(PBActiveXClass))]
	public interface PBActiveX : _DPBActiveX, _DPBActiveXEvents_Event
	{
	}

	/// <summary>
	/// The .NET events of the event interface; the runtime binds them to the control's connection
	/// point through _DPBActiveXEvents_EventProvider.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	[System.Runtime.InteropServices.ComEventInterface(typeof(_DPBActiveXEvents), typeof(_DPBActiveXEvents_EventProvider))]
	public interface _DPBActiveXEvents_Event
	{
		event _DPBActiveXEvents_OnEventEventHandler OnEvent;
		event _DPBActiveXEvents_OnDisplayTimeEventHandler OnDisplayTime;
		event _DPBActiveXEvents_OnRecordDateEventHandler OnRecordDate;
		event _DPBActiveXEvents_OnScheduleLogEventHandler OnScheduleLog;
		event _DPBActiveXEvents_OnRecordLogEventHandler OnRecordLog;
		event _DPBActiveXEvents_OnEventLogEventHandler OnEventLog;
		event _DPBActiveXEvents_OnExportFinishEventHandler OnExportFinish;
	}

	public partial class PBActiveXClass
	{
		public virtual extern event _DPBActiveXEvents_OnEventEventHandler OnEvent;
		public virtual extern event _DPBActiveXEvents_OnDisplayTimeEventHandler OnDisplayTime;
		public virtual extern event _DPBActiveXEvents_OnRecordDateEventHandler OnRecordDate;
		public virtual extern event _DPBActiveXEvents_OnScheduleLogEventHandler OnScheduleLog;
		public virtual extern event _DPBActiveXEvents_OnRecordLogEventHandler OnRecordLog;
		public virtual extern event _DPBActiveXEvents_OnEventLogEventHandler OnEventLog;
		public virtual extern event _DPBActiveXEvents_OnExportFinishEventHandler OnExportFinish;
	}

	/// <summary>
	/// Binds the provider's add_/remove_ methods to the events of _DPBActiveXEvents_Event.
	/// </summary>
	internal sealed partial class _DPBActiveXEvents_EventProvider
	{
		event _DPBActiveXEvents_OnEventEventHandler _DPBActiveXEvents_Event.OnEvent { add { add_OnEvent(value); } remove { remove_OnEvent(value); } }
		event _DPBActiveXEvents_OnDisplayTimeEventHandler _DPBActiveXEvents_Event.OnDisplayTime { add { add_OnDisplayTime(value); } remove { remove_OnDisplayTime(value); } }
		event _DPBActiveXEvents_OnRecordDateEventHandler _DPBActiveXEvents_Event.OnRecordDate { add { add_OnRecordDate(value); } remove { remove_OnRecordDate(value); } }
		event _DPBActiveXEvents_OnScheduleLogEventHandler _DPBActiveXEvents_Event.OnScheduleLog { add { add_OnScheduleLog(value); } remove { remove_OnScheduleLog(value); } }
		event _DPBActiveXEvents_OnRecordLogEventHandler _DPBActiveXEvents_Event.OnRecordLog { add { add_OnRecordLog(value); } remove { remove_OnRecordLog(value); } }
		event _DPBActiveXEvents_OnEventLogEventHandler _DPBActiveXEvents_Event.OnEventLog { add { add_OnEventLog(value); } remove { remove_OnEventLog(value); } }
		event _DPBActiveXEvents_OnExportFinishEventHandler _DPBActiveXEvents_Event.OnExportFinish { add { add_OnExportFinish(value); } remove { remove_OnExportFinish(value); } }
	}
}
