/*
 * Defines mutable payload classes and the handler delegates that carry them, one class per event.
 * Each class holds only public fields, and its single constructor copies every argument into the
 * field of the same name, with no checks, conversion or defaults. Each payload class has a
 * delegate of the form (object sender, payload e). Code that raises one of these events is
 * expected to build the payload with its constructor and pass it to a handler of the matching
 * delegate. The classes declare no base type, so handlers receive plain objects rather than
 * EventArgs subclasses.
 */
namespace AxDaltaVik
{
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    
    
#region Event Argument classes
    /// <summary>
    /// Carries one file name string; the constructor stores the reference it is given, so a null or
    /// empty name reaches handlers unchanged.
    /// </summary>
    public class _DElneTec2Events_OnGetJpgfile4MotionRetEvent
    {
        
        public string strFilename;
        
        /// <summary>
        /// Positional constructor; callers must pass arguments in declared order, since nothing
        /// else sets the field.
        /// </summary>
        public _DElneTec2Events_OnGetJpgfile4MotionRetEvent(string strFilename)
        {
            this.strFilename = strFilename;
        }
    }
    
    /// <summary>
    /// Mixes short and int fields: the channel and both frame-rate values are shorts, while lSec is
    /// an int.
    /// </summary>
    public class _DElneTec2Events_OnVideoInfoEvent
    {
        
        public short sCh;
        
        public int lSec;
        
        public short sFpsReal;
        
        public short sFps;
        
        /// <summary>
        /// sFpsReal comes before sFps in the parameter list; both are short, so swapping them at a
        /// call site compiles and goes unnoticed.
        /// </summary>
        public _DElneTec2Events_OnVideoInfoEvent(short sCh, int lSec, short sFpsReal, short sFps)
        {
            this.sCh = sCh;
            this.lSec = lSec;
            this.sFpsReal = sFpsReal;
            this.sFps = sFps;
        }
    }
    
    /// <summary>
    /// Its field order is countdown, type, IP; the IP-change payload below uses type, countdown,
    /// IP.
    /// </summary>
    public class _DElneTec2Events_OnRebootEvent
    {
        
        /// <summary>
        /// The name is spelled sCoutDown here; the IP-change payload spells it sCountDown, so
        /// handlers that read both must use each spelling as it stands.
        /// </summary>
        public short sCoutDown;
        
        public short sType;
        
        public string strIP;
        
        /// <summary>
        /// The first two parameters are both short, so a caller used to the IP-change order (type
        /// first) can pass them swapped without a compile error.
        /// </summary>
        public _DElneTec2Events_OnRebootEvent(short sCoutDown, short sType, string strIP)
        {
            this.sCoutDown = sCoutDown;
            this.sType = sType;
            this.strIP = strIP;
        }
    }
    
    /// <summary>
    /// Has the same three fields as the reboot payload but in the order type, countdown, IP.
    /// </summary>
    public class _DElneTec2Events_OnIPChangeEvent
    {
        
        public short sType;
        
        public short sCountDown;
        
        public string strIP;
        
        /// <summary>
        /// Stores sType first and sCountDown second, the reverse of the reboot constructor's first
        /// two parameters.
        /// </summary>
        public _DElneTec2Events_OnIPChangeEvent(short sType, short sCountDown, string strIP)
        {
            this.sType = sType;
            this.sCountDown = sCountDown;
            this.strIP = strIP;
        }
    }
    
    /// <summary>
    /// Holds a single short value that the constructor stores as given.
    /// </summary>
    public class _DElneTec2Events_OnUpgradeEvent
    {
        
        /// <summary>
        /// As a short this keeps any value from -32768 to 32767; the constructor does not clamp it
        /// to 0..100, so handlers that need a range must check it themselves.
        /// </summary>
        public short sPercentage;
        
        public _DElneTec2Events_OnUpgradeEvent(short sPercentage)
        {
            this.sPercentage = sPercentage;
        }
    }
    
    /// <summary>
    /// Six int fields, one alarm-input value followed by five numbered motion values, all set only
    /// through the constructor.
    /// </summary>
    public class _DElneTec2Events_OnAlarmMotionEvent
    {
        
        public int nAlarmIn;
        
        public int nMotion1;
        
        public int nMotion2;
        
        public int nMotion3;
        
        public int nMotion4;
        
        public int nMotion5;
        
        /// <summary>
        /// The five motion parameters are positional ints; for example, passing (0, 1, 0, 0, 0, 0)
        /// sets only nMotion1 to 1 and the rest to 0.
        /// </summary>
        public _DElneTec2Events_OnAlarmMotionEvent(int nAlarmIn, int nMotion1, int nMotion2, int nMotion3, int nMotion4, int nMotion5)
        {
            this.nAlarmIn = nAlarmIn;
            this.nMotion1 = nMotion1;
            this.nMotion2 = nMotion2;
            this.nMotion3 = nMotion3;
            this.nMotion4 = nMotion4;
            this.nMotion5 = nMotion5;
        }
    }
    
