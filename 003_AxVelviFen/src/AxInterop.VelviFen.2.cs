/*
 * Defines one argument class for each notification and a matching delegate type whose handler
 * takes a sender object and that class. Each constructor copies its parameters, in declaration
 * order, into public fields of the same names. It does no checking, conversion or defaulting, so
 * null strings, negative numbers and out-of-range counts reach the handler exactly as passed. The
 * fields stay writable after construction, so any code holding the same instance sees a change
 * made by another.
 */
using System;
using System.Windows.Forms;

namespace AxVelviFen
{
	public  class _DElneTec3Events_OnHttpRequestResponseEvent
	{
		/// <summary>
		/// All three parameters are strings, so passing them in the wrong order still compiles and
		/// silently fills the wrong fields; callers must keep the order ID, address, response.
		/// </summary>
		public _DElneTec3Events_OnHttpRequestResponseEvent (System.String szID, System.String szIp, System.String szResponse)
		{
			this.szID = szID;
			this.szIp = szIp;
			this.szResponse = szResponse;
		}
		public System.String szID;
		public System.String szIp;
		public System.String szResponse;
	}

	/// <summary>
	/// Both parameters are Int16, so swapping screen and stream channel compiles without warning;
	/// the order is screen first, then stream.
	/// </summary>
	public  class _DElneTec3Events_OnMultiRtspStrmLossEvent
	{
		public _DElneTec3Events_OnMultiRtspStrmLossEvent (System.Int16 sScreenCh, System.Int16 sStreamCh)
		{
			this.sScreenCh = sScreenCh;
			this.sStreamCh = sStreamCh;
		}
		public System.Int16 sScreenCh;
		public System.Int16 sStreamCh;
	}

	public  class _DElneTec3Events_OnVideoInfoEvent
	{
		/// <summary>
		/// Widths are mixed: lSec is Int32 while the other three are Int16. Passing an int variable
		/// as sCh, sFpsReal or sFps needs an explicit cast, and a cast of 40000 to Int16 wraps to
		/// -25536 in an unchecked context.
		/// </summary>
		public _DElneTec3Events_OnVideoInfoEvent (System.Int16 sCh, System.Int32 lSec, System.Int16 sFpsReal, System.Int16 sFps)
		{
			this.sCh = sCh;
			this.lSec = lSec;
			this.sFpsReal = sFpsReal;
			this.sFps = sFps;
		}
		public System.Int16 sCh;
		public System.Int32 lSec;
		public System.Int16 sFpsReal;
		public System.Int16 sFps;
	}

	public  class _DElneTec3Events_OnRebootEvent
	{
		/// <summary>
		/// The countdown comes first here and the type second, the reverse of the IP change
		/// arguments below. The field is spelled sCoutDown, so code written against one class does
		/// not carry over by name to the other.
		/// </summary>
		public _DElneTec3Events_OnRebootEvent (System.Int16 sCoutDown, System.Int16 sType, System.String strIP)
		{
			this.sCoutDown = sCoutDown;
			this.sType = sType;
			this.strIP = strIP;
		}
		public System.Int16 sCoutDown;
		public System.Int16 sType;
		public System.String strIP;
	}

	/// <summary>
	/// The order is type, countdown, address, which differs from the reboot arguments even though
	/// the field types match.
	/// </summary>
	public  class _DElneTec3Events_OnIPChangeEvent
	{
		public _DElneTec3Events_OnIPChangeEvent (System.Int16 sType, System.Int16 sCountDown, System.String strIP)
		{
			this.sType = sType;
			this.sCountDown = sCountDown;
			this.strIP = strIP;
		}
		public System.Int16 sType;
		public System.Int16 sCountDown;
		public System.String strIP;
	}

	/// <summary>
	/// The field accepts any Int16, from -32768 to 32767; this class does not clamp it to a
	/// percentage range.
	/// </summary>
	public  class _DElneTec3Events_OnUpgradeEvent
	{
		public _DElneTec3Events_OnUpgradeEvent (System.Int16 sPercentage)
		{
			this.sPercentage = sPercentage;
		}
		public System.Int16 sPercentage;
	}

