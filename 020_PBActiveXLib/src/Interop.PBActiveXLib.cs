#pragma warning disable 1591

namespace PBActiveXLib {
    
    
    /// <summary>
    /// _DPBActiveXEvents_SinkHelper
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class _DPBActiveXEvents_SinkHelper : _DPBActiveXEvents {
        
        /// <summary>
        /// m_OnEventDelegate
        /// </summary>
        public _DPBActiveXEvents_OnEventEventHandler m_OnEventDelegate;
        
        /// <summary>
        /// m_OnDisplayTimeDelegate
        /// </summary>
        public _DPBActiveXEvents_OnDisplayTimeEventHandler m_OnDisplayTimeDelegate;
        
        /// <summary>
        /// m_OnRecordDateDelegate
        /// </summary>
        public _DPBActiveXEvents_OnRecordDateEventHandler m_OnRecordDateDelegate;
        
        /// <summary>
        /// m_OnScheduleLogDelegate
        /// </summary>
        public _DPBActiveXEvents_OnScheduleLogEventHandler m_OnScheduleLogDelegate;
        
        /// <summary>
        /// m_OnRecordLogDelegate
        /// </summary>
        public _DPBActiveXEvents_OnRecordLogEventHandler m_OnRecordLogDelegate;
        
        /// <summary>
        /// m_OnEventLogDelegate
        /// </summary>
        public _DPBActiveXEvents_OnEventLogEventHandler m_OnEventLogDelegate;
        
        /// <summary>
        /// m_OnExportFinishDelegate
        /// </summary>
        public _DPBActiveXEvents_OnExportFinishEventHandler m_OnExportFinishDelegate;
        
        /// <summary>
        /// m_dwCookie
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// OnEvent
        /// </summary>
        public void OnEvent(int a, int b) {
            // Every event method checks its delegate before calling it, because the control can
            // raise an event for which no handler has been assigned. Invoking a null delegate
            // would throw NullReferenceException inside the control's callback rather than quietly
            // ignoring the event, so this guard is what makes subscribing to only some events
            // possible.
            if ((this.m_OnEventDelegate != null)) {
                // The two ints are passed on unchanged and in the same order they arrived. If the
                // field holds a combined delegate built with +=, each handler runs in the order it
                // was added, and an exception thrown by one handler stops the later ones and
                // travels back to whoever called OnEvent.
                this.m_OnEventDelegate(a, b);
            }
        }
        
        /// <summary>
        /// OnDisplayTime
        /// </summary>
        public void OnDisplayTime(string a) {
            // Same guard as OnEvent: with no handler assigned, the string from the control is
            // dropped and the call simply returns, so the control never learns whether anyone
            // listened.
            if ((this.m_OnDisplayTimeDelegate != null)) {
                // The string is handed to the handler exactly as received; nothing here checks it
                // for null or empty, so a handler must be ready for either value.
                this.m_OnDisplayTimeDelegate(a);
            }
        }
        
        /// <summary>
        /// OnRecordDate
        /// </summary>
        public void OnRecordDate(string a) {
            // Kept apart from OnDisplayTime even though both carry a single string, so a handler
            // assigned to one field never receives calls meant for the other event.
            if ((this.m_OnRecordDateDelegate != null)) {
                // Forwards the single string unchanged. Assigning a new delegate to the field with
                // = replaces any handler already there, whereas += keeps both and calls them in
                // turn.
                this.m_OnRecordDateDelegate(a);
            }
        }
        
        /// <summary>
        /// OnScheduleLog
        /// </summary>
        public void OnScheduleLog(int a, string b, string c, string d) {
            // Returns without effect when no handler is set, the same rule every event method here
            // follows.
            if ((this.m_OnScheduleLogDelegate != null)) {
                // All four arguments are forwarded in their original positions. Because b, c and d
                // are all strings, a handler whose parameters are listed in the wrong order still
                // compiles and silently receives values in the wrong places, so the order of this
                // call and of the handler's parameters must match.
                this.m_OnScheduleLogDelegate(a, b, c, d);
            }
        }
        
        /// <summary>
        /// OnRecordLog
        /// </summary>
        public void OnRecordLog(int a, string b, string c) {
            // Three-argument event, guarded like the others so a missing handler means the call is
            // ignored.
            if ((this.m_OnRecordLogDelegate != null)) {
                // Forwards the int and both strings unchanged and in order; as with OnScheduleLog,
                // the two strings share a type, so mixing up their order in a handler is not
                // caught at compile time.
                this.m_OnRecordLogDelegate(a, b, c);
            }
        }
        
        /// <summary>
        /// OnEventLog
        /// </summary>
        public void OnEventLog(string a, int b, string c, string d, string e, string f) {
            // The widest event here, and the only one whose first argument is a string rather than
            // an int; it is guarded the same way before any argument is touched.
            if ((this.m_OnEventLogDelegate != null)) {
                // Passes all six arguments straight through: a string, then the int in second
                // place, then four strings. Only the int's position is checked by the compiler, so
                // the order of the five strings depends entirely on the handler's signature
                // matching this call.
                this.m_OnEventLogDelegate(a, b, c, d, e, f);
            }
        }
        
        /// <summary>
        /// OnExportFinish
        /// </summary>
        public void OnExportFinish(string a) {
            // Guarded like the other single-string events, so a missing handler makes the call a
            // no-op.
            if ((this.m_OnExportFinishDelegate != null)) {
                // Forwards the string unchanged; any exception from the handler leaves this method
                // and reaches its caller, since nothing here catches it.
                this.m_OnExportFinishDelegate(a);
            }
        }
        
        /// <summary>
        /// Internal, so code outside this assembly cannot create a sink directly, yet every field
        /// is public, so once a sink is handed out its handlers and cookie can be read or replaced
        /// by anyone holding a reference.
        /// </summary>
        internal _DPBActiveXEvents_SinkHelper() {
            // The cookie starts at zero; nothing in this class reads or changes it afterwards, so
            // any other value must be written by whatever code registers this sink.
            this.m_dwCookie = 0;
            // Setting each delegate to null repeats the default the runtime already gives
            // reference fields, and leaves every event in the ignored state until a handler is
            // assigned.
            this.m_OnEventDelegate = null;
            this.m_OnDisplayTimeDelegate = null;
            this.m_OnRecordDateDelegate = null;
            this.m_OnScheduleLogDelegate = null;
            this.m_OnRecordLogDelegate = null;
            this.m_OnEventLogDelegate = null;
            // After construction, every one of the seven event methods returns at its null check,
            // so the sink can start receiving calls before any handler is attached without
            // throwing.
            this.m_OnExportFinishDelegate = null;
        }
    }
    