    /// <summary>
    /// button and shift are shorts while x and y are ints, so a caller holding int values must cast
    /// them down to fit the first two parameters.
    /// </summary>
    public class _DElneTec2Events_MouseDownEvent
    {
        
        public short button;
        
        public short shift;
        
        public int x;
        
        public int y;
        
        /// <summary>
        /// Copies the four arguments without translating coordinates or button codes; handlers
        /// receive exactly the numbers the caller passed.
        /// </summary>
        public _DElneTec2Events_MouseDownEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    /// <summary>
    /// Single int flag, stored unchanged; the payload below has the same shape but is a distinct
    /// type, so one handler delegate cannot be used for both.
    /// </summary>
    public class _DElneTec2Events_OnSettingChangeEvent
    {
        
        public int nFlag;
        
        public _DElneTec2Events_OnSettingChangeEvent(int nFlag)
        {
            this.nFlag = nFlag;
        }
    }
    
    public class _DElneTec2Events_OnUserSettingChangeEvent
    {
        
        public int nFlag;
        
        public _DElneTec2Events_OnUserSettingChangeEvent(int nFlag)
        {
            this.nFlag = nFlag;
        }
    }
    
    /// <summary>
    /// One of three classes with only a strFilename field; each has its own delegate, so handlers
    /// are bound per event, not per shape.
    /// </summary>
    public class _DElneTec2Events_OnFileOpenFailEvent
    {
        
        public string strFilename;
        
        public _DElneTec2Events_OnFileOpenFailEvent(string strFilename)
        {
            this.strFilename = strFilename;
        }
    }
    
    public class _DElneTec2Events_OnFileWriteFailEvent
    {
        
        public string strFilename;
        
        public _DElneTec2Events_OnFileWriteFailEvent(string strFilename)
        {
            this.strFilename = strFilename;
        }
    }
    
    public class _DElneTec2Events_OnDiskNotEnoughEvent
    {
        
        public string strFilename;
        
        public _DElneTec2Events_OnDiskNotEnoughEvent(string strFilename)
        {
            this.strFilename = strFilename;
        }
    }
    
    public class _DElneTec2Events_OnNotifySDEvent
    {
        
        public short sPercentage;
        
        public _DElneTec2Events_OnNotifySDEvent(short sPercentage)
        {
            this.sPercentage = sPercentage;
        }
    }
    
    /// <summary>
    /// Three strings stored in the order ID, IP, response.
    /// </summary>
    public class _DElneTec2Events_OnHttpRequestResponseEvent
    {
        
        public string szID;
        
        public string szIp;
        
        public string szResponse;
        
        /// <summary>
        /// All three parameters are strings, so argument order is the only thing that keeps ID, IP
        /// and response apart at a call site.
        /// </summary>
        public _DElneTec2Events_OnHttpRequestResponseEvent(string szID, string szIp, string szResponse)
        {
            this.szID = szID;
            this.szIp = szIp;
            this.szResponse = szResponse;
        }
    }
    
    /// <summary>
    /// Unlike the mouse-down payload, every field here, including the flag, is an int.
    /// </summary>
    public class _DElneTec2Events_OnWmLBtnUpEvent
    {
        
        public int nFlag;
        
        public int x;
        
        public int y;
        
        public _DElneTec2Events_OnWmLBtnUpEvent(int nFlag, int x, int y)
        {
            this.nFlag = nFlag;
            this.x = x;
            this.y = y;
        }
    }
    
    /// <summary>
    /// Four short fields set in the order mode, action, value1, value2.
    /// </summary>
    public class _DElneTec2Events_OnEKB200MsgEvent
    {
        
        public short sMode;
        
        public short sAction;
        
        public short sValue1;
        
        public short sValue2;
        
        public _DElneTec2Events_OnEKB200MsgEvent(short sMode, short sAction, short sValue1, short sValue2)
        {
            this.sMode = sMode;
            this.sAction = sAction;
            this.sValue1 = sValue1;
            this.sValue2 = sValue2;
        }
    }
    
    /// <summary>
    /// Three strings in the order machine, model, IP; the parameters share a type, so a swapped
    /// call still compiles.
    /// </summary>
    public class _DElneTec2Events_OnUpnpDeviceListEvent
    {
        
        public string strMachine;
        
        public string strModel;
        
        public string strIP;
        
        public _DElneTec2Events_OnUpnpDeviceListEvent(string strMachine, string strModel, string strIP)
        {
            this.strMachine = strMachine;
            this.strModel = strModel;
            this.strIP = strIP;
        }
    }
    
    public class _DElneTec2Events_OnFileUnsupportEvent
    {
        
