/*
 * Declares the managed view of the COM dispatch interface _DElneTec3, so .NET code can call the
 * underlying object's methods through late binding rather than a vtable. The runtime wrapper turns
 * each call into IDispatch::Invoke with the member's DispId, so the ids, not the order of
 * declaration, must match what the object exposes. Strings cross as BSTRs, the short and int
 * parameters as 16-bit and 32-bit integers, and the ref object parameters as VARIANTs the object
 * can write back into. No member has a body, and every result is whatever the object returns,
 * converted by the interop marshaler.
 */
using System;
using System.Runtime.InteropServices;

namespace VelviFen
{
    [ComImport]
    [Guid("76B6D2EB-610F-4902-B550-E7ECF17526D5")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public partial interface _DElneTec3
    {
        /// <summary>
        /// Play and PlayMulti return a 32-bit int while most setters return short; either way the
        /// value arrives in the Invoke result VARIANT and is converted to the declared type.
        /// </summary>
        [DispId(7)]
        int Play();
        /// <summary>
        /// A bool result comes back as a VARIANT_BOOL that the runtime converts to a managed bool.
        /// </summary>
        [DispId(8)]
        bool Stop();
        [DispId(9)]
        short Snapshot([MarshalAs(UnmanagedType.BStr)] string strPath);
        /// <summary>
        /// nMinMB is the only 32-bit argument here, and the other numbers are shorts, so values
        /// above 32767 cannot be passed to them as positive numbers.
        /// </summary>
        [DispId(10)]
        short SetRecord(short sEnable, short sStream, [MarshalAs(UnmanagedType.BStr)] string strPath, short sFileType, int nMinMB);
        [DispId(11)]
        short GetJpgfile4Motion([MarshalAs(UnmanagedType.BStr)] string strPath);
        [DispId(12)]
        short SetLiveStreamID(short sStream);
        [DispId(13)]
        short BrowsePath([MarshalAs(UnmanagedType.BStr)] string strPath);
        /// <summary>
        /// Void members report no status; an error HRESULT from Invoke reaches the caller only as a
        /// thrown COMException.
        /// </summary>
        [DispId(14)]
        void MoveWindow(int x, int y, int divX, int divY);
        [DispId(15)]
        short SetEventMaskCount(short sCount);
        /// <summary>
        /// The managed string is copied into a new BSTR for the call, and a null string is passed
        /// as a null BSTR.
        /// </summary>
        [DispId(16)]
        short SetEventMaskItem(short sIdx, [MarshalAs(UnmanagedType.BStr)] string strMaskName, short sDay, short sMinS, short sMinE);
        [DispId(17)]
        short SetEventCfgCount(short sCount);
        [DispId(18)]
        short SetEventCfgItem(short sIdx, short sType, short sPreEnable, short sPostEnable, short sRetrgEnable, [MarshalAs(UnmanagedType.BStr)] string strMaskName);
        [DispId(19)]
        short SetEventPrePostTime(int nPreSec, int nPostSec);
        [DispId(20)]
        short SetEventRetrgTime(int nRetrgSec);
        [DispId(21)]
        short SetEventStreamFilefmt(short sStream, short sFileFmt);
        [DispId(22)]
        short SetEventPath([MarshalAs(UnmanagedType.BStr)] string strPath);
        [DispId(23)]
        short SetMachineName([MarshalAs(UnmanagedType.BStr)] string strName);
        /// <summary>
        /// Three limits travel in one call: two 32-bit values and a short flag.
        /// </summary>
        [DispId(24)]
        short SetEventFileLimit(int nMaxSec, int nMinMB, short sOverwrite);
        [DispId(25)]
        short ResetEventContent();
        [DispId(26)]
        bool AudioBroadcast([MarshalAs(UnmanagedType.BStr)] string strUrl);
        [DispId(27)]
        void AudioBroadcastStop();
        [DispId(28)]
        short SetFullScreen();
        [DispId(29)]
        bool CheckDxVer();
        /// <summary>
        /// Each of the five string arguments is marshaled as its own BSTR, and the int result is
        /// passed back as returned.
        /// </summary>
        [DispId(30)]
        int SendHttpRequest([MarshalAs(UnmanagedType.BStr)] string szID, [MarshalAs(UnmanagedType.BStr)] string szIp, [MarshalAs(UnmanagedType.BStr)] string szUsr, [MarshalAs(UnmanagedType.BStr)] string szPwd, [MarshalAs(UnmanagedType.BStr)] string szXmlCmd);
        [DispId(31)]
        short SetAudioCh(short sAudioCh);
        [DispId(32)]
        void DestroyOcx();
        [DispId(33)]
        void SetAniCursor(short sFlag);
        [DispId(34)]
        short GetIsCursorOn();
        [DispId(35)]
        short SetEKBAction(short sKeyNo, short sAction, short sValue);
        /// <summary>
        /// The two ref object parameters are marshaled as VARIANTs by reference, so the object can
        /// replace their contents; read them after the call and check their type before casting,
        /// because the object decides what it stores. Passing null sends an empty VARIANT.
        /// </summary>
        [DispId(36)]
        short GetEKBAction(short sKeyNo, [MarshalAs(UnmanagedType.Struct)] ref object varAction, [MarshalAs(UnmanagedType.Struct)] ref object varValue);
        [DispId(37)]
        short GetUpnpDeviceList();
        [DispId(38)]
        void SetWebModel(short sWebModel);
        [DispId(39)]
        short DeleteOverwriteFile();
        [DispId(40)]
        int GetOverwriteFileName();
        [DispId(41)]
        short SetRegedit([MarshalAs(UnmanagedType.BStr)] string szPath, [MarshalAs(UnmanagedType.BStr)] string szName, [MarshalAs(UnmanagedType.BStr)] string szValue);
        /// <summary>
        /// Like GetEKBAction, varValue is an in-out VARIANT whose returned type is chosen by the
        /// object, not by this declaration.
        /// </summary>
        [DispId(42)]
        short GetRegedit([MarshalAs(UnmanagedType.BStr)] string szPath, [MarshalAs(UnmanagedType.BStr)] string szName, [MarshalAs(UnmanagedType.Struct)] ref object varValue);
        [DispId(43)]
        void MoveMouseToCenter();
        [DispId(44)]
        void EkbFullScreenOff();
        [DispId(45)]
        short GetIsFullScreen();
        [DispId(46)]
        int ProbeDevice([MarshalAs(UnmanagedType.BStr)] string szID, [MarshalAs(UnmanagedType.BStr)] string szIp, [MarshalAs(UnmanagedType.BStr)] string szUsr, [MarshalAs(UnmanagedType.BStr)] string szPwd, [MarshalAs(UnmanagedType.BStr)] string szXmlCmd);
        [DispId(47)]
        short SetVideoCh(short sVideoCh);
        [DispId(48)]
        void SendPingRequest([MarshalAs(UnmanagedType.BStr)] string szIp);
        [DispId(49)]
        void StopFindAsync();
        /// <summary>
        /// method is the only numeric argument here; the seven strings are each copied to a BSTR,
        /// in the order the DispId signature expects.
        /// </summary>
        [DispId(50)]
        int SendHttpRequest2(short method, [MarshalAs(UnmanagedType.BStr)] string szIp, [MarshalAs(UnmanagedType.BStr)] string szPort, [MarshalAs(UnmanagedType.BStr)] string szUsr, [MarshalAs(UnmanagedType.BStr)] string szPwd, [MarshalAs(UnmanagedType.BStr)] string szXmlCmd, [MarshalAs(UnmanagedType.BStr)] string szXmlUrl, [MarshalAs(UnmanagedType.BStr)] string szFileName);
        [DispId(51)]
        short SnapshotEx([MarshalAs(UnmanagedType.BStr)] string strPath, [MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(52)]
        short RenameSnapshot([MarshalAs(UnmanagedType.BStr)] string strJpgPathFile, [MarshalAs(UnmanagedType.BStr)] string strPath, [MarshalAs(UnmanagedType.BStr)] string strFileName);
        /// <summary>
        /// The returned BSTR is turned into a managed string by the marshaler, which then frees the
        /// unmanaged copy.
        /// </summary>
        [DispId(53)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string SimpleEncDecStr(short method, [MarshalAs(UnmanagedType.BStr)] string strName);
        [DispId(54)]
        short SetRtspRecord(short sEnable, short sStream, [MarshalAs(UnmanagedType.BStr)] string strPath, short sFileType, int nSectorSec);
        [DispId(55)]
        void SetRtspExtendInfo([MarshalAs(UnmanagedType.BStr)] string szHttpPort, [MarshalAs(UnmanagedType.BStr)] string szFps);
        [DispId(56)]
        short SetEventIndependentMaskItem(short sWeek, [MarshalAs(UnmanagedType.BStr)] string szHour);
        [DispId(57)]
        void StopPlayback();
        [DispId(58)]
        short SetPlaybackSwitch(short nResult);
        [DispId(59)]
        short SetPlaybackInfo();
        /// <summary>
        /// Time bounds and the search type are passed as strings, so their format is checked only
        /// by the object, not by the marshaler.
        /// </summary>
        [DispId(60)]
        void StartPlayback(short sChannel, short sMutilFile, short sLoop, short sEventType, [MarshalAs(UnmanagedType.BStr)] string szFileName, [MarshalAs(UnmanagedType.BStr)] string szStartTime, [MarshalAs(UnmanagedType.BStr)] string szEndTime, [MarshalAs(UnmanagedType.BStr)] string szSearchType);
        /// <summary>
        /// sMaxRecSec and sPartRecSec are shorts, so at most 32767 fits in each, while nMinMB is
        /// 32-bit.
        /// </summary>
        [DispId(61)]
        short SetManualRec(short sEnable, short sStream, [MarshalAs(UnmanagedType.BStr)] string strPath, short sFileType, short sMaxRecSec, short sPartRecSec, int nMinMB);
        [DispId(62)]
        void ExitPlayback();
        /// <summary>
        /// The eight arguments map one-to-one onto the Invoke argument list, so reordering them
        /// here would pass values into the wrong parameters.
        /// </summary>
        [DispId(63)]
        int SendHttpRequestEx(short nMethod, [MarshalAs(UnmanagedType.BStr)] string szID, [MarshalAs(UnmanagedType.BStr)] string szIp, [MarshalAs(UnmanagedType.BStr)] string szPort, [MarshalAs(UnmanagedType.BStr)] string szUsr, [MarshalAs(UnmanagedType.BStr)] string szPwd, [MarshalAs(UnmanagedType.BStr)] string szUrl, [MarshalAs(UnmanagedType.BStr)] string szXmlCmd);
        [DispId(64)]
        int PlayMulti();
        [DispId(65)]
        void RemoveMultiClient(short sChannel);
        /// <summary>
        /// The channel is a short and the three strings are separate BSTRs; AddFilledClient takes
        /// the same argument shapes under a different DispId.
        /// </summary>
        [DispId(66)]
        short AddMultiClient(short sChannel, [MarshalAs(UnmanagedType.BStr)] string szSource, [MarshalAs(UnmanagedType.BStr)] string szEncUsr, [MarshalAs(UnmanagedType.BStr)] string szEncPwd);
        [DispId(67)]
        short AddFilledClient(short sChannel, [MarshalAs(UnmanagedType.BStr)] string szSource, [MarshalAs(UnmanagedType.BStr)] string szEncUsr, [MarshalAs(UnmanagedType.BStr)] string szEncPwd);
        [DispId(68)]
        short SetMultiRecord(short sChannel, short sEnable, short sStream, [MarshalAs(UnmanagedType.BStr)] string strPath, short sFileType, int nSectorSec);
        [DispId(69)]
        short SnapshotMulti(short sChannel, [MarshalAs(UnmanagedType.BStr)] string strPath);
        [DispId(70)]
        short GetMultiJpg4Motion(short sChannel, [MarshalAs(UnmanagedType.BStr)] string strPath);
        [DispId(71)]
        void PausePlayback();
        [DispId(72)]
        void ContinuePlayback();
        [DispId(73)]
        short AskPlayingLiveCh();
        [DispId(74)]
        short SetMultiEventStreamFilefmt(short sChannel, short sStream, short sFileFmt);
        [DispId(75)]
        short SetMultiEventCfgItem(short sChannel, short sIdx, short sFileType, short sPreEnable, short sPostEnable, short sRetrgEnable);
        [DispId(76)]
        void SetMultiRtspExtendInfo(short sChannel, [MarshalAs(UnmanagedType.BStr)] string szHttpPort, [MarshalAs(UnmanagedType.BStr)] string szFps);
        /// <summary>
        /// sSSLPort is a signed 16-bit value, so only port numbers up to 32767 fit as positive
        /// arguments.
        /// </summary>
        [DispId(77)]
        void SetRtspHttpsTCP(short sEnable, short sSSLPort, short sProtocol);
        [DispId(78)]
        int StartPlayFile([MarshalAs(UnmanagedType.BStr)] string strFilePath);
        [DispId(79)]
        int StopPlayFile();
        [DispId(80)]
        void ForwardPlayFile(short sMultiple);
        [DispId(81)]
        short SetMultiAudCh(short sChannel, short sAudioCh);
        [DispId(82)]
        void BackPlayFile(short sMultiple);
        [DispId(83)]
        short SetPlayMode(short sMode);
        [DispId(84)]
        void StepFPlayFile(short sFlag);
        [DispId(85)]
        void StepBPlayFile(short sFlag);
        /// <summary>
        /// All five arguments are shorts.
        /// </summary>
        [DispId(86)]
        short CreateAreaLine(short sEnable, short sColor, short sPenWidth, short sWNum, short sHNum);
        [DispId(87)]
        short EditBLC(short sEnable, short sColor, short sBold, [MarshalAs(UnmanagedType.BStr)] string lpSelGrid);
        /// <summary>
        /// Like SimpleEncDecStr, the BSTR result becomes a new managed string.
        /// </summary>
        [DispId(88)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetBLCInfo();
        [DispId(89)]
        void UnlockBLCEdit(short sEnable);
        [DispId(90)]
        short GetIsBLCOn();
        [DispId(91)]
        void CreateZoomPIP(short sEnable, short sZoom);
        /// <summary>
        /// -552 is the standard DISPID_ABOUTBOX id for ActiveX controls, so this member is bound to
        /// it and not to the positive ids used above.
        /// </summary>
        [DispId(-552)]
        void AboutBox();
    }
}