    /// <summary>
    /// PBActiveXClass
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("D72005FA-F18B-457D-BD7F-6132A156F45E")]
    [System.Runtime.InteropServices.ComSourceInterfacesAttribute("PBActiveXLib._DPBActiveXEvents\0\0")]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FControl)]
    public partial class PBActiveXClass : _DPBActiveX, PBActiveX, _DPBActiveXEvents_Event {
        
        /// <summary>
        /// Connect
        /// </summary>
        [System.Runtime.InteropServices.DispId(5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int Connect();
        
        /// <summary>
        /// Disconnect
        /// </summary>
        [System.Runtime.InteropServices.DispId(6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int Disconnect();
        
        /// <summary>
        /// OpenRecordByDateTime
        /// </summary>
        [System.Runtime.InteropServices.DispId(7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int OpenRecordByDateTime([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string StartDateTime, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string EndDateTime, int iCameraLow, int iCameraHigh);
        
        /// <summary>
        /// SetActiveView
        /// </summary>
        [System.Runtime.InteropServices.DispId(8)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int SetActiveView(int iView);
        
        /// <summary>
        /// GetActiveView
        /// </summary>
        [System.Runtime.InteropServices.DispId(9)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int GetActiveView();
        
        /// <summary>
        /// GetCameraIndexFromView
        /// </summary>
        [System.Runtime.InteropServices.DispId(10)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int GetCameraIndexFromView(int iView);
        
        /// <summary>
        /// GetCameraCount
        /// </summary>
        [System.Runtime.InteropServices.DispId(11)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int GetCameraCount();
        
        /// <summary>
        /// GetCameraName
        /// </summary>
        [System.Runtime.InteropServices.DispId(12)]
        [return : System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern string GetCameraName(int iCameraIndex);
        
        /// <summary>
        /// GetCameraModel
        /// </summary>
        [System.Runtime.InteropServices.DispId(13)]
        [return : System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern string GetCameraModel(int iCameraIndex);
        
        /// <summary>
        /// SetOSDConfig
        /// </summary>
        [System.Runtime.InteropServices.DispId(14)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void SetOSDConfig(int icmd, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FontStyle, int iFontSize, int iColorR, int iColorG, int iColorB, int iBColorR, int iBColorG, int iBColorB, int bHasEdge, int bBold, int iTransparency);
        
        /// <summary>
        /// Play
        /// </summary>
        [System.Runtime.InteropServices.DispId(15)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void Play();
        
        /// <summary>
        /// Pause
        /// </summary>
        [System.Runtime.InteropServices.DispId(16)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void Pause();
        
        /// <summary>
        /// Stop
        /// </summary>
        [System.Runtime.InteropServices.DispId(17)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void Stop();
        
        /// <summary>
        /// SaveAvi
        /// </summary>
        [System.Runtime.InteropServices.DispId(18)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int SaveAvi(int iView, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string StartDateTime, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string EndDateTime, int bExportAudio, int bExportOSD, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// SaveASF
        /// </summary>
        [System.Runtime.InteropServices.DispId(19)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int SaveASF(int iView, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string StartDateTime, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string EndDateTime, int bExportAudio, int bExportOSD, int iProfile, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// SaveImage
        /// </summary>
        [System.Runtime.InteropServices.DispId(20)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int SaveImage(int iView, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// StepForward
        /// </summary>
        [System.Runtime.InteropServices.DispId(21)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void StepForward();
        
        /// <summary>
        /// StepBackward
        /// </summary>
        [System.Runtime.InteropServices.DispId(22)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void StepBackward();
        
        /// <summary>
        /// Seek
        /// </summary>
        [System.Runtime.InteropServices.DispId(23)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int Seek([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string DateTime);
        
        /// <summary>
        /// SpeedUp
        /// </summary>
        [System.Runtime.InteropServices.DispId(24)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void SpeedUp();
        
        /// <summary>
        /// SpeedDown
        /// </summary>
        [System.Runtime.InteropServices.DispId(25)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void SpeedDown();
        
        /// <summary>
        /// GetCurrDisplayTime
        /// </summary>
        [System.Runtime.InteropServices.DispId(26)]
        [return : System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern string GetCurrDisplayTime();
        
        /// <summary>
        /// ChangeResolution
        /// </summary>
        [System.Runtime.InteropServices.DispId(27)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void ChangeResolution();
        
        /// <summary>
        /// Previous
        /// </summary>
        [System.Runtime.InteropServices.DispId(28)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void Previous();
        
        /// <summary>
        /// Next
        /// </summary>
        [System.Runtime.InteropServices.DispId(29)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void Next();
        
        /// <summary>
        /// GetPlayerState
        /// </summary>
        [System.Runtime.InteropServices.DispId(30)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void GetPlayerState();
        
        /// <summary>
        /// GetRecordDateList
        /// </summary>
        [System.Runtime.InteropServices.DispId(31)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void GetRecordDateList([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string StartDateTime, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string EndDateTime);
        
        /// <summary>
        /// GetScheduleLogs
        /// </summary>
        [System.Runtime.InteropServices.DispId(32)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void GetScheduleLogs([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string DateTime);
        
        /// <summary>
        /// GetRecordLogs
        /// </summary>
        [System.Runtime.InteropServices.DispId(33)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void GetRecordLogs([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string DateTime);
        
        /// <summary>
        /// QueryEvents
        /// </summary>
        [System.Runtime.InteropServices.DispId(34)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void QueryEvents([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string StartDateTime, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string EndDateTime, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string DeviceType, int iCameraIndex, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string EventType);
        
        /// <summary>
        /// SaveOriginalAvi
        /// </summary>
        [System.Runtime.InteropServices.DispId(35)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int SaveOriginalAvi(int iView, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string StartDateTime, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string EndDateTime, int bExportAudio, int bExportOSD, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName);
    }
}
#pragma warning restore 1591