	public  class _DElneTec3Events_OnAlarmMotionEvent
	{
		/// <summary>
		/// Six Int32 values of one type are taken by position, so the alarm input must come first
		/// and motion values 1 to 5 follow in order. A misplaced argument still compiles.
		/// </summary>
		public _DElneTec3Events_OnAlarmMotionEvent (System.Int32 nAlarmIn, System.Int32 nMotion1, System.Int32 nMotion2, System.Int32 nMotion3, System.Int32 nMotion4, System.Int32 nMotion5)
		{
			this.nAlarmIn = nAlarmIn;
			this.nMotion1 = nMotion1;
			this.nMotion2 = nMotion2;
			this.nMotion3 = nMotion3;
			this.nMotion4 = nMotion4;
			this.nMotion5 = nMotion5;
		}
		public System.Int32 nAlarmIn;
		public System.Int32 nMotion1;
		public System.Int32 nMotion2;
		public System.Int32 nMotion3;
		public System.Int32 nMotion4;
		public System.Int32 nMotion5;
	}

	public  class _DElneTec3Events_MouseDownEvent
	{
		/// <summary>
		/// Button and shift are Int16 while the coordinates are Int32, so the four values do not
		/// share one type.
		/// </summary>
		public _DElneTec3Events_MouseDownEvent (System.Int16 button, System.Int16 shift, System.Int32 x, System.Int32 y)
		{
			this.button = button;
			this.shift = shift;
			this.x = x;
			this.y = y;
		}
		public System.Int16 button;
		public System.Int16 shift;
		public System.Int32 x;
		public System.Int32 y;
	}

	/// <summary>
	/// The shape matches the user setting class below, but the two are separate types. A handler
	/// written for one delegate cannot be attached to the other's delegate unless its second
	/// parameter is a common base type such as object.
	/// </summary>
	public  class _DElneTec3Events_OnSettingChangeEvent
	{
		public _DElneTec3Events_OnSettingChangeEvent (System.Int32 nFlag)
		{
			this.nFlag = nFlag;
		}
		public System.Int32 nFlag;
	}

	public  class _DElneTec3Events_OnUserSettingChangeEvent
	{
		public _DElneTec3Events_OnUserSettingChangeEvent (System.Int32 nFlag)
		{
			this.nFlag = nFlag;
		}
		public System.Int32 nFlag;
	}

	/// <summary>
	/// This class, the write-failure class and the disk class each carry only a file name string
	/// but are distinct types, so a handler must be written against the specific one it subscribes
	/// to.
	/// </summary>
	public  class _DElneTec3Events_OnFileOpenFailEvent
	{
		public _DElneTec3Events_OnFileOpenFailEvent (System.String strFileName)
		{
			this.strFileName = strFileName;
		}
		public System.String strFileName;
	}

	public  class _DElneTec3Events_OnFileWriteFailEvent
	{
		public _DElneTec3Events_OnFileWriteFailEvent (System.String strFileName)
		{
			this.strFileName = strFileName;
		}
		public System.String strFileName;
	}

	public  class _DElneTec3Events_OnDiskNotEnoughEvent
	{
		public _DElneTec3Events_OnDiskNotEnoughEvent (System.String strFileName)
		{
			this.strFileName = strFileName;
		}
		public System.String strFileName;
	}

	/// <summary>
	/// Like the upgrade arguments, this holds one Int16 with no range check.
	/// </summary>
	public  class _DElneTec3Events_OnNotifySDEvent
	{
		public _DElneTec3Events_OnNotifySDEvent (System.Int16 sPercentage)
		{
			this.sPercentage = sPercentage;
		}
		public System.Int16 sPercentage;
	}

	/// <summary>
	/// Unlike the mouse-down arguments, the first value here is an Int32 flag, and there is no
	/// separate shift value.
	/// </summary>
	public  class _DElneTec3Events_OnWmLBtnUpEvent
	{
		public _DElneTec3Events_OnWmLBtnUpEvent (System.Int32 nFlag, System.Int32 x, System.Int32 y)
		{
			this.nFlag = nFlag;
			this.x = x;
			this.y = y;
		}
		public System.Int32 nFlag;
		public System.Int32 x;
		public System.Int32 y;
	}

	public  class _DElneTec3Events_OnEKB200MsgEvent
	{
		/// <summary>
		/// The four Int16 values are positional and all share one type; mode, action and the two
		/// values must be passed in that order.
		/// </summary>
		public _DElneTec3Events_OnEKB200MsgEvent (System.Int16 sMode, System.Int16 sAction, System.Int16 sValue1, System.Int16 sValue2)
		{
			this.sMode = sMode;
			this.sAction = sAction;
			this.sValue1 = sValue1;
			this.sValue2 = sValue2;
		}
		public System.Int16 sMode;
		public System.Int16 sAction;
		public System.Int16 sValue1;
		public System.Int16 sValue2;
	}

