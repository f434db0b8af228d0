/*
 * Forwards the callbacks of the COM event interface _DElneTec2Events to an AxElneTec2 control as
 * .NET events. Each callback packs its arguments into an event-arguments object and hands it to
 * the matching Raise method on the stored parent. Callbacks with no arguments get a fresh
 * System.EventArgs instead. The only state is the parent reference, which is set once in the
 * constructor and used by every callback, so one instance serves one control.
 */
namespace AxDaltaVik
{
	/// <summary>
	/// With ClassInterfaceType.None no class interface is generated, so COM reaches these handlers
	/// only through the implemented _DElneTec2Events interface.
	/// </summary>
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class AxElneTec2EventMulticaster : DaltaVik._DElneTec2Events
	{
		
		/// <summary>
		/// Must be non-null: every handler dereferences it without a check, so a null parent turns
		/// each incoming callback into a NullReferenceException.
		/// </summary>
		private AxElneTec2 parent;
		
		public AxElneTec2EventMulticaster(AxElneTec2 parent)
		{
			this.parent = parent;
		}
		
		/// <summary>
		/// The parent is passed as both the target and the sender, so subscribers see the control,
		/// not this multicaster, as the source. The methods are virtual, so an override that skips
		/// the base call stops that event from reaching the parent.
		/// </summary>
		public virtual void OnGetJpgfile4MotionRet(string strFilename)
		{
			AxDaltaVik._DElneTec2Events_OnGetJpgfile4MotionRetEvent e = new AxDaltaVik._DElneTec2Events_OnGetJpgfile4MotionRetEvent(strFilename);
			this.parent.RaiseOnOnGetJpgfile4MotionRet(this.parent, e);
		}
		
		/// <summary>
		/// The four values go to the constructor in the order sCh, lSec, sFpsReal, sFps. Three of
		/// them are shorts, so swapping two of them would still compile but would mix up the
		/// fields.
		/// </summary>
		public virtual void OnVideoInfo(short sCh, int lSec, short sFpsReal, short sFps)
		{
			AxDaltaVik._DElneTec2Events_OnVideoInfoEvent e = new AxDaltaVik._DElneTec2Events_OnVideoInfoEvent(sCh, lSec, sFpsReal, sFps);
			this.parent.RaiseOnOnVideoInfo(this.parent, e);
		}
		
		public virtual void OnConnectionLoss()
		{
			// This event has no payload, so a new plain EventArgs is created on each call rather
			// than a dedicated arguments class.
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnOnConnectionLoss(this.parent, e);
		}
		
		public virtual void OnReboot(short sCoutDown, short sType, string strIP)
		{
			AxDaltaVik._DElneTec2Events_OnRebootEvent e = new AxDaltaVik._DElneTec2Events_OnRebootEvent(sCoutDown, sType, strIP);
			this.parent.RaiseOnOnReboot(this.parent, e);
		}
		
		public virtual void OnIPChange(short sType, short sCountDown, string strIP)
		{
			// The parameter order here is sType then sCountDown, which is the reverse of
			// OnReboot's sCoutDown then sType. Keep each order as written when editing either
			// method.
			AxDaltaVik._DElneTec2Events_OnIPChangeEvent e = new AxDaltaVik._DElneTec2Events_OnIPChangeEvent(sType, sCountDown, strIP);
			this.parent.RaiseOnOnIPChange(this.parent, e);
		}
		
		public virtual void OnUpgrade(short sPercentage)
		{
			AxDaltaVik._DElneTec2Events_OnUpgradeEvent e = new AxDaltaVik._DElneTec2Events_OnUpgradeEvent(sPercentage);
			this.parent.RaiseOnOnUpgrade(this.parent, e);
		}
		
		/// <summary>
		/// All six values are ints passed by position, so their order must match the event class
		/// constructor exactly.
		/// </summary>
		public virtual void OnAlarmMotion(int nAlarmIn, int nMotion1, int nMotion2, int nMotion3, int nMotion4, int nMotion5)
		{
			AxDaltaVik._DElneTec2Events_OnAlarmMotionEvent e = new AxDaltaVik._DElneTec2Events_OnAlarmMotionEvent(nAlarmIn, nMotion1, nMotion2, nMotion3, nMotion4, nMotion5);
			this.parent.RaiseOnOnAlarmMotion(this.parent, e);
		}
		
		/// <summary>
		/// The parent method called here is RaiseOnMouseDownEvent, not the RaiseOnOn prefix used by
		/// most handlers. New handlers must use the parent's exact member name.
		/// </summary>
		public virtual void MouseDown(short button, short shift, int x, int y)
		{
			AxDaltaVik._DElneTec2Events_MouseDownEvent e = new AxDaltaVik._DElneTec2Events_MouseDownEvent(button, shift, x, y);
			this.parent.RaiseOnMouseDownEvent(this.parent, e);
		}
		
		public virtual void OnSettingChange(int nFlag)
		{
			AxDaltaVik._DElneTec2Events_OnSettingChangeEvent e = new AxDaltaVik._DElneTec2Events_OnSettingChangeEvent(nFlag);
			this.parent.RaiseOnOnSettingChange(this.parent, e);
		}
		
		public virtual void OnUserSettingChange(int nFlag)
		{
			AxDaltaVik._DElneTec2Events_OnUserSettingChangeEvent e = new AxDaltaVik._DElneTec2Events_OnUserSettingChangeEvent(nFlag);
			this.parent.RaiseOnOnUserSettingChange(this.parent, e);
		}
		
		public virtual void OnFileOpenFail(string strFilename)
		{
			AxDaltaVik._DElneTec2Events_OnFileOpenFailEvent e = new AxDaltaVik._DElneTec2Events_OnFileOpenFailEvent(strFilename);
			this.parent.RaiseOnOnFileOpenFail(this.parent, e);
		}
		
		public virtual void OnFileWriteFail(string strFilename)
		{
			AxDaltaVik._DElneTec2Events_OnFileWriteFailEvent e = new AxDaltaVik._DElneTec2Events_OnFileWriteFailEvent(strFilename);
			this.parent.RaiseOnOnFileWriteFail(this.parent, e);
		}
		
		public virtual void OnDiskNotEnough(string strFilename)
		{
			AxDaltaVik._DElneTec2Events_OnDiskNotEnoughEvent e = new AxDaltaVik._DElneTec2Events_OnDiskNotEnoughEvent(strFilename);
			this.parent.RaiseOnOnDiskNotEnough(this.parent, e);
		}
		
		public virtual void OnNotifySD(short sPercentage)
		{
			AxDaltaVik._DElneTec2Events_OnNotifySDEvent e = new AxDaltaVik._DElneTec2Events_OnNotifySDEvent(sPercentage);
			this.parent.RaiseOnOnNotifySD(this.parent, e);
		}
		
		/// <summary>
		/// Several parameterless callbacks follow, and each builds its own EventArgs before
		/// raising.
		/// </summary>
		public virtual void OnManualRecordAutoStop()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnOnManualRecordAutoStop(this.parent, e);
		}
		
