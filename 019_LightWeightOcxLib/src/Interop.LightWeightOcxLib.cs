/*
 * Declares the managed view of a COM control: a dispatch-only interface of 46 methods called
 * through IDispatch by the DispId on each member, a second dispatch interface of 7 callbacks the
 * control raises, and one delegate per callback with the same parameters. Stream work follows
 * open, act and close. An Open…, Create… or Start… method returns a uint, later methods take a
 * uint as Handle or GroupHandle, and a Close…, Release… or Cancel… method ends the work. The event
 * interface carries data back from the control, such as search records, frames, archive and upload
 * progress, and GPS values. Binding rests on the GUIDs and DispIds, so they must not change.
 */
[assembly: System.Reflection.AssemblyVersion("1.0.0.0")]

namespace LightWeightOcxLib
{
	/// <summary>
	/// Dispatch interface for LightWeightOcx Control
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.TypeLibType((short)0x1000)]
	[System.Runtime.InteropServices.Guid("4bb87984-3ed9-4c61-97a7-f7db78715c2c")]
	[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
	public interface _DLightWeightOcx
	{
		/// <summary>
		/// -552 is the standard COM dispatch ID for AboutBox, unlike every other member here, which
		/// is numbered 1 to 45. It takes and returns nothing.
		/// </summary>
		[System.Runtime.InteropServices.DispId(-552)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void AboutBox();
		/// <summary>
		/// Besides returning a uint, this takes a uint Handle input of its own, so the value passed
		/// in and the value returned are separate. CloseLiveStream, OSD, pause and snapshot calls
		/// take a uint Handle. Strings are declared LPWStr, while every string in the event
		/// interface is BStr.
		/// </summary>
		[System.Runtime.InteropServices.DispId(1)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint OpenLiveStream(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP,
			int Port,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string SessionID,
			int Channel,
			int Stream,
			uint Handle,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);
		/// <summary>
		/// The only Close… member that returns a uint; every other Close… method here returns
		/// nothing.
		/// </summary>
		[System.Runtime.InteropServices.DispId(2)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint CloseLiveStream(uint Handle);
		/// <summary>
		/// Takes no arguments and returns nothing, so no handle ties it to any one stream.
		/// </summary>
		[System.Runtime.InteropServices.DispId(3)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void InitialStream();
		/// <summary>
		/// Has no input at all, so its uint comes from the control as a whole, not from a stream.
		/// </summary>
		[System.Runtime.InteropServices.DispId(4)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint GetDisplayHandle();
		/// <summary>
		/// OSDIndex picks the entry on the stream given by Handle; SetOSDState and SetOSDColor take
		/// OSDIndex in the same position.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint GetOSDState(uint Handle, uint OSDIndex);
		/// <summary>
		/// Visible is a uint rather than a bool, so the caller passes a numeric flag whose accepted
		/// values the control defines.
		/// </summary>
		[System.Runtime.InteropServices.DispId(6)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint SetOSDState(
			uint Handle,
			uint OSDIndex,
			uint Visible);
		/// <summary>
		/// Unlike OpenLiveStream it takes no SessionID, Stream or input Handle; CloseWaveInStream
		/// takes a uint Handle.
		/// </summary>
		[System.Runtime.InteropServices.DispId(7)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint OpenWaveInStream(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP,
			int Port,
			int Channel,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);
		/// <summary>
		/// Returns nothing, so the call gives back no status.
		/// </summary>
		[System.Runtime.InteropServices.DispId(8)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void CloseWaveInStream(uint Handle);
		/// <summary>
		/// Its uint result is the GroupHandle taken by OpenPlaybackStream, ClosePlaybackStream,
		/// StreamCommand and ClosePlaybackStreamGroup, so this call comes first. StartTime is a
		/// signed int: a uint time of 3000000000 would need an unchecked cast and would arrive as
		/// -1294967296.
		/// </summary>
		[System.Runtime.InteropServices.DispId(9)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint OpenPlaybackStreamGroup(int StartTime);
		/// <summary>
		/// Same parameters as OpenLiveStream with GroupHandle in front, so a group handle from
		/// OpenPlaybackStreamGroup is needed before any stream can be opened. The returned uint
		/// goes, with the same GroupHandle, to ClosePlaybackStream.
		/// </summary>
		[System.Runtime.InteropServices.DispId(10)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint OpenPlaybackStream(
			uint GroupHandle,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP,
			int Port,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string SessionID,
			int Channel,
			int Stream,
			uint Handle,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);
		/// <summary>
		/// Needs both handles, the group's and the stream's, so closing one stream takes the pair
		/// returned by the two Open calls.
		/// </summary>
		[System.Runtime.InteropServices.DispId(11)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void ClosePlaybackStream(
			uint GroupHandle,
			uint Handle);
		/// <summary>
		/// Takes only GroupHandle, so a command addresses the group rather than one stream handle.
		/// cmd and param are plain ints whose meanings the control defines; nothing here checks
		/// their range.
		/// </summary>
		[System.Runtime.InteropServices.DispId(12)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint StreamCommand(
			uint GroupHandle,
			int cmd,
			int param);
		/// <summary>
		/// ClosePlaybackStream still names this GroupHandle, so streams in the group are closed
		/// before this call.
		/// </summary>
		[System.Runtime.InteropServices.DispId(13)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void ClosePlaybackStreamGroup(uint GroupHandle);
		/// <summary>
		/// Takes one Handle; OpenArchiveStream returns a uint, and AddArchiveChannel takes a Handle
		/// and a channel, so open, add channels, then start is the order these calls form.
		/// </summary>
		[System.Runtime.InteropServices.DispId(14)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint StartArchiveStream(uint Handle);
		/// <summary>
		/// Returns nothing, so the call gives back no status.
		/// </summary>
		[System.Runtime.InteropServices.DispId(15)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void CloseArchiveStream(uint Handle);
		/// <summary>
		/// StartTime and EndTime are uint here, but int in OpenEventSearchStream and
		/// OpenPlaybackStreamGroup, so the same time value is cast differently per method.
		/// IsAutoSave is an int flag that sits with Path and SplitSize. ArchiveStatusEvent carries
		/// a Handle.
		/// </summary>
		[System.Runtime.InteropServices.DispId(16)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint OpenArchiveStream(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP,
			int Port,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string SessionID,
			uint StartTime,
			uint EndTime,
			int StreamType,
			int IsAutoSave,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Path,
			int SplitSize,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);
		/// <summary>
		/// Names one channel per call, as an int.
		/// </summary>
		[System.Runtime.InteropServices.DispId(17)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint AddArchiveChannel(
			uint Handle,
			int Channel);
		/// <summary>
		/// Takes only a Handle, with no settings to pass, and returns a uint.
		/// </summary>
		[System.Runtime.InteropServices.DispId(18)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint RefreshStreamView(uint Handle);
		/// <summary>
		/// Times are signed ints here. Channels, event codes and motion grid cells are added with
		/// the AddEventSearch… methods, which take a Handle, and StartEventSearchStream follows.
		/// </summary>
		[System.Runtime.InteropServices.DispId(19)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint OpenEventSearchStream(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP,
			int Port,
			int StartTime,
			int EndTime,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);
		/// <summary>
		/// Adds one channel per call to the search given by Handle.
		/// </summary>
		[System.Runtime.InteropServices.DispId(20)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint AddEventSearchChannel(
			uint Handle,
			int Channel);
		/// <summary>
		/// Event is a plain int code whose values the control defines; one is added per call.
		/// </summary>
		[System.Runtime.InteropServices.DispId(21)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint AddEventSearchEvent(
			uint Handle,
			int Event);
		/// <summary>
		/// Records come back through EventSearchData, which carries a Handle and a TotalDataCount
		/// with each record.
		/// </summary>
		[System.Runtime.InteropServices.DispId(22)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint StartEventSearchStream(uint Handle);
		/// <summary>
		/// Close and Cancel are separate members, so stopping a search and closing it are separate
		/// calls; both return nothing.
		/// </summary>
		[System.Runtime.InteropServices.DispId(23)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void CloseEventSearchStream(uint Handle);
		/// <summary>
		/// Returns nothing, so the call gives back no status.
		/// </summary>
		[System.Runtime.InteropServices.DispId(24)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void CancelEventSearchStream(uint Handle);
		/// <summary>
		/// Path comes after the credentials and DataType last, an order unlike the other Open
		/// methods. C# passes these arguments by position, so they must follow this declaration
		/// exactly. UploadStatus carries no Handle.
		/// </summary>
		[System.Runtime.InteropServices.DispId(25)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint OpenUploadStream(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP,
			int Port,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string SessionID,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Path,
			int DataType);
		/// <summary>
		/// Returns nothing, so the call gives back no status.
		/// </summary>
		[System.Runtime.InteropServices.DispId(26)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void CloseUploadStream(uint Handle);
		/// <summary>
		/// Pairs with ResumeStream, which takes the same kind of Handle; both return a uint.
		/// </summary>
		[System.Runtime.InteropServices.DispId(27)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint PauseStream(uint Handle);
		/// <summary>
		/// Counterpart of PauseStream, taking the same Handle.
		/// </summary>
		[System.Runtime.InteropServices.DispId(28)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint ResumeStream(uint Handle);
		/// <summary>
		/// Takes no input. Its uint goes as Handle to GetSnapshot, then to GetSnapshotDataSize and
		/// either GetSnapshotData or SaveSnapshotData, and last to ReleaseSnapshotHandle.
		/// </summary>
		[System.Runtime.InteropServices.DispId(29)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint CreateSnapshotHandle();
		/// <summary>
		/// Returns nothing; takes the uint CreateSnapshotHandle returned.
		/// </summary>
		[System.Runtime.InteropServices.DispId(30)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void ReleaseSnapshotHandle(uint Handle);
		/// <summary>
		/// Takes two handles: Handle is the snapshot handle, StreamHandle the stream the picture is
		/// taken from.
		/// </summary>
		[System.Runtime.InteropServices.DispId(31)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint GetSnapshot(
			uint Handle,
			uint StreamHandle);
		/// <summary>
		/// Format is a uint whose values the control defines; SaveSnapshotData takes Format in the
		/// same way.
		/// </summary>
		[System.Runtime.InteropServices.DispId(32)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint GetSnapshotDataSize(
			uint Handle,
			uint Format);
		/// <summary>
		/// Only an address is passed, with no length, so the caller allocates and frees the memory
		/// behind DestPtr. GetSnapshotDataSize returns a size for a snapshot handle and format, and
		/// this call takes no Format.
		/// </summary>
		[System.Runtime.InteropServices.DispId(33)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint GetSnapshotData(
			uint Handle, System.IntPtr DestPtr);
		/// <summary>
		/// Writes to FileName in the given Format instead of copying into caller memory.
		/// </summary>
		[System.Runtime.InteropServices.DispId(34)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint SaveSnapshotData(
			uint Handle,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string FileName,
			uint Format);
		/// <summary>
		/// Takes connection details like OpenLiveStream but no input Handle. The CaptureFrame event
		/// carries SessionID, Channel and StreamType, not this handle, so a handler matches frames
		/// by those values.
		/// </summary>
		[System.Runtime.InteropServices.DispId(35)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint CreateCaptureFrameHandler(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string IP,
			int Port,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string SessionID,
			int Channel,
			int Stream,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string UserName,
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)] string Password);
		/// <summary>
		/// Returns nothing; ends what CreateCaptureFrameHandler opened.
		/// </summary>
		[System.Runtime.InteropServices.DispId(36)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void ReleaseCaptureFrameHandler(uint Handle);
		/// <summary>
		/// Takes two colours, each as four separate uint components in R, G, B, A order, for the
		/// OSD entry picked by OSDIndex.
		/// </summary>
		[System.Runtime.InteropServices.DispId(37)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint SetOSDColor(
			uint Handle,
			uint OSDIndex,
			uint Color1R,
			uint Color1G,
			uint Color1B,
			uint Color1A,
			uint Color2R,
			uint Color2G,
			uint Color2B,
			uint Color2A);
		/// <summary>
		/// Sets one cell's Visible flag, a uint as in SetOSDState, by row and col;
		/// SetMotionGridSize takes the grid's dimensions in the same row, col order.
		/// </summary>
		[System.Runtime.InteropServices.DispId(38)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void SetMotionGridStatus(
			uint Handle,
			uint row,
			uint col,
			uint Visible);
		/// <summary>
		/// Adds one grid cell per call to an event search, like AddEventSearchChannel and
		/// AddEventSearchEvent.
		/// </summary>
		[System.Runtime.InteropServices.DispId(39)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		uint AddEventSearchMotionGrid(
			uint Handle,
			uint row,
			uint col);
		/// <summary>
		/// Pairs with EndUpdate, which takes the same Handle; neither returns a value.
		/// </summary>
		[System.Runtime.InteropServices.DispId(40)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void BeginUpdate(uint Handle);
		/// <summary>
		/// Closes the pair opened by BeginUpdate on the same Handle.
		/// </summary>
		[System.Runtime.InteropServices.DispId(41)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void EndUpdate(uint Handle);
		/// <summary>
		/// Takes row and col counts for the grid on Handle; 4 rows and 5 cols give 20 cells, each
		/// set by SetMotionGridStatus.
		/// </summary>
		[System.Runtime.InteropServices.DispId(42)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void SetMotionGridSize(
			uint Handle,
			uint row,
			uint col);
		/// <summary>
		/// Mode is a uint set per handle; its values are defined by the control.
		/// </summary>
		[System.Runtime.InteropServices.DispId(43)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void SetRenderMode(
			uint Handle,
			uint Mode);
		/// <summary>
		/// Takes only the Handle and returns nothing.
		/// </summary>
		[System.Runtime.InteropServices.DispId(44)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void DeleteMotionGrid(uint Handle);
		/// <summary>
		/// Takes no Handle, so it applies to the whole control rather than one stream.
		/// </summary>
		[System.Runtime.InteropServices.DispId(45)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void SetRenderCount(uint RenderCount);
	}

	/// <summary>
	/// Event interface for LightWeightOcx Control
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.TypeLibType((short)0x1000)]
	[System.Runtime.InteropServices.Guid("81a84304-1b6d-4c6e-9658-7b6f27e05c89")]
	[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
	public interface _DLightWeightOcxEvents
	{
		/// <summary>
		/// Identifies the loss by SessionID, a BStr, not by a stream handle, so a handler maps it
		/// back to the SessionID given to an Open call. StateCode is a uint code.
		/// </summary>
		[System.Runtime.InteropServices.DispId(1)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void OnConnectionLoss(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string SessionID,
			uint StateCode);
		/// <summary>
		/// ReceivedBuf and FileHeaderBuf are plain ints, each paired with a uint size.
		/// TotalFileReceived against TotalFileSize gives progress: 250000 of 1000000 is 25 percent.
		/// </summary>
		[System.Runtime.InteropServices.DispId(2)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void ArchiveStatusEvent(
			uint Handle,
			int ReceivedBuf,
			uint ReceivedBufSize,
			int FileHeaderBuf,
			uint FileHeaderSize,
			uint TotalFileReceived,
			uint TotalFileSize,
			int IsSplitFile);
		/// <summary>
		/// Each call carries one record for the search given by Handle, with TotalDataCount
		/// alongside. Times are uint here but int in OpenEventSearchStream.
		/// </summary>
		[System.Runtime.InteropServices.DispId(3)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void EventSearchData(
			uint Handle,
			uint ID,
			uint StartTime,
			uint EndTime,
			uint Channel,
			uint EventType,
			uint Block,
			uint Lock,
			uint Flag,
			uint TotalDataCount);
		/// <summary>
		/// Carries no Handle or SessionID, only the two uint values.
		/// </summary>
		[System.Runtime.InteropServices.DispId(4)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void UploadStatus(
			uint UploadProgress,
			uint EventType);
		/// <summary>
		/// FrameBuffer is an int paired with FrameSize as a uint. TimeStamp and FrameTime are long,
		/// and FrameTimeMini is a uint.
		/// </summary>
		[System.Runtime.InteropServices.DispId(5)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void CaptureFrame(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string SessionID,
			int Channel,
			int StreamType,
			int FrameBuffer,
			uint FrameSize,
			uint Width,
			uint Height,
			uint KeyFrame,
			long TimeStamp,
			int CodecType,
			long FrameTime,
			uint FrameTimeMini);
		/// <summary>
		/// All 13 values are uint, so Latitude and Longitude arrive unsigned, with separate Lat_SN
		/// and Lon_EW values.
		/// </summary>
		[System.Runtime.InteropServices.DispId(6)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void GetGPSInfo(
			uint UTC_Date,
			uint UTC_Time,
			uint Latitude,
			uint Longitude,
			uint Speed,
			uint Course,
			uint Magnetic,
			uint Magnetic_EW,
			uint Valid,
			uint Lat_SN,
			uint Lon_EW,
			uint Mode,
			uint Fake);
		/// <summary>
		/// Identifies the source by IP rather than SessionID or handle, and FrameTime is a uint
		/// here but a long in CaptureFrame.
		/// </summary>
		[System.Runtime.InteropServices.DispId(7)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		void GetFrameTime(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string IP,
			uint FrameTime);
	}

	/// <summary>
	/// Matches OnConnectionLoss parameter for parameter, including the BStr string;
	/// ComVisible(false) keeps it from being exposed to COM.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _DLightWeightOcxEvents_OnConnectionLossEventHandler(
		[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string SessionID,
		uint StateCode);

	/// <summary>
	/// Matches ArchiveStatusEvent in order and type, so a handler gets the same eight values.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _DLightWeightOcxEvents_ArchiveStatusEventEventHandler(
		uint Handle,
		int ReceivedBuf,
		uint ReceivedBufSize,
		int FileHeaderBuf,
		uint FileHeaderSize,
		uint TotalFileReceived,
		uint TotalFileSize,
		int IsSplitFile);

	/// <summary>
	/// Matches EventSearchData in order and type, all ten values as uint.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _DLightWeightOcxEvents_EventSearchDataEventHandler(
		uint Handle,
		uint ID,
		uint StartTime,
		uint EndTime,
		uint Channel,
		uint EventType,
		uint Block,
		uint Lock,
		uint Flag,
		uint TotalDataCount);

	/// <summary>
	/// Matches UploadStatus; it carries no handle, like the event.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _DLightWeightOcxEvents_UploadStatusEventHandler(
		uint UploadProgress,
		uint EventType);

	/// <summary>
	/// Matches CaptureFrame in order and type, with the long timestamps kept.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _DLightWeightOcxEvents_CaptureFrameEventHandler(
		[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string SessionID,
		int Channel,
		int StreamType,
		int FrameBuffer,
		uint FrameSize,
		uint Width,
		uint Height,
		uint KeyFrame,
		long TimeStamp,
		int CodecType,
		long FrameTime,
		uint FrameTimeMini);

	/// <summary>
	/// Matches GetGPSInfo, all thirteen values as uint.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _DLightWeightOcxEvents_GetGPSInfoEventHandler(
		uint UTC_Date,
		uint UTC_Time,
		uint Latitude,
		uint Longitude,
		uint Speed,
		uint Course,
		uint Magnetic,
		uint Magnetic_EW,
		uint Valid,
		uint Lat_SN,
		uint Lon_EW,
		uint Mode,
		uint Fake);

	/// <summary>
	/// Matches GetFrameTime, with the IP as a BStr and FrameTime as a uint.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void _DLightWeightOcxEvents_GetFrameTimeEventHandler(
		[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string IP,
		uint FrameTime);
}