        public string strFilename;
        
        public _DElneTec2Events_OnFileUnsupportEvent(string strFilename)
        {
            this.strFilename = strFilename;
        }
    }
    
    /// <summary>
    /// Extends the HTTP response layout with a leading int nResult, so its string fields sit one
    /// parameter later than in that class.
    /// </summary>
    public class _DElneTec2Events_OnProbeDeviceResponseEvent
    {
        
        public int nResult;
        
        public string szID;
        
        public string szIp;
        
        public string szResponse;
        
        /// <summary>
        /// nResult is stored as given; the constructor attaches no meaning to any particular value.
        /// </summary>
        public _DElneTec2Events_OnProbeDeviceResponseEvent(int nResult, string szID, string szIp, string szResponse)
        {
            this.nResult = nResult;
            this.szID = szID;
            this.szIp = szIp;
            this.szResponse = szResponse;
        }
    }
    
    /// <summary>
    /// Two int status values, stored in the order run status, then object status.
    /// </summary>
    public class _DElneTec2Events_OnAutoTrackEvent
    {
        
        public int nTrackingRunStatus;
        
        public int nTrackingObjStatus;
        
        public _DElneTec2Events_OnAutoTrackEvent(int nTrackingRunStatus, int nTrackingObjStatus)
        {
            this.nTrackingRunStatus = nTrackingRunStatus;
            this.nTrackingObjStatus = nTrackingObjStatus;
        }
    }
    
    public class _DElneTec2Events_OnVideoLossEvent
    {
        
        public int nFlag;
        
        public _DElneTec2Events_OnVideoLossEvent(int nFlag)
        {
            this.nFlag = nFlag;
        }
    }
    
    /// <summary>
    /// Holds one short stream identifier.
    /// </summary>
    public class _DElneTec2Events_OnAskCloseStreamEvent
    {
        
        public short sStreamid;
        
        public _DElneTec2Events_OnAskCloseStreamEvent(short sStreamid)
        {
            this.sStreamid = sStreamid;
        }
    }
    
    /// <summary>
    /// Holds one short result value with no mapping to success or failure in this class.
    /// </summary>
    public class _DElneTec2Events_OnPingResultEvent
    {
        
        public short sResult;
        
        public _DElneTec2Events_OnPingResultEvent(short sResult)
        {
            this.sResult = sResult;
        }
    }
    
    /// <summary>
    /// sRecPC is a short and nRecSD is an int, so the two recording values have different ranges.
    /// </summary>
    public class _DElneTec2Events_OnRecStatusEvent
    {
        
        public short sRecPC;
        
        public int nRecSD;
        
        public _DElneTec2Events_OnRecStatusEvent(short sRecPC, int nRecSD)
        {
            this.sRecPC = sRecPC;
            this.nRecSD = nRecSD;
        }
    }

    
    /// <summary>
    /// ComVisible(false) keeps this delegate type out of any COM type library generated from the
    /// assembly; the delegates below carry the same attribute.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_MouseDownEventHandler(object sender, AxDaltaVik._DElneTec2Events_MouseDownEvent e);

    /// <summary>
    /// Handlers take the sender plus the alarm/motion payload; they can change its public fields,
    /// and later handlers in the same invocation list see those changes if the raiser passes one
    /// shared instance.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnAlarmMotionEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnAlarmMotionEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnAskCloseStreamEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnAskCloseStreamEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnAutoTrackEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnAutoTrackEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnDiskNotEnoughEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnDiskNotEnoughEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnEKB200MsgEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnEKB200MsgEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnFileOpenFailEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnFileOpenFailEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnFileUnsupportEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnFileUnsupportEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnFileWriteFailEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnFileWriteFailEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnGetJpgfile4MotionRetEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnGetJpgfile4MotionRetEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnHttpRequestResponseEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnHttpRequestResponseEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnIPChangeEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnIPChangeEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnNotifySDEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnNotifySDEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnPingResultEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnPingResultEvent e);

    /// <summary>
    /// Matches the probe-response payload, whose int result comes before the three strings.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnProbeDeviceResponseEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnProbeDeviceResponseEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnRebootEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnRebootEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnRecStatusEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnRecStatusEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnSettingChangeEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnSettingChangeEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnUpgradeEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnUpgradeEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnUpnpDeviceListEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnUpnpDeviceListEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnUserSettingChangeEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnUserSettingChangeEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnVideoInfoEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnVideoInfoEvent e);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnVideoLossEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnVideoLossEvent e);

    /// <summary>
    /// Last delegate of the set; adding a new event here means adding both a payload class above
    /// and a delegate of this same two-parameter shape.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec2Events_OnWmLBtnUpEventHandler(object sender, AxDaltaVik._DElneTec2Events_OnWmLBtnUpEvent e);
#endregion
}
