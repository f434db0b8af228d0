/*
 * Declares the managed face of a COM ActiveX control so that .NET code can create the control and
 * call its members directly. Every method is an extern stub with no managed body. The runtime's
 * COM interop supplies the body: it marshals the arguments, forwards the call to the native
 * control identified by the class GUID, and hands back the result. Strings cross as BSTRs and ref
 * object parameters as VARIANTs. The DispId on each stub ties it to the matching member of the
 * control's dispatch interface. Events raised by the control reach .NET handlers through the
 * source interface named in ComSourceInterfaces, whose list of names ends with a double "\0".
 */
namespace VelviFen
{
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;

    [ComImport, Guid("4AFF5801-9094-425F-98B3-41D16D3EC468"), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("VelviFen._DElneTec3Events\0\0")]
    public partial class ElneTec3Class : _DElneTec3, ElneTec3, _DElneTec3Events_Event
    {
        /// <summary>
        /// InternalCall with a Runtime code type means the runtime, not managed code, implements
        /// each stub, and PreserveSig keeps the native return value as the method's result.
        /// Dispatch IDs start at 7 here and rise by exactly one per declaration up to 0x5b (91),
        /// which gives 85 consecutive IDs. A changed ID would send a late-bound call to a different
        /// member of the control.
        /// </summary>
        [DispId(7), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int Play();
        /// <summary>
        /// Stop returns bool while Play returns int. Nothing in this class converts or checks
        /// either result, so the caller must read each one in its declared type.
        /// </summary>
        [DispId(8), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool Stop();
        /// <summary>
        /// strPath is marshaled as a BSTR made from the managed string for the duration of the
        /// call. A null string goes across as a null BSTR.
        /// </summary>
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short Snapshot([In, MarshalAs(UnmanagedType.BStr)] string strPath);
        /// <summary>
        /// The shorts and the int nMinMB are passed through unchanged. Any range check on them can
        /// only happen inside the control, because this stub has no body.
        /// </summary>
        [DispId(10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetRecord(short sEnable, short sStream, [In, MarshalAs(UnmanagedType.BStr)] string strPath, short sFileType, int nMinMB);
        [DispId(11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetJpgfile4Motion([In, MarshalAs(UnmanagedType.BStr)] string strPath);
        [DispId(12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetLiveStreamID(short sStream);
        [DispId(13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short BrowsePath([In, MarshalAs(UnmanagedType.BStr)] string strPath);
        /// <summary>
        /// Here DispId follows MethodImpl in the attribute list. Attribute order has no effect, so
        /// ID 14 binds the same way as IDs written first elsewhere.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(14)]
        public virtual extern void MoveWindow(int x, int y, int divX, int divY);
        /// <summary>
        /// SetEventMaskCount and SetEventMaskItem are separate calls. Nothing here compares the
        /// sIdx given to SetEventMaskItem with the count passed to this method, so the caller must
        /// keep indexes consistent.
        /// </summary>
        [DispId(15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetEventMaskCount(short sCount);
        /// <summary>
        /// 0x10 is 16, the ID right after 15. The file mixes decimal and hex forms, such as 20 for
        /// 0x14 and 30 for 0x1e, but the sequence still has no gaps or duplicates.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x10)]
        public virtual extern short SetEventMaskItem(short sIdx, [In, MarshalAs(UnmanagedType.BStr)] string strMaskName, short sDay, short sMinS, short sMinE);
        [DispId(0x11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetEventCfgCount(short sCount);
        [DispId(0x12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetEventCfgItem(short sIdx, short sType, short sPreEnable, short sPostEnable, short sRetrgEnable, [In, MarshalAs(UnmanagedType.BStr)] string strMaskName);
        [DispId(0x13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetEventPrePostTime(int nPreSec, int nPostSec);
        /// <summary>
        /// DispId(20) is 0x14, which puts it between 0x13 above and 0x15 below.
        /// </summary>
        [DispId(20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetEventRetrgTime(int nRetrgSec);
        [DispId(0x15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetEventStreamFilefmt(short sStream, short sFileFmt);
        [DispId(0x16), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetEventPath([In, MarshalAs(UnmanagedType.BStr)] string strPath);
        [DispId(0x17), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetMachineName([In, MarshalAs(UnmanagedType.BStr)] string strName);
        /// <summary>
        /// Two 32-bit ints and one short are passed positionally. An int swapped with the other int
        /// compiles without complaint, because they share a type.
        /// </summary>
        [DispId(0x18), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetEventFileLimit(int nMaxSec, int nMinMB, short sOverwrite);
        [DispId(0x19), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short ResetEventContent();
        [DispId(0x1a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool AudioBroadcast([In, MarshalAs(UnmanagedType.BStr)] string strUrl);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1b)]
        public virtual extern void AudioBroadcastStop();
        [DispId(0x1c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetFullScreen();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1d)]
        public virtual extern bool CheckDxVer();
        /// <summary>
        /// The five strings are marshaled in declaration order, each as its own BSTR. The int
        /// result comes back untouched.
        /// </summary>
        [DispId(30), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int SendHttpRequest([In, MarshalAs(UnmanagedType.BStr)] string szID, [In, MarshalAs(UnmanagedType.BStr)] string szIp, [In, MarshalAs(UnmanagedType.BStr)] string szUsr, [In, MarshalAs(UnmanagedType.BStr)] string szPwd, [In, MarshalAs(UnmanagedType.BStr)] string szXmlCmd);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1f)]
        public virtual extern short SetAudioCh(short sAudioCh);
        /// <summary>
        /// DestroyOcx returns void, so a caller receives no status value from it.
        /// </summary>
        [DispId(0x20), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void DestroyOcx();
        [DispId(0x21), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetAniCursor(short sFlag);
        [DispId(0x22), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetIsCursorOn();
        [DispId(0x23), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetEKBAction(short sKeyNo, short sAction, short sValue);
        /// <summary>
        /// Both ref object parameters cross as in/out VARIANTs. The caller's boxed values go in,
        /// and whatever the control writes comes back as boxed objects. Callers should therefore
        /// check the runtime type before unboxing. A null object goes in as an empty VARIANT.
        /// </summary>
        [DispId(0x24), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetEKBAction(short sKeyNo, [MarshalAs(UnmanagedType.Struct)] ref object varAction, [MarshalAs(UnmanagedType.Struct)] ref object varValue);
        [DispId(0x25), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetUpnpDeviceList();
        [DispId(0x26), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetWebModel(short sWebModel);
        [DispId(0x27), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short DeleteOverwriteFile();
        /// <summary>
        /// GetOverwriteFileName is declared to return an int, so no string comes back through this
        /// signature.
        /// </summary>
        [DispId(40), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int GetOverwriteFileName();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x29)]
        public virtual extern short SetRegedit([In, MarshalAs(UnmanagedType.BStr)] string szPath, [In, MarshalAs(UnmanagedType.BStr)] string szName, [In, MarshalAs(UnmanagedType.BStr)] string szValue);
        /// <summary>
        /// GetRegedit hands its data back through varValue, an in/out VARIANT. The short return
        /// value is separate from that data.
        /// </summary>
        [DispId(0x2a), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetRegedit([In, MarshalAs(UnmanagedType.BStr)] string szPath, [In, MarshalAs(UnmanagedType.BStr)] string szName, [MarshalAs(UnmanagedType.Struct)] ref object varValue);
        [DispId(0x2b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void MoveMouseToCenter();
        [DispId(0x2c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void EkbFullScreenOff();
        [DispId(0x2d), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetIsFullScreen();
        /// <summary>
        /// ProbeDevice has the same five-string signature as SendHttpRequest but uses ID 0x2e (46)
        /// instead of 30. The two are therefore separate members of the control even though their
        /// parameters match.
        /// </summary>
        [DispId(0x2e), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int ProbeDevice([In, MarshalAs(UnmanagedType.BStr)] string szID, [In, MarshalAs(UnmanagedType.BStr)] string szIp, [In, MarshalAs(UnmanagedType.BStr)] string szUsr, [In, MarshalAs(UnmanagedType.BStr)] string szPwd, [In, MarshalAs(UnmanagedType.BStr)] string szXmlCmd);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x2f)]
        public virtual extern short SetVideoCh(short sVideoCh);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x30)]
        public virtual extern void SendPingRequest([In, MarshalAs(UnmanagedType.BStr)] string szIp);
        [DispId(0x31), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void StopFindAsync();
        /// <summary>
        /// SendHttpRequest2 starts with a short and then takes seven strings. SendHttpRequestEx at
        /// 0x3f orders its parameters differently, so positional arguments must be matched to the
        /// exact signature being called.
        /// </summary>
        [DispId(50), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int SendHttpRequest2(short method, [In, MarshalAs(UnmanagedType.BStr)] string szIp, [In, MarshalAs(UnmanagedType.BStr)] string szPort, [In, MarshalAs(UnmanagedType.BStr)] string szUsr, [In, MarshalAs(UnmanagedType.BStr)] string szPwd, [In, MarshalAs(UnmanagedType.BStr)] string szXmlCmd, [In, MarshalAs(UnmanagedType.BStr)] string szXmlUrl, [In, MarshalAs(UnmanagedType.BStr)] string szFileName);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x33)]
        public virtual extern short SnapshotEx([In, MarshalAs(UnmanagedType.BStr)] string strPath, [In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x34)]
        public virtual extern short RenameSnapshot([In, MarshalAs(UnmanagedType.BStr)] string strJpgPathFile, [In, MarshalAs(UnmanagedType.BStr)] string strPath, [In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        /// <summary>
        /// The return MarshalAs tells the marshaler to turn the BSTR the control returns into a
        /// managed string. GetBLCInfo at 0x58 uses the same pattern.
        /// </summary>
        [DispId(0x35), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string SimpleEncDecStr(short method, [In, MarshalAs(UnmanagedType.BStr)] string strName);
        /// <summary>
        /// This signature matches SetRecord up to sFileType. The last int is passed the same way,
        /// whatever it is named.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x36)]
        public virtual extern short SetRtspRecord(short sEnable, short sStream, [In, MarshalAs(UnmanagedType.BStr)] string strPath, short sFileType, int nSectorSec);
        [DispId(0x37), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetRtspExtendInfo([In, MarshalAs(UnmanagedType.BStr)] string szHttpPort, [In, MarshalAs(UnmanagedType.BStr)] string szFps);
        /// <summary>
        /// szHour is passed as a string, not a number, so any parsing of it happens in the control.
        /// </summary>
        [DispId(0x38), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetEventIndependentMaskItem(short sWeek, [In, MarshalAs(UnmanagedType.BStr)] string szHour);
        [DispId(0x39), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void StopPlayback();
        /// <summary>
        /// The parameter named nResult is typed short. It is an input that is passed by value, not
        /// a result written back.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x3a)]
        public virtual extern short SetPlaybackSwitch(short nResult);
        [DispId(0x3b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetPlaybackInfo();
        /// <summary>
        /// Four shorts are followed by four strings, all positional. Swapping two of the strings
        /// compiles and goes unnoticed here, because they share a type.
        /// </summary>
        [DispId(60), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void StartPlayback(short sChannel, short sMutilFile, short sLoop, short sEventType, [In, MarshalAs(UnmanagedType.BStr)] string szFileName, [In, MarshalAs(UnmanagedType.BStr)] string szStartTime, [In, MarshalAs(UnmanagedType.BStr)] string szEndTime, [In, MarshalAs(UnmanagedType.BStr)] string szSearchType);
        /// <summary>
        /// sMaxRecSec and sPartRecSec are shorts limited to -32768..32767, while nMinMB is a 32-bit
        /// int. A value such as 40000 fits only in nMinMB.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x3d)]
        public virtual extern short SetManualRec(short sEnable, short sStream, [In, MarshalAs(UnmanagedType.BStr)] string strPath, short sFileType, short sMaxRecSec, short sPartRecSec, int nMinMB);
        [DispId(0x3e), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ExitPlayback();
        [DispId(0x3f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int SendHttpRequestEx(short nMethod, [In, MarshalAs(UnmanagedType.BStr)] string szID, [In, MarshalAs(UnmanagedType.BStr)] string szIp, [In, MarshalAs(UnmanagedType.BStr)] string szPort, [In, MarshalAs(UnmanagedType.BStr)] string szUsr, [In, MarshalAs(UnmanagedType.BStr)] string szPwd, [In, MarshalAs(UnmanagedType.BStr)] string szUrl, [In, MarshalAs(UnmanagedType.BStr)] string szXmlCmd);
        /// <summary>
        /// PlayMulti takes no arguments. The calls that follow it, through GetMultiJpg4Motion, pass
        /// a short sChannel first, and nothing on this side checks that channel.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x40)]
        public virtual extern int PlayMulti();
        [DispId(0x41), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void RemoveMultiClient(short sChannel);
        /// <summary>
        /// AddMultiClient and AddFilledClient have identical signatures but IDs 0x42 and 0x43. Only
        /// the dispatch ID decides which member of the control runs.
        /// </summary>
        [DispId(0x42), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short AddMultiClient(short sChannel, [In, MarshalAs(UnmanagedType.BStr)] string szSource, [In, MarshalAs(UnmanagedType.BStr)] string szEncUsr, [In, MarshalAs(UnmanagedType.BStr)] string szEncPwd);
        [DispId(0x43), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short AddFilledClient(short sChannel, [In, MarshalAs(UnmanagedType.BStr)] string szSource, [In, MarshalAs(UnmanagedType.BStr)] string szEncUsr, [In, MarshalAs(UnmanagedType.BStr)] string szEncPwd);
        [DispId(0x44), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetMultiRecord(short sChannel, short sEnable, short sStream, [In, MarshalAs(UnmanagedType.BStr)] string strPath, short sFileType, int nSectorSec);
        [DispId(0x45), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SnapshotMulti(short sChannel, [In, MarshalAs(UnmanagedType.BStr)] string strPath);
        /// <summary>
        /// DispId(70) is 0x46, which falls between 0x45 and 0x47.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(70)]
        public virtual extern short GetMultiJpg4Motion(short sChannel, [In, MarshalAs(UnmanagedType.BStr)] string strPath);
        [DispId(0x47), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void PausePlayback();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x48)]
        public virtual extern void ContinuePlayback();
        [DispId(0x49), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short AskPlayingLiveCh();
        /// <summary>
        /// This and the next two Multi setters also put sChannel first. Their other parameters
        /// follow the same order as their single-channel counterparts.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x4a)]
        public virtual extern short SetMultiEventStreamFilefmt(short sChannel, short sStream, short sFileFmt);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x4b)]
        public virtual extern short SetMultiEventCfgItem(short sChannel, short sIdx, short sFileType, short sPreEnable, short sPostEnable, short sRetrgEnable);
        [DispId(0x4c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetMultiRtspExtendInfo(short sChannel, [In, MarshalAs(UnmanagedType.BStr)] string szHttpPort, [In, MarshalAs(UnmanagedType.BStr)] string szFps);
        [DispId(0x4d), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetRtspHttpsTCP(short sEnable, short sSSLPort, short sProtocol);
        /// <summary>
        /// StartPlayFile and StopPlayFile return int. The forward, back and step calls around them
        /// return void, so those give nothing to check.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x4e)]
        public virtual extern int StartPlayFile([In, MarshalAs(UnmanagedType.BStr)] string strFilePath);
        [DispId(0x4f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int StopPlayFile();
        /// <summary>
        /// DispId(80) is 0x50. sMultiple is passed through as a short with no checks here.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(80)]
        public virtual extern void ForwardPlayFile(short sMultiple);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x51)]
        public virtual extern short SetMultiAudCh(short sChannel, short sAudioCh);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x52)]
        public virtual extern void BackPlayFile(short sMultiple);
        [DispId(0x53), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short SetPlayMode(short sMode);
        [DispId(0x54), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void StepFPlayFile(short sFlag);
        [DispId(0x55), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void StepBPlayFile(short sFlag);
        /// <summary>
        /// All five arguments are shorts passed positionally, so their order must match the
        /// control's.
        /// </summary>
        [DispId(0x56), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short CreateAreaLine(short sEnable, short sColor, short sPenWidth, short sWNum, short sHNum);
        /// <summary>
        /// lpSelGrid is marshaled as a BSTR string, not as a pointer.
        /// </summary>
        [DispId(0x57), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short EditBLC(short sEnable, short sColor, short sBold, [In, MarshalAs(UnmanagedType.BStr)] string lpSelGrid);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x58)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetBLCInfo();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x59)]
        public virtual extern void UnlockBLCEdit(short sEnable);
        /// <summary>
        /// DispId(90) is 0x5a. CreateZoomPIP, which comes next at 0x5b, ends the consecutive run.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(90)]
        public virtual extern short GetIsBLCOn();
        [DispId(0x5b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void CreateZoomPIP(short sEnable, short sZoom);
        /// <summary>
        /// -552 is the standard OLE automation DISPID_ABOUTBOX value. It is the only ID here
        /// outside the 7–91 run, and containers use it to open a control's about box.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-552)]
        public virtual extern void AboutBox();
    }
}
