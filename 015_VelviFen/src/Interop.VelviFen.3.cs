/*
 * Declares the managed view of a COM event source: a dispatch-only interface whose 35 methods the
 * runtime calls by dispatch ID when the COM side raises an event, and 35 delegates, each with the
 * same parameter list as the interface method whose name it carries before the EventHandler
 * suffix. Handlers typed by these delegates can receive exactly the arguments the interface method
 * gets, so a change to one signature must be made to its twin as well. Strings arrive as BSTRs
 * turned into .NET strings, numbers as 16- or 32-bit integers, and every member returns void, so
 * nothing is passed back to the source.
 */
namespace VelviFen {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Handler shape for OnVideoInfo (dispatch ID 1); ComVisible(false) keeps this delegate out of
    /// what the assembly exposes to COM, since only managed code subscribes with it. lSec is a
    /// 32-bit int while the other three arguments are 16-bit.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnVideoInfoEventHandler(short sCh, int lSec, short sFpsReal, short sFps);
    
    /// <summary>
    /// No-argument handler for OnConnectionLoss (ID 2), so a subscriber learns only that the event
    /// fired, not which connection or why.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnConnectionLossEventHandler();
    
    /// <summary>
    /// Handler for OnReboot (ID 3); the two shorts come before the IP string, and the countdown is
    /// first here but second in OnIPChange, so code shared between the two must not assume one
    /// argument order.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnRebootEventHandler(short sCoutDown, short sType, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strIP);
    
    /// <summary>
    /// Handler for OnIPChange (ID 4): sType first, sCountDown second, the reverse of OnReboot, then
    /// the address as a BSTR-marshalled string.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnIPChangeEventHandler(short sType, short sCountDown, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strIP);
    
    /// <summary>
    /// Handler for OnUpgrade (ID 5); the single argument is a 16-bit short, so any value above
    /// 32767 cannot arrive through it.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnUpgradeEventHandler(short sPercentage);
    
    /// <summary>
    /// Handler for OnAlarmMotion (ID 6) with six 32-bit ints delivered by position; a handler that
    /// reads them must keep this exact order, since dispatch does not match arguments by name.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnAlarmMotionEventHandler(int nAlarmIn, int nMotion1, int nMotion2, int nMotion3, int nMotion4, int nMotion5);
    
    /// <summary>
    /// Handler for the stock MouseDown event (ID -605); ComAliasName only records that x and y are
    /// pixel coordinates in the type library, while the managed type stays a plain int.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_MouseDownEventHandler(short Button, short Shift, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
    
    /// <summary>
    /// Handler for OnSettingChange (ID 7), which carries one int flag with the same shape as
    /// OnUserSettingChange, so each handler tells the two apart by which event it is bound to, not
    /// by its arguments.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnSettingChangeEventHandler(int nFlag);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnUserSettingChangeEventHandler(int nFlag);
    
    /// <summary>
    /// Handler for OnFileOpenFail (ID 9); like the other string handlers here, a null BSTR from the
    /// source reaches the handler as a null string, so a handler should not dereference strFileName
    /// unchecked.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnFileOpenFailEventHandler([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strFileName);
    
    /// <summary>
    /// Handler for OnFileWriteFail (ID 10), same single-string shape as OnFileOpenFail and
    /// OnDiskNotEnough.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnFileWriteFailEventHandler([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strFileName);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnDiskNotEnoughEventHandler([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strFileName);
    
    /// <summary>
    /// Handler for OnNotifySD (ID 12), with the same single-short signature as OnUpgrade.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnNotifySDEventHandler(short sPercentage);
    
    /// <summary>
    /// Handler for OnManualRecordAutoStop (ID 13); like OnAudioInAutoStop it takes no arguments.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnManualRecordAutoStopEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnAudioInAutoStopEventHandler();
    
    /// <summary>
    /// Handler for OnWmLBtnUp (ID 15): an int flag followed by pixel x and y, in contrast to
    /// MouseDown, which takes two shorts before the coordinates.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnWmLBtnUpEventHandler(int nFlag, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
    
    /// <summary>
    /// Handler for OnEKB200Msg (ID 16) with four 16-bit values received by position.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnEKB200MsgEventHandler(short sMode, short sAction, short sValue1, short sValue2);
    
    /// <summary>
    /// Handler for OnUpnpDeviceList (ID 17); all three arguments are strings, so a swap of machine,
    /// model and IP would still compile, and only the declared order keeps them apart.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnUpnpDeviceListEventHandler([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strMachine, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strModel, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strIP);
    
    /// <summary>
    /// Handler for OnNevioAskOverWrite (ID 18); it has no parameters and returns void, so no answer
    /// can flow back to the source through this call.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnNevioAskOverWriteEventHandler();
    
    /// <summary>
    /// Handler for OnProbeDeviceResponse (ID 19): an int result, then three strings, the last three
    /// of which share their order with OnHttpRequestResponse.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnProbeDeviceResponseEventHandler(int nResult, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szID, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szIp, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szResponse);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnAutoTrackEventHandler(int nTrackingRunStatus, int nTrackingObjStatus);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnVideoLossEventHandler(int nFlag);
    
    /// <summary>
    /// Handler for OnAskCloseStream (ID 22), carrying the stream id as a 16-bit short.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnAskCloseStreamEventHandler(short sStreamid);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnPingResultEventHandler(short sResult);
    
    /// <summary>
    /// Handler for the stock DblClick event (ID -601), which carries no position, unlike MouseDown.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_DblClickEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnRtspStreamLossEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnGetJpgfile4MotionRetEventHandler([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strFileName);
    
    /// <summary>
    /// Handler for OnRecStatus (ID 26), whose first argument is a short and second an int; the
    /// sizes differ even though both are status values.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnRecStatusEventHandler(short sRecPC, int nRecSD);
    