		public virtual void OnAudioInAutoStop()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnOnAudioInAutoStop(this.parent, e);
		}
		
		public virtual void OnPlaybackEnd()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnOnPlaybackEnd(this.parent, e);
		}
		
		public virtual void OnPlaybackBegin()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnOnPlaybackBegin(this.parent, e);
		}
		
		/// <summary>
		/// Three strings are passed by position (szID, szIp, szResponse), and a reorder would not
		/// be caught by the compiler.
		/// </summary>
		public virtual void OnHttpRequestResponse(string szID, string szIp, string szResponse)
		{
			AxDaltaVik._DElneTec2Events_OnHttpRequestResponseEvent e = new AxDaltaVik._DElneTec2Events_OnHttpRequestResponseEvent(szID, szIp, szResponse);
			this.parent.RaiseOnOnHttpRequestResponse(this.parent, e);
		}
		
		public virtual void OnWmLBtnUp(int nFlag, int x, int y)
		{
			AxDaltaVik._DElneTec2Events_OnWmLBtnUpEvent e = new AxDaltaVik._DElneTec2Events_OnWmLBtnUpEvent(nFlag, x, y);
			this.parent.RaiseOnOnWmLBtnUp(this.parent, e);
		}
		
		/// <summary>
		/// Four shorts are passed in the order sMode, sAction, sValue1, sValue2, which is the
		/// constructor's order.
		/// </summary>
		public virtual void OnEKB200Msg(short sMode, short sAction, short sValue1, short sValue2)
		{
			AxDaltaVik._DElneTec2Events_OnEKB200MsgEvent e = new AxDaltaVik._DElneTec2Events_OnEKB200MsgEvent(sMode, sAction, sValue1, sValue2);
			this.parent.RaiseOnOnEKB200Msg(this.parent, e);
		}
		
		public virtual void OnUpnpDeviceList(string strMachine, string strModel, string strIP)
		{
			AxDaltaVik._DElneTec2Events_OnUpnpDeviceListEvent e = new AxDaltaVik._DElneTec2Events_OnUpnpDeviceListEvent(strMachine, strModel, strIP);
			this.parent.RaiseOnOnUpnpDeviceList(this.parent, e);
		}
		
		public virtual void OnFileUnsupport(string strFilename)
		{
			AxDaltaVik._DElneTec2Events_OnFileUnsupportEvent e = new AxDaltaVik._DElneTec2Events_OnFileUnsupportEvent(strFilename);
			this.parent.RaiseOnOnFileUnsupport(this.parent, e);
		}
		
		public virtual void OnNevioAskOverWrite()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnOnNevioAskOverWrite(this.parent, e);
		}
		
		/// <summary>
		/// Same three strings as OnHttpRequestResponse, with the int nResult placed first.
		/// </summary>
		public virtual void OnProbeDeviceResponse(int nResult, string szID, string szIp, string szResponse)
		{
			AxDaltaVik._DElneTec2Events_OnProbeDeviceResponseEvent e = new AxDaltaVik._DElneTec2Events_OnProbeDeviceResponseEvent(nResult, szID, szIp, szResponse);
			this.parent.RaiseOnOnProbeDeviceResponse(this.parent, e);
		}
		
		public virtual void OnAutoTrack(int nTrackingRunStatus, int nTrackingObjStatus)
		{
			AxDaltaVik._DElneTec2Events_OnAutoTrackEvent e = new AxDaltaVik._DElneTec2Events_OnAutoTrackEvent(nTrackingRunStatus, nTrackingObjStatus);
			this.parent.RaiseOnOnAutoTrack(this.parent, e);
		}
		
		public virtual void OnVideoLoss(int nFlag)
		{
			AxDaltaVik._DElneTec2Events_OnVideoLossEvent e = new AxDaltaVik._DElneTec2Events_OnVideoLossEvent(nFlag);
			this.parent.RaiseOnOnVideoLoss(this.parent, e);
		}
		
		public virtual void OnAskCloseStream(short sStreamid)
		{
			AxDaltaVik._DElneTec2Events_OnAskCloseStreamEvent e = new AxDaltaVik._DElneTec2Events_OnAskCloseStreamEvent(sStreamid);
			this.parent.RaiseOnOnAskCloseStream(this.parent, e);
		}
		
		public virtual void OnPingResult(short sResult)
		{
			AxDaltaVik._DElneTec2Events_OnPingResultEvent e = new AxDaltaVik._DElneTec2Events_OnPingResultEvent(sResult);
			this.parent.RaiseOnOnPingResult(this.parent, e);
		}
		
		/// <summary>
		/// DblClick routes to RaiseOnDblClick, which also differs from the RaiseOnOn naming used by
		/// most handlers.
		/// </summary>
		public virtual void DblClick()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnDblClick(this.parent, e);
		}
		
		public virtual void OnRtspStreamLoss()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnOnRtspStreamLoss(this.parent, e);
		}
		
		/// <summary>
		/// The short sRecPC and the int nRecSD differ in type, so the compiler would reject
		/// swapping this pair.
		/// </summary>
		public virtual void OnRecStatus(short sRecPC, int nRecSD)
		{
			AxDaltaVik._DElneTec2Events_OnRecStatusEvent e = new AxDaltaVik._DElneTec2Events_OnRecStatusEvent(sRecPC, nRecSD);
			this.parent.RaiseOnOnRecStatus(this.parent, e);
		}
	}
}
