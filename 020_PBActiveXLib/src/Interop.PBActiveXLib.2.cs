/*
 * Declares managed views of a COM ActiveX control's two dispatch interfaces. _DPBActiveX holds the
 * methods the host calls on the control, named for connecting, opening records by date and time,
 * playback, log queries and export. _DPBActiveXEvents holds the callback methods the control
 * invokes. Every member is reached through IDispatch::Invoke by its DispId, so the ids, not the
 * declaration order, must match the control's type library. Strings cross as BSTRs and flag-like
 * arguments as 32-bit ints. The delegates at the end copy each event method's parameter list so
 * handlers can be typed against them.
 */
namespace PBActiveXLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Dispatch interface for PBActiveX Class
    /// </summary>
    [ComImport()]
    [GuidAttribute("CD0280E3-92A2-499A-AA21-37BE321F4E85")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface _DPBActiveX {
        
        /// <summary>
        /// Ids on this interface start at 5, and 1 to 4 are not declared on it. Any member added
        /// must take the id the control's type library assigns, not simply the next free number.
        /// </summary>
        [DispId(5)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int Connect();
        
        [DispId(6)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int Disconnect();
        
        /// <summary>
        /// Both date-times travel as BSTR text, so their format is whatever the control parses.
        /// iCameraLow and iCameraHigh are two separate 32-bit values passed to Invoke in this
        /// order.
        /// </summary>
        [DispId(7)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int OpenRecordByDateTime([MarshalAs(UnmanagedType.BStr)] string StartDateTime, [MarshalAs(UnmanagedType.BStr)] string EndDateTime, int iCameraLow, int iCameraHigh);
        
        /// <summary>
        /// The int set here is the same kind of view number that GetActiveView returns and that
        /// GetCameraIndexFromView, the Save methods and SaveImage take as iView.
        /// </summary>
        [DispId(8)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int SetActiveView(int iView);
        
        [DispId(9)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int GetActiveView();
        
        [DispId(10)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int GetCameraIndexFromView(int iView);
        
        /// <summary>
        /// Nothing on the managed side checks indexes against this count. GetCameraName and
        /// GetCameraModel pass iCameraIndex straight to the control unchecked.
        /// </summary>
        [DispId(11)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int GetCameraCount();
        
        /// <summary>
        /// The interop marshaler converts the returned BSTR into a managed string, so callers get
        /// an ordinary string and free nothing themselves.
        /// </summary>
        [DispId(12)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetCameraName(int iCameraIndex);
        
        [DispId(13)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetCameraModel(int iCameraIndex);
        
        /// <summary>
        /// Returns nothing, so a rejected setting cannot be detected from this call. iColorR/G/B
        /// and iBColorR/G/B are two separate colour triples. bHasEdge and bBold are ints rather
        /// than bool, so each crosses as a 32-bit integer in the position Invoke expects.
        /// </summary>
        [DispId(14)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetOSDConfig(
            int icmd, 
            [MarshalAs(UnmanagedType.BStr)] string FontStyle, 
            int iFontSize, 
            int iColorR, 
            int iColorG, 
            int iColorB, 
            int iBColorR, 
            int iBColorG, 
            int iBColorB, 
            int bHasEdge, 
            int bBold, 
            int iTransparency);
        
        /// <summary>
        /// Play, Pause and Stop report no status through their return value. The only generic
        /// notification the event interface declares is OnEvent, which carries an id and an integer
        /// parameter.
        /// </summary>
        [DispId(15)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Play();
        
        [DispId(16)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Pause();
        
        [DispId(17)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Stop();
        
        /// <summary>
        /// bExportAudio and bExportOSD are int flags, and FileName comes last. OnExportFinish in
        /// the event interface carries a Status string.
        /// </summary>
        [DispId(18)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int SaveAvi(
            int iView, 
            [MarshalAs(UnmanagedType.BStr)] string StartDateTime, 
            [MarshalAs(UnmanagedType.BStr)] string EndDateTime, 
            int bExportAudio, 
            int bExportOSD, 
            [MarshalAs(UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// Same as SaveAvi but with iProfile inserted before FileName. Dispatch arguments are
        /// positional, so dropping or reordering a parameter here would shift FileName into the
        /// iProfile slot.
        /// </summary>
        [DispId(19)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int SaveASF(
            int iView, 
            [MarshalAs(UnmanagedType.BStr)] string StartDateTime, 
            [MarshalAs(UnmanagedType.BStr)] string EndDateTime, 
            int bExportAudio, 
            int bExportOSD, 
            int iProfile, 
            [MarshalAs(UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// Takes only a view and a target file name, with no time range, unlike the three video
        /// exports.
        /// </summary>
        [DispId(20)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int SaveImage(int iView, [MarshalAs(UnmanagedType.BStr)] string FileName);
        
        [DispId(21)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void StepForward();
        
        [DispId(22)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void StepBackward();
        
        /// <summary>
        /// Takes a single date-time string, the same BSTR shape as the OpenRecordByDateTime bounds
        /// and the value GetCurrDisplayTime returns.
        /// </summary>
        [DispId(23)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int Seek([MarshalAs(UnmanagedType.BStr)] string DateTime);
        
        [DispId(24)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SpeedUp();
        
        [DispId(25)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SpeedDown();
        
        /// <summary>
        /// Returns the display time on request as a string. OnDisplayTime in the event interface
        /// delivers a DateTime string of the same type.
        /// </summary>
        [DispId(26)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetCurrDisplayTime();
        
        [DispId(27)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ChangeResolution();
        
        [DispId(28)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Previous();
        
        [DispId(29)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Next();
        
        /// <summary>
        /// Despite the Get prefix it is declared void, so no state comes back from this call
        /// itself.
        /// </summary>
        [DispId(30)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetPlayerState();
        
        /// <summary>
        /// GetRecordDateList, GetScheduleLogs, GetRecordLogs and QueryEvents are all void. The
        /// event interface's OnRecordDate, OnScheduleLog, OnRecordLog and OnEventLog declare date
        /// and log fields of matching shape, with one set of fields per call.
        /// </summary>
        [DispId(31)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetRecordDateList(
            [MarshalAs(UnmanagedType.BStr)] string StartDateTime, 
            [MarshalAs(UnmanagedType.BStr)] string EndDateTime);
        
        [DispId(32)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetScheduleLogs([MarshalAs(UnmanagedType.BStr)] string DateTime);
        
        [DispId(33)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetRecordLogs([MarshalAs(UnmanagedType.BStr)] string DateTime);
        
        /// <summary>
        /// iCameraIndex is the only int here; DeviceType and EventType are passed as strings.
        /// OnEventLog's parameters include the same EventType and iCameraIndex names.
        /// </summary>
        [DispId(34)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void QueryEvents(
            [MarshalAs(UnmanagedType.BStr)] string StartDateTime, 
            [MarshalAs(UnmanagedType.BStr)] string EndDateTime, 
            [MarshalAs(UnmanagedType.BStr)] string DeviceType, 
            int iCameraIndex, 
            [MarshalAs(UnmanagedType.BStr)] string EventType);
        
        /// <summary>
        /// Its parameters match SaveAvi one for one, so code moving between the two only changes
        /// which method it calls and therefore which dispatch id is invoked.
        /// </summary>
        [DispId(35)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.I4)]
        int SaveOriginalAvi(
            int iView, 
            [MarshalAs(UnmanagedType.BStr)] string StartDateTime, 
            [MarshalAs(UnmanagedType.BStr)] string EndDateTime, 
            int bExportAudio, 
            int bExportOSD, 
            [MarshalAs(UnmanagedType.BStr)] string FileName);
    }
    
    /// <summary>
    /// Dispatch interface for PBActiveX Class
    /// </summary>
    [ComImport()]
    [GuidAttribute("B03BDCD6-5F89-496D-8F53-BFF7A5D023D5")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface _DPBActiveXEvents {
        
        /// <summary>
        /// The control calls back by these DispIds, so a sink implementing this interface is
        /// matched by number. The ids restart at 1 because dispatch ids are scoped to each
        /// interface and do not clash with _DPBActiveX.
        /// </summary>
        [DispId(1)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnEvent(int iEventID, int iParameter);
        
        [DispId(2)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnDisplayTime([MarshalAs(UnmanagedType.BStr)] string DateTime);
        
        [DispId(3)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnRecordDate([MarshalAs(UnmanagedType.BStr)] string DateTime);
        
        /// <summary>
        /// OnScheduleLog carries a Type string before the time pair, while OnRecordLog has only the
        /// camera index and the times. Both pass times as strings rather than DateTime values, so
        /// parsing is left to the handler.
        /// </summary>
        [DispId(4)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnScheduleLog(int iCameraIndex, [MarshalAs(UnmanagedType.BStr)] string Type, [MarshalAs(UnmanagedType.BStr)] string StartTime, [MarshalAs(UnmanagedType.BStr)] string EndTime);
        
        [DispId(5)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnRecordLog(int iCameraIndex, [MarshalAs(UnmanagedType.BStr)] string StartTime, [MarshalAs(UnmanagedType.BStr)] string EndTime);
        
        /// <summary>
        /// Six arguments in a fixed positional order. Four of them are strings of the same type, so
        /// a handler that reorders them, for example receiving description where auxiliaryCode is
        /// expected, compiles without complaint.
        /// </summary>
        [DispId(6)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnEventLog(
            [MarshalAs(UnmanagedType.BStr)] string DateTime, 
            int iCameraIndex, 
            [MarshalAs(UnmanagedType.BStr)] string EventType, 
            [MarshalAs(UnmanagedType.BStr)] string auxiliaryCode, 
            [MarshalAs(UnmanagedType.BStr)] string description, 
            [MarshalAs(UnmanagedType.BStr)] string sourceName);
        
        /// <summary>
        /// Status is a plain string; the set of values it can take is not defined here.
        /// </summary>
        [DispId(7)]
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnExportFinish([MarshalAs(UnmanagedType.BStr)] string Status);
    }
    
    /// <summary>
    /// Each delegate copies one _DPBActiveXEvents method's parameters and marshaling one for one.
    /// ComVisible(false) keeps these managed-only types out of what COM sees.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DPBActiveXEvents_OnEventEventHandler(int iEventID, int iParameter);
    
    [ComVisible(false)]
    public delegate void _DPBActiveXEvents_OnDisplayTimeEventHandler([MarshalAs(UnmanagedType.BStr)] string DateTime);
    
    [ComVisible(false)]
    public delegate void _DPBActiveXEvents_OnRecordDateEventHandler([MarshalAs(UnmanagedType.BStr)] string DateTime);
    
    [ComVisible(false)]
    public delegate void _DPBActiveXEvents_OnScheduleLogEventHandler(int iCameraIndex, [MarshalAs(UnmanagedType.BStr)] string Type, [MarshalAs(UnmanagedType.BStr)] string StartTime, [MarshalAs(UnmanagedType.BStr)] string EndTime);
    
    [ComVisible(false)]
    public delegate void _DPBActiveXEvents_OnRecordLogEventHandler(int iCameraIndex, [MarshalAs(UnmanagedType.BStr)] string StartTime, [MarshalAs(UnmanagedType.BStr)] string EndTime);
    
    /// <summary>
    /// Matches OnEventLog's six parameters in the same order, so forwarding from the interface
    /// method to this delegate is a straight pass-through.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DPBActiveXEvents_OnEventLogEventHandler(
        [MarshalAs(UnmanagedType.BStr)] string DateTime, 
        int iCameraIndex, 
        [MarshalAs(UnmanagedType.BStr)] string EventType, 
        [MarshalAs(UnmanagedType.BStr)] string auxiliaryCode, 
        [MarshalAs(UnmanagedType.BStr)] string description, 
        [MarshalAs(UnmanagedType.BStr)] string sourceName);
    
    /// <summary>
    /// The last of seven delegates, one per event method, mirroring OnExportFinish's single Status
    /// string.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DPBActiveXEvents_OnExportFinishEventHandler([MarshalAs(UnmanagedType.BStr)] string Status);
}
