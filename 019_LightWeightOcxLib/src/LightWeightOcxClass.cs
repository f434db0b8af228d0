/*
 * Declares a managed wrapper for a COM ActiveX control, so that .NET code can create the control,
 * call its members and receive its events. The class is marked ComImport with a Guid, so `new
 * LightWeightOcxClass()` asks COM to activate the object registered under that CLSID. That
 * activation fails with a COMException if no such class is registered. Every method is extern with
 * no body: the runtime forwards each call to the COM object, and the DispId on the method
 * identifies the member. The class holds no fields, and most members take or return uint values
 * named as handles, so any state that ties one call to the next lives inside the control. Events
 * come through _DLightWeightOcxEvents_Event, which is tied to the source interface named in
 * ComSourceInterfaces; that attribute's string is a null-separated list ending in a double null.
 */
namespace LightWeightOcxLib
{

	[global::System.Runtime.InteropServices.ComSourceInterfaces("LightWeightOcxLib._DLightWeightOcxEvents\0\0")]
	[global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
	[global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | global::System.Runtime.InteropServices.TypeLibTypeFlags.FControl)]
	[global::System.Runtime.InteropServices.Guid("6EEB869F-2202-4493-8864-AA82DFCF5B86")]
	[global::System.Runtime.InteropServices.ComImport]
	public partial class LightWeightOcxClass : _DLightWeightOcx, LightWeightOcx, _DLightWeightOcxEvents_Event
	{
		/// <summary>
		/// DispId -552 is the standard OLE dispatch ID reserved for a control's about box, so
		/// containers can find this member without knowing the custom IDs 1 to 45 used below. On
		/// every member here, InternalCall means the runtime supplies the body. PreserveSig keeps
		/// the declared signature, so results reach the caller exactly as the control returns them.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(-552)]
		public virtual extern void AboutBox();