    /// <summary>
    /// Handler for OnWheelZoom (ID 27); nResult is declared short despite its n prefix, so go by
    /// the type when reading it.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnWheelZoomEventHandler(short nResult);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnDebugInfoEventHandler(int nDebugInfo);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnPlaybackStatusEventHandler(int nPlaybackStatus);
    
    /// <summary>
    /// Handler for OnFanFail (ID 30), where nFanfail is likewise a short rather than an int.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnFanFailEventHandler(short nFanfail);
    
    /// <summary>
    /// Handler for OnHttpRequestResponse (ID 31): the same three strings as OnProbeDeviceResponse
    /// but without the leading int result.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnHttpRequestResponseEventHandler([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szID, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szIp, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szResponse);
    
    /// <summary>
    /// Handler for OnMultiRtspStrmLoss (ID 32), which names the screen and stream channel as two
    /// shorts, while OnRtspStreamLoss (ID 24) takes none.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnMultiRtspStrmLossEventHandler(short sScreenCh, short sStreamCh);
    
    /// <summary>
    /// Handler for OnPlaybackEnd (ID 33), the last of the 35 delegates.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DElneTec3Events_OnPlaybackEndEventHandler();
    
    /// <summary>
    /// Source interface of the COM object: InterfaceType 2 makes it IDispatch-only and TypeLibType
    /// 4096 marks it dispatchable, so the object fires each event through IDispatch::Invoke with
    /// the DispId shown on the method. The runtime routes a call by that ID, not by method name, so
    /// renaming a method leaves delivery intact, while changing an ID or a parameter list breaks
    /// it. The Guid must match the source interface the COM object advertises, or no connection is
    /// made.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4096)))]
    [System.Runtime.InteropServices.GuidAttribute("37139B1B-2544-4829-B1F7-9033BC301E91")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(((short)(2)))]
    public interface _DElneTec3Events {
        
        /// <summary>
        /// DispId 1; PreserveSig together with InternalCall means the runtime, not managed code,
        /// supplies the body, and the void result is kept as declared without HRESULT rewriting.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnVideoInfo(short sCh, int lSec, short sFpsReal, short sFps);
        
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnConnectionLoss();
        
        /// <summary>
        /// DispId 3; the BSTR string comes third, after the countdown and the type.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnReboot(short sCoutDown, short sType, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strIP);
        
        /// <summary>
        /// DispId 4; same types as OnReboot but with sType and sCountDown swapped.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnIPChange(short sType, short sCountDown, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strIP);
        
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnUpgrade(short sPercentage);
        
        /// <summary>
        /// DispId 6: six VT_I4-sized ints passed positionally.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnAlarmMotion(int nAlarmIn, int nMotion1, int nMotion2, int nMotion3, int nMotion4, int nMotion5);
        
        /// <summary>
        /// DispId -605 is the standard OLE stock MouseDown ID, which is why it falls outside the 1
        /// to 33 run used by the custom events.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-605)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MouseDown(short Button, short Shift, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
        
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnSettingChange(int nFlag);
        
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnUserSettingChange(int nFlag);
        
        /// <summary>
        /// DispIds 9 to 11 each take one BSTR file name.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnFileOpenFail([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strFileName);
        
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnFileWriteFail([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strFileName);
        
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnDiskNotEnough([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strFileName);
        
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnNotifySD(short sPercentage);
        
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnManualRecordAutoStop();
        
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnAudioInAutoStop();
        
        /// <summary>
        /// DispId 15; the coordinates follow the int flag.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnWmLBtnUp(int nFlag, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasNameAttribute("stdole.OLE_YPOS_PIXELS")] int y);
        
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnEKB200Msg(short sMode, short sAction, short sValue1, short sValue2);
        
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnUpnpDeviceList([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strMachine, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strModel, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strIP);
        
        /// <summary>
        /// DispId 18; no arguments and no return value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnNevioAskOverWrite();
        
        /// <summary>
        /// DispId 19: int result first, then three strings.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnProbeDeviceResponse(int nResult, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szID, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szIp, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szResponse);
        
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnAutoTrack(int nTrackingRunStatus, int nTrackingObjStatus);
        
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnVideoLoss(int nFlag);
        
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnAskCloseStream(short sStreamid);
        
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnPingResult(short sResult);
        
        /// <summary>
        /// DispId -601 is the standard OLE stock DblClick ID, the second event outside the numbered
        /// sequence.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-601)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void DblClick();
        
        /// <summary>
        /// DispId 24 resumes the custom numbering where OnPingResult (23) left off.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnRtspStreamLoss();
        
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnGetJpgfile4MotionRet([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string strFileName);
        
        [System.Runtime.InteropServices.DispIdAttribute(26)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnRecStatus(short sRecPC, int nRecSD);
        
        /// <summary>
        /// DispId 27; argument is a short.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(27)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnWheelZoom(short nResult);
        
        [System.Runtime.InteropServices.DispIdAttribute(28)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnDebugInfo(int nDebugInfo);
        
        [System.Runtime.InteropServices.DispIdAttribute(29)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnPlaybackStatus(int nPlaybackStatus);
        
        [System.Runtime.InteropServices.DispIdAttribute(30)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnFanFail(short nFanfail);
        
        /// <summary>
        /// DispId 31; three strings in the same order as the last three of OnProbeDeviceResponse.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(31)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnHttpRequestResponse([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szID, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szIp, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.@BStr)] string szResponse);
        
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnMultiRtspStrmLoss(short sScreenCh, short sStreamCh);
        
        /// <summary>
        /// DispId 33 is the highest custom ID, so a new event added here needs an ID that the COM
        /// object actually sends.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(33)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnPlaybackEnd();
    }
}