	public  class _DElneTec3Events_OnUpnpDeviceListEvent
	{
		/// <summary>
		/// Three strings in the order machine, model, address; a swap compiles silently.
		/// </summary>
		public _DElneTec3Events_OnUpnpDeviceListEvent (System.String strMachine, System.String strModel, System.String strIP)
		{
			this.strMachine = strMachine;
			this.strModel = strModel;
			this.strIP = strIP;
		}
		public System.String strMachine;
		public System.String strModel;
		public System.String strIP;
	}

	public  class _DElneTec3Events_OnProbeDeviceResponseEvent
	{
		/// <summary>
		/// The three strings match the HTTP response arguments in name and order, but the classes
		/// share no base other than object. Code that handles both must read each type separately,
		/// and nResult is an extra leading Int32.
		/// </summary>
		public _DElneTec3Events_OnProbeDeviceResponseEvent (System.Int32 nResult, System.String szID, System.String szIp, System.String szResponse)
		{
			this.nResult = nResult;
			this.szID = szID;
			this.szIp = szIp;
			this.szResponse = szResponse;
		}
		public System.Int32 nResult;
		public System.String szID;
		public System.String szIp;
		public System.String szResponse;
	}

	public  class _DElneTec3Events_OnAutoTrackEvent
	{
		public _DElneTec3Events_OnAutoTrackEvent (System.Int32 nTrackingRunStatus, System.Int32 nTrackingObjStatus)
		{
			this.nTrackingRunStatus = nTrackingRunStatus;
			this.nTrackingObjStatus = nTrackingObjStatus;
		}
		public System.Int32 nTrackingRunStatus;
		public System.Int32 nTrackingObjStatus;
	}

	public  class _DElneTec3Events_OnVideoLossEvent
	{
		public _DElneTec3Events_OnVideoLossEvent (System.Int32 nFlag)
		{
			this.nFlag = nFlag;
		}
		public System.Int32 nFlag;
	}

	public  class _DElneTec3Events_OnAskCloseStreamEvent
	{
		public _DElneTec3Events_OnAskCloseStreamEvent (System.Int16 sStreamid)
		{
			this.sStreamid = sStreamid;
		}
		public System.Int16 sStreamid;
	}

	public  class _DElneTec3Events_OnPingResultEvent
	{
		public _DElneTec3Events_OnPingResultEvent (System.Int16 sResult)
		{
			this.sResult = sResult;
		}
		public System.Int16 sResult;
	}

	public  class _DElneTec3Events_OnGetJpgfile4MotionRetEvent
	{
		public _DElneTec3Events_OnGetJpgfile4MotionRetEvent (System.String strFileName)
		{
			this.strFileName = strFileName;
		}
		public System.String strFileName;
	}

	public  class _DElneTec3Events_OnRecStatusEvent
	{
		/// <summary>
		/// sRecPC is Int16 while nRecSD is Int32, so the two recording values have different
		/// ranges.
		/// </summary>
		public _DElneTec3Events_OnRecStatusEvent (System.Int16 sRecPC, System.Int32 nRecSD)
		{
			this.sRecPC = sRecPC;
			this.nRecSD = nRecSD;
		}
		public System.Int16 sRecPC;
		public System.Int32 nRecSD;
	}

	public  class _DElneTec3Events_OnWheelZoomEvent
	{
		/// <summary>
		/// The field here is named nResult but is Int16, unlike the Int32 nResult of the probe
		/// response, so assigning it from an int needs a cast.
		/// </summary>
		public _DElneTec3Events_OnWheelZoomEvent (System.Int16 nResult)
		{
			this.nResult = nResult;
		}
		public System.Int16 nResult;
	}

	public  class _DElneTec3Events_OnDebugInfoEvent
	{
		public _DElneTec3Events_OnDebugInfoEvent (System.Int32 nDebugInfo)
		{
			this.nDebugInfo = nDebugInfo;
		}
		public System.Int32 nDebugInfo;
	}

	/// <summary>
	/// This holds a single Int32 with no validation; whatever value the caller supplies is what the
	/// handler reads.
	/// </summary>
	public  class _DElneTec3Events_OnPlaybackStatusEvent
	{
		public _DElneTec3Events_OnPlaybackStatusEvent (System.Int32 nPlaybackStatus)
		{
			this.nPlaybackStatus = nPlaybackStatus;
		}
		public System.Int32 nPlaybackStatus;
	}

	public  class _DElneTec3Events_OnFanFailEvent
	{
		/// <summary>
		/// nFanfail is Int16 despite its n prefix, which elsewhere in this file marks Int32 fields.
		/// </summary>
		public _DElneTec3Events_OnFanFailEvent (System.Int16 nFanfail)
		{
			this.nFanfail = nFanfail;
		}
		public System.Int16 nFanfail;
	}