		/// <summary>
		/// The four LPWStr strings are copied into null-terminated UTF-16 buffers for the duration
		/// of the call, and a null string arrives as a null pointer. Handle is both an input and
		/// the type of the result, and nothing here links the two values.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(1)]
		public virtual extern uint OpenLiveStream([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP, int Port, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string SessionID, int Channel, int Stream, uint Handle, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);

		/// <summary>
		/// The uint result is handed back unchanged and is not turned into an exception here, so
		/// any status it carries must be checked by the caller.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(2)]
		public virtual extern uint CloseLiveStream(uint Handle);

		/// <summary>
		/// Takes no arguments and returns nothing. No flag records whether it ran, so any required
		/// order relative to the Open methods is kept, if at all, by the control.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(3)]
		public virtual extern void InitialStream();

		/// <summary>
		/// Takes no arguments, so the returned uint depends only on the control's own state.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(4)]
		public virtual extern uint GetDisplayHandle();

		/// <summary>
		/// OSDIndex is not range-checked on the managed side, so an out-of-range index goes
		/// straight to the control.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(5)]
		public virtual extern uint GetOSDState(uint Handle, uint OSDIndex);

		/// <summary>
		/// Visible is a uint rather than a bool, so a value such as 2 reaches the control
		/// unchanged; there is no conversion to a COM boolean.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(6)]
		public virtual extern uint SetOSDState(uint Handle, uint OSDIndex, uint Visible);

		/// <summary>
		/// Unlike OpenLiveStream, this takes no SessionID, Stream or Handle. Port and Channel are
		/// signed ints, so negative values are passed through as they are.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(7)]
		public virtual extern uint OpenWaveInStream([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP, int Port, int Channel, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);

		/// <summary>
		/// Returns void, so unlike CloseLiveStream it gives the caller no result value to check.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(8)]
		public virtual extern void CloseWaveInStream(uint Handle);

		/// <summary>
		/// StartTime is a signed int here, while OpenArchiveStream takes uint times. For example,
		/// 2147483648 fits the archive call but becomes -2147483648 under an unchecked cast to this
		/// parameter.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(9)]
		public virtual extern uint OpenPlaybackStreamGroup(int StartTime);

		/// <summary>
		/// Takes GroupHandle first, followed by the same arguments in the same order as
		/// OpenLiveStream, so argument-building code can be shared apart from that leading value.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(10)]
		public virtual extern uint OpenPlaybackStream(uint GroupHandle, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP, int Port, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string SessionID, int Channel, int Stream, uint Handle, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);

		/// <summary>
		/// Needs both GroupHandle and Handle, so the caller must keep both values until this call
		/// is made.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(11)]
		public virtual extern void ClosePlaybackStream(uint GroupHandle, uint Handle);

		/// <summary>
		/// cmd and param are plain ints with no enum or validation in this class, so the meaning of
		/// each cmd value and its param is defined only by the control.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(12)]
		public virtual extern uint StreamCommand(uint GroupHandle, int cmd, int param);

		/// <summary>
		/// Takes only GroupHandle. Nothing here requires the group's streams to be closed with
		/// ClosePlaybackStream before this call.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(13)]
		public virtual extern void ClosePlaybackStreamGroup(uint GroupHandle);

		/// <summary>
		/// Takes only a Handle, so any settings it relies on must already be held by the control
		/// from earlier calls that used the same value.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(14)]
		public virtual extern uint StartArchiveStream(uint Handle);

		/// <summary>
		/// Returns void, so the caller gets no result value from closing.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(15)]
		public virtual extern void CloseArchiveStream(uint Handle);

		/// <summary>
		/// The eleven arguments are positional, and StartTime/EndTime or two adjacent strings can
		/// be swapped without a compile error. The managed side does not check that StartTime is no
		/// later than EndTime. IsAutoSave and SplitSize are plain ints with no range check.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(16)]
		public virtual extern uint OpenArchiveStream([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP, int Port, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string SessionID, uint StartTime, uint EndTime, int StreamType, int IsAutoSave, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Path, int SplitSize, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);

		/// <summary>
		/// Nothing here tracks which channels were added, so calling this twice with the same
		/// Channel passes the duplicate to the control.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(17)]
		public virtual extern uint AddArchiveChannel(uint Handle, int Channel);

		/// <summary>
		/// Takes only a Handle and returns a uint that is passed back unchanged.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(18)]
		public virtual extern uint RefreshStreamView(uint Handle);

		/// <summary>
		/// Takes no SessionID. Its StartTime and EndTime are signed ints, unlike the uint times of
		/// OpenArchiveStream, so code moving times between the two must handle the sign.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(19)]
		public virtual extern uint OpenEventSearchStream([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP, int Port, int StartTime, int EndTime, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);

		/// <summary>
		/// Has the same (uint, int) to uint shape as AddArchiveChannel. Because every handle is a
		/// bare uint, the compiler cannot catch a value from one Open method being passed to the
		/// other family's calls.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(20)]
		public virtual extern uint AddEventSearchChannel(uint Handle, int Channel);

		/// <summary>
		/// Event is a plain int code with no enum here. Repeated codes are forwarded as given.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(21)]
		public virtual extern uint AddEventSearchEvent(uint Handle, int Event);

		/// <summary>
		/// The Add methods that share this Handle only hand criteria to the control, so nothing in
		/// this class stops this call from running before them or without them.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(22)]
		public virtual extern uint StartEventSearchStream(uint Handle);

		/// <summary>
		/// Returns void. It has its own DispId, distinct from CancelEventSearchStream, so the two
		/// reach different members of the control.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(23)]
		public virtual extern void CloseEventSearchStream(uint Handle);

		/// <summary>
		/// This and CloseEventSearchStream both take only a Handle and return nothing. The
		/// difference between them lies entirely in the control.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(24)]
		public virtual extern void CancelEventSearchStream(uint Handle);

		/// <summary>
		/// Path and DataType come after UserName and Password here, unlike OpenArchiveStream where
		/// Path comes before the credentials. Copying an argument list across would therefore
		/// misplace strings without any compile error.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(25)]
		public virtual extern uint OpenUploadStream([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP, int Port, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string SessionID, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Path, int DataType);

		/// <summary>
		/// Returns void, so failures of this call are not reported through a result value.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(26)]
		public virtual extern void CloseUploadStream(uint Handle);

		/// <summary>
		/// Accepts any uint, and no check is made here of which Open method produced it.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(27)]
		public virtual extern uint PauseStream(uint Handle);

		/// <summary>
		/// Counterpart by name to PauseStream, with the same signature. No paused or resumed state
		/// is tracked on the managed side.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(28)]
		public virtual extern uint ResumeStream(uint Handle);

		/// <summary>
		/// The returned uint has no finalizer or IDisposable attached. Nothing in this class
		/// releases it automatically; ReleaseSnapshotHandle is the matching call by name.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(29)]
		public virtual extern uint CreateSnapshotHandle();

		/// <summary>
		/// Returns void, so releasing the same value twice is not detected or reported here.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(30)]
		public virtual extern void ReleaseSnapshotHandle(uint Handle);

		/// <summary>
		/// Handle and StreamHandle are both uints, so passing them in swapped order compiles.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(31)]
		public virtual extern uint GetSnapshot(uint Handle, uint StreamHandle);

		/// <summary>
		/// Format is a plain uint. SaveSnapshotData takes a Format parameter of the same type.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(32)]
		public virtual extern uint GetSnapshotDataSize(uint Handle, uint Format);

		/// <summary>
		/// An IntPtr is passed as a raw address with no length and no copying by the marshaler. The
		/// caller must allocate enough memory, for example with Marshal.AllocHGlobal, keep it valid
		/// during the call and free it afterwards.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(33)]
		public virtual extern uint GetSnapshotData(uint Handle, global::System.IntPtr DestPtr);

		/// <summary>
		/// FileName is marshaled as LPWStr, and any file writing happens inside the control.
		/// Managed code sees only the uint result.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(34)]
		public virtual extern uint SaveSnapshotData(uint Handle, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string FileName, uint Format);

		/// <summary>
		/// Takes the same arguments as OpenLiveStream except the Handle input, in the same order.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(35)]
		public virtual extern uint CreateCaptureFrameHandler([global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP, int Port, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string SessionID, int Channel, int Stream, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName, [global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);

		/// <summary>
		/// Returns void, so the caller gets no confirmation that the value was released.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(36)]
		public virtual extern void ReleaseCaptureFrameHandler(uint Handle);

		/// <summary>
		/// After OSDIndex come two colours of four uints each, in R, G, B, A order. For example,
		/// (h, 0, 255, 0, 0, 255, 0, 0, 0, 0) sends 255, 0, 0, 255 as the first colour and four
		/// zeros as the second. No range check is made, so a value like 300 passes through
		/// unchanged.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(37)]
		public virtual extern uint SetOSDColor(uint Handle, uint OSDIndex, uint Color1R, uint Color1G, uint Color1B, uint Color1A, uint Color2R, uint Color2G, uint Color2B, uint Color2A);

		/// <summary>
		/// Takes row before col. Visible is a uint, as in SetOSDState, and is passed without
		/// conversion.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(38)]
		public virtual extern void SetMotionGridStatus(uint Handle, uint row, uint col, uint Visible);

		/// <summary>
		/// Uses the same row-then-col order as SetMotionGridStatus. No bounds check against
		/// SetMotionGridSize is made here.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(39)]
		public virtual extern uint AddEventSearchMotionGrid(uint Handle, uint row, uint col);

		/// <summary>
		/// No counter is kept here, so nested or unbalanced calls go straight to the control.
		/// Pairing this with EndUpdate in try/finally keeps EndUpdate from being skipped if an
		/// exception is thrown in between.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(40)]
		public virtual extern void BeginUpdate(uint Handle);

		/// <summary>
		/// Takes the same Handle as BeginUpdate and returns void, so a mismatch between the two
		/// calls is not detected here.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(41)]
		public virtual extern void EndUpdate(uint Handle);

		/// <summary>
		/// Takes row before col, as the other grid calls do. Whether cells set before a size change
		/// survive it is decided by the control.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(42)]
		public virtual extern void SetMotionGridSize(uint Handle, uint row, uint col);

		/// <summary>
		/// Mode is a plain uint with no enum, so its valid values are defined only by the control.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(43)]
		public virtual extern void SetRenderMode(uint Handle, uint Mode);

		/// <summary>
		/// Returns void. Nothing here clears any managed copy of grid settings, since none is kept.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(44)]
		public virtual extern void DeleteMotionGrid(uint Handle);

		/// <summary>
		/// Takes no Handle, so the call cannot name a particular stream, and any effect applies to
		/// the control instance as a whole.
		/// </summary>
		[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[global::System.Runtime.InteropServices.DispId(45)]
		public virtual extern void SetRenderCount(uint RenderCount);
	}
}
