#pragma warning disable 1591

namespace DaltaVik
{
    /// <summary>
    /// TypeLibType 4096 is TypeLibTypeFlags.FDispatchable, and InterfaceType 2 is
    /// ComInterfaceType.InterfaceIsIDispatch. Calls therefore arrive through IDispatch::Invoke as a
    /// DISPID plus VARIANT arguments, not through vtable slots. ComImport with the Guid marks this
    /// as an existing COM interface identified by that IID. Connection points look up outgoing
    /// interfaces by IID, so the GUID must stay exactly as the source declares it.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4096)))]
    [System.Runtime.InteropServices.GuidAttribute("47ACE63C-5058-483B-A451-8A3FAAF686E2")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(((short)(2)))]
    [System.Runtime.InteropServices.ComImport()]
    public interface _DElneTec2Events
    {
        /// <summary>
        /// Dispatch ID 1. Because events are matched by DispId rather than by position, moving a
        /// method in this list is harmless, but renumbering it sends the callback to the wrong
        /// handler. PreserveSig stops any HRESULT-to-exception translation, and InternalCall means
        /// there is no managed body. The BSTR argument arrives as a managed string, and a null BSTR
        /// becomes null.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnGetJpgfile4MotionRet([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFilename);

        /// <summary>
        /// Mixes 16-bit short and 32-bit int parameters. These widths follow the event's declared
        /// argument types and must stay in step with the delegate that mirrors this event.
        /// </summary>
        [System.Runtime.InteropServices.DispId(2)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnVideoInfo(short sCh, int lSec, short sFpsReal, short sFps);

        /// <summary>
        /// Takes no arguments, so the event only signals that the condition occurred. Any detail
        /// has to be fetched from the object separately.
        /// </summary>
        [System.Runtime.InteropServices.DispId(3)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnConnectionLoss();

        /// <summary>
        /// The parameter order here is count, type, IP. The event with dispatch ID 5 puts type
        /// before count, so code that serves both events must not reuse one argument mapping for
        /// the two.
        /// </summary>
        [System.Runtime.InteropServices.DispId(4)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnReboot(short sCoutDown, short sType, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strIP);

        /// <summary>
        /// Same three argument types as the event above, but with the first two swapped: type comes
        /// first, then count.
        /// </summary>
        [System.Runtime.InteropServices.DispId(5)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnIPChange(short sType, short sCountDown, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strIP);

        /// <summary>
        /// Delivers a single short value. No range check is made here; whatever the source sends is
        /// passed through.
        /// </summary>
        [System.Runtime.InteropServices.DispId(6)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnUpgrade(short sPercentage);

        /// <summary>
        /// Six int arguments are delivered positionally, one alarm value followed by five motion
        /// values. Their encoding is not interpreted here.
        /// </summary>
        [System.Runtime.InteropServices.DispId(7)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnAlarmMotion(int nAlarmIn, int nMotion1, int nMotion2, int nMotion3, int nMotion4, int nMotion5);

        /// <summary>
        /// -605 is the standard OLE stock DISPID for MouseDown, which is why it sits among the
        /// positive custom IDs. x and y carry OLE pixel-coordinate aliases but marshal as plain
        /// ints.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-605)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MouseDown(short Button, short Shift, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

        /// <summary>
        /// The flag is handed over as a raw int with no decoding. The event with dispatch ID 9 has
        /// the same shape, so the two are told apart only by their DispIds.
        /// </summary>
        [System.Runtime.InteropServices.DispId(8)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnSettingChange(int nFlag);

        /// <summary>
        /// Identical signature to the setting-change event above. A handler shared between the two
        /// cannot tell them apart from its arguments.
        /// </summary>
        [System.Runtime.InteropServices.DispId(9)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnUserSettingChange(int nFlag);

        /// <summary>
        /// The file-failure events that follow (open, write, disk space, unsupported) each carry
        /// just one BSTR file name and nothing else, such as an error code.
        /// </summary>
        [System.Runtime.InteropServices.DispId(10)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnFileOpenFail([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFilename);

        /// <summary>
        /// Same single-file-name shape as the open-failure event. A distinct DispId is the only
        /// thing separating them.
        /// </summary>
        [System.Runtime.InteropServices.DispId(11)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnFileWriteFail([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFilename);

        /// <summary>
        /// Reports a file name, not a byte count, so free-space figures are not available from this
        /// callback.
        /// </summary>
        [System.Runtime.InteropServices.DispId(12)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnDiskNotEnough([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFilename);

        /// <summary>
        /// Takes a short percentage value like the upgrade event at dispatch ID 6. The value is not
        /// clamped to any range.
        /// </summary>
        [System.Runtime.InteropServices.DispId(13)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnNotifySD(short sPercentage);

        /// <summary>
        /// This event and the next three take no arguments. Each one is only a notification.
        /// </summary>
        [System.Runtime.InteropServices.DispId(14)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnManualRecordAutoStop();

        [System.Runtime.InteropServices.DispId(15)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnAudioInAutoStop();

        /// <summary>
        /// End and begin of playback use consecutive IDs 16 and 17, with end numbered first. The
        /// order of the IDs says nothing about the order in which the source fires them.
        /// </summary>
        [System.Runtime.InteropServices.DispId(16)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnPlaybackEnd();

        [System.Runtime.InteropServices.DispId(17)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnPlaybackBegin();

        /// <summary>
        /// Three BSTRs in the fixed order ID, IP, response. The probe response at dispatch ID 24
        /// uses the same trio with an int result placed in front.
        /// </summary>
        [System.Runtime.InteropServices.DispId(18)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnHttpRequestResponse([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szID, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szIp, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szResponse);

        /// <summary>
        /// Takes a flag plus x and y pixel coordinates. Unlike the stock MouseDown, it carries no
        /// separate button or shift arguments.
        /// </summary>
        [System.Runtime.InteropServices.DispId(19)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnWmLBtnUp(int nFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

        /// <summary>
        /// Four short values passed positionally. Their meaning is left to the handler.
        /// </summary>
        [System.Runtime.InteropServices.DispId(20)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnEKB200Msg(short sMode, short sAction, short sValue1, short sValue2);

        /// <summary>
        /// Each callback delivers one entry made of machine, model and IP strings. A list of
        /// several entries therefore arrives as repeated invocations.
        /// </summary>
        [System.Runtime.InteropServices.DispId(21)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnUpnpDeviceList([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strMachine, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strModel, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strIP);

        /// <summary>
        /// One BSTR file name, matching the other file-related events above.
        /// </summary>
        [System.Runtime.InteropServices.DispId(22)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnFileUnsupport([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFilename);

        /// <summary>
        /// No arguments, and the method returns void. The source receives no answer through this
        /// callback.
        /// </summary>
        [System.Runtime.InteropServices.DispId(23)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnNevioAskOverWrite();

        /// <summary>
        /// The leading nResult is the only non-string argument. The three strings follow in the
        /// same order as the HTTP response event.
        /// </summary>
        [System.Runtime.InteropServices.DispId(24)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnProbeDeviceResponse(int nResult, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szID, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szIp, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szResponse);

        /// <summary>
        /// Two int status values, for the run status and the object status, passed positionally.
        /// </summary>
        [System.Runtime.InteropServices.DispId(25)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnAutoTrack(int nTrackingRunStatus, int nTrackingObjStatus);

        /// <summary>
        /// A single int flag, passed through as is.
        /// </summary>
        [System.Runtime.InteropServices.DispId(26)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnVideoLoss(int nFlag);

        /// <summary>
        /// The stream ID is a short. Widening it to int here without changing the delegate would
        /// leave the two signatures out of step.
        /// </summary>
        [System.Runtime.InteropServices.DispId(27)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnAskCloseStream(short sStreamid);

        /// <summary>
        /// The ping result arrives as a short, with no mapping to success or failure defined here.
        /// </summary>
        [System.Runtime.InteropServices.DispId(28)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnPingResult(short sResult);

        /// <summary>
        /// -601 is the standard OLE stock DISPID for DblClick. It takes no arguments, so no click
        /// position is delivered.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-601)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void DblClick();

        /// <summary>
        /// Another argument-free loss notification, separate from the general connection-loss event
        /// at dispatch ID 3.
        /// </summary>
        [System.Runtime.InteropServices.DispId(29)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnRtspStreamLoss();

        /// <summary>
        /// Highest custom ID in use is 30. A new event needs an unused DispId here and a matching
        /// delegate below.
        /// </summary>
        [System.Runtime.InteropServices.DispId(30)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void OnRecStatus(short sRecPC, int nRecSD);
    }

    /// <summary>
    /// ComVisible(false) keeps the delegates out of COM type export. Each delegate copies one
    /// interface method's parameters, including the MarshalAs attributes, which take effect only if
    /// the delegate itself is marshaled to native code.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnGetJpgfile4MotionRetEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFilename);

    /// <summary>
    /// Must keep the same short, int, short, short order as the video-info event so that forwarding
    /// needs no conversion.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnVideoInfoEventHandler(short sCh, int lSec, short sFpsReal, short sFps);

    /// <summary>
    /// Takes no parameters, matching the argument-free connection-loss event.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnConnectionLossEventHandler();

    /// <summary>
    /// Parameter order is count, type, IP, copied from the reboot event.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnRebootEventHandler(short sCoutDown, short sType, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strIP);

    /// <summary>
    /// Parameter order is type, count, IP, copied from the IP-change event and not from the reboot
    /// delegate above it.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnIPChangeEventHandler(short sType, short sCountDown, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strIP);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnUpgradeEventHandler(short sPercentage);

    /// <summary>
    /// Six positional ints. Swapping any two of them silently misroutes the values, because all six
    /// share one type.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnAlarmMotionEventHandler(int nAlarmIn, int nMotion1, int nMotion2, int nMotion3, int nMotion4, int nMotion5);

    /// <summary>
    /// Button and Shift are shorts and the coordinates are ints, as in the stock MouseDown event.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_MouseDownEventHandler(short Button, short Shift, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    /// <summary>
    /// Has the same signature as the user-setting delegate below. The two types are still distinct
    /// and cannot be assigned to each other.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnSettingChangeEventHandler(int nFlag);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnUserSettingChangeEventHandler(int nFlag);

    /// <summary>
    /// The file-failure delegates each take one file-name string, like their events.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnFileOpenFailEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFilename);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnFileWriteFailEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFilename);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnDiskNotEnoughEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFilename);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnNotifySDEventHandler(short sPercentage);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnManualRecordAutoStopEventHandler();

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnAudioInAutoStopEventHandler();

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnPlaybackEndEventHandler();

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnPlaybackBeginEventHandler();

    /// <summary>
    /// Three strings whose order matters: ID, IP, then response.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnHttpRequestResponseEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szID, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szIp, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szResponse);

    /// <summary>
    /// Takes a flag first, then x and y.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnWmLBtnUpEventHandler(int nFlag, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_XPOS_PIXELS")] int x, [System.Runtime.InteropServices.ComAliasName("stdole.OLE_YPOS_PIXELS")] int y);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnEKB200MsgEventHandler(short sMode, short sAction, short sValue1, short sValue2);

    /// <summary>
    /// Receives one device entry per call: machine, model, then IP.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnUpnpDeviceListEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strMachine, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strModel, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strIP);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnFileUnsupportEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFilename);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnNevioAskOverWriteEventHandler();

    /// <summary>
    /// Result first, then the same three strings as the HTTP response delegate.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnProbeDeviceResponseEventHandler(int nResult, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szID, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szIp, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szResponse);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnAutoTrackEventHandler(int nTrackingRunStatus, int nTrackingObjStatus);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnVideoLossEventHandler(int nFlag);

    /// <summary>
    /// The short stream ID matches the event's parameter width.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnAskCloseStreamEventHandler(short sStreamid);

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnPingResultEventHandler(short sResult);

    /// <summary>
    /// Has no parameters, matching the stock double-click event.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_DblClickEventHandler();

    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnRtspStreamLossEventHandler();

    /// <summary>
    /// Last delegate. It pairs a short with an int, the same mixed widths as the record-status
    /// event it mirrors.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void _DElneTec2Events_OnRecStatusEventHandler(short sRecPC, int nRecSD);
}