	/// <summary>
	/// Each delegate returns void and takes object plus one argument class. Because the argument
	/// classes are reference types, parameter contravariance also lets a method declared with
	/// (object, object) bind to any of these delegates.
	/// </summary>
	public delegate void _DElneTec3Events_MouseDownEventHandler(object sender, _DElneTec3Events_MouseDownEvent e);
	public delegate void _DElneTec3Events_OnAlarmMotionEventHandler(object sender, _DElneTec3Events_OnAlarmMotionEvent e);
	public delegate void _DElneTec3Events_OnAskCloseStreamEventHandler(object sender, _DElneTec3Events_OnAskCloseStreamEvent e);
	public delegate void _DElneTec3Events_OnAutoTrackEventHandler(object sender, _DElneTec3Events_OnAutoTrackEvent e);
	public delegate void _DElneTec3Events_OnDebugInfoEventHandler(object sender, _DElneTec3Events_OnDebugInfoEvent e);
	public delegate void _DElneTec3Events_OnDiskNotEnoughEventHandler(object sender, _DElneTec3Events_OnDiskNotEnoughEvent e);
	public delegate void _DElneTec3Events_OnEKB200MsgEventHandler(object sender, _DElneTec3Events_OnEKB200MsgEvent e);
	public delegate void _DElneTec3Events_OnFanFailEventHandler(object sender, _DElneTec3Events_OnFanFailEvent e);
	public delegate void _DElneTec3Events_OnFileOpenFailEventHandler(object sender, _DElneTec3Events_OnFileOpenFailEvent e);
	public delegate void _DElneTec3Events_OnFileWriteFailEventHandler(object sender, _DElneTec3Events_OnFileWriteFailEvent e);
	public delegate void _DElneTec3Events_OnGetJpgfile4MotionRetEventHandler(object sender, _DElneTec3Events_OnGetJpgfile4MotionRetEvent e);
	public delegate void _DElneTec3Events_OnHttpRequestResponseEventHandler(object sender, _DElneTec3Events_OnHttpRequestResponseEvent e);
	public delegate void _DElneTec3Events_OnIPChangeEventHandler(object sender, _DElneTec3Events_OnIPChangeEvent e);
	public delegate void _DElneTec3Events_OnMultiRtspStrmLossEventHandler(object sender, _DElneTec3Events_OnMultiRtspStrmLossEvent e);
	public delegate void _DElneTec3Events_OnNotifySDEventHandler(object sender, _DElneTec3Events_OnNotifySDEvent e);
	public delegate void _DElneTec3Events_OnPingResultEventHandler(object sender, _DElneTec3Events_OnPingResultEvent e);
	public delegate void _DElneTec3Events_OnPlaybackStatusEventHandler(object sender, _DElneTec3Events_OnPlaybackStatusEvent e);
	public delegate void _DElneTec3Events_OnProbeDeviceResponseEventHandler(object sender, _DElneTec3Events_OnProbeDeviceResponseEvent e);
	public delegate void _DElneTec3Events_OnRebootEventHandler(object sender, _DElneTec3Events_OnRebootEvent e);
	public delegate void _DElneTec3Events_OnRecStatusEventHandler(object sender, _DElneTec3Events_OnRecStatusEvent e);
	public delegate void _DElneTec3Events_OnSettingChangeEventHandler(object sender, _DElneTec3Events_OnSettingChangeEvent e);
	public delegate void _DElneTec3Events_OnUpgradeEventHandler(object sender, _DElneTec3Events_OnUpgradeEvent e);
	public delegate void _DElneTec3Events_OnUpnpDeviceListEventHandler(object sender, _DElneTec3Events_OnUpnpDeviceListEvent e);
	public delegate void _DElneTec3Events_OnUserSettingChangeEventHandler(object sender, _DElneTec3Events_OnUserSettingChangeEvent e);
	public delegate void _DElneTec3Events_OnVideoInfoEventHandler(object sender, _DElneTec3Events_OnVideoInfoEvent e);
	public delegate void _DElneTec3Events_OnVideoLossEventHandler(object sender, _DElneTec3Events_OnVideoLossEvent e);
	public delegate void _DElneTec3Events_OnWheelZoomEventHandler(object sender, _DElneTec3Events_OnWheelZoomEvent e);
	/// <summary>
	/// The last delegate pairs with the left-button-up arguments, whose coordinates are Int32 like
	/// those of the mouse-down arguments.
	/// </summary>
	public delegate void _DElneTec3Events_OnWmLBtnUpEventHandler(object sender, _DElneTec3Events_OnWmLBtnUpEvent e);
}
