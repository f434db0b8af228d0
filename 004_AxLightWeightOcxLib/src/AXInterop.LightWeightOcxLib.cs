/*
 * Hosts a COM ActiveX control inside Windows Forms and exposes its interface as ordinary .NET
 * methods and events. AxHost creates the COM object from the class ID given to the base
 * constructor. AttachInterfaces stores the object's typed interface in ocx, and CreateSink
 * connects an event sink to the control's event interface. Each public method checks that ocx is
 * set, then forwards its arguments unchanged and returns the COM result as is. COM events come
 * back through the internal Raise methods, which call the handlers registered through the event
 * accessors with one of the payload classes declared after the control class.
 */
namespace AxLightWeightOcxLib
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// DesignTimeVisible lets the forms designer show the control. DefaultEvent makes
    /// OnConnectionLoss the event the designer wires up by default. The Clsid attribute carries the
    /// same class ID as the base constructor call, so changing one string without the other would
    /// leave them naming different COM classes.
    /// </summary>
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    [System.ComponentModel.DefaultEventAttribute("OnConnectionLoss")]
    [System.Windows.Forms.AxHost.ClsidAttribute("{6eeb869f-2202-4493-8864-aa82dfcf5b86}")]
    public class AxLightWeightOcx : System.Windows.Forms.AxHost
    {
        
        /// <summary>
        /// Typed interface of the hosted COM object. It is null until AttachInterfaces succeeds,
        /// and every public method below throws InvalidActiveXStateException while it is null. No
        /// shown code sets it back to null once assigned.
        /// </summary>
        private LightWeightOcxLib._DLightWeightOcx ocx;
        
        /// <summary>
        /// Sink object created in CreateSink and given a reference to this control; it is the
        /// object registered with the COM connection point. Because the Raise methods are internal,
        /// only code in this assembly, such as this sink, can reach them.
        /// </summary>
        private AxLightWeightOcxEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Connection returned when the sink is advised on the control's event interface, and the
        /// only handle DetachSink has for undoing it. It stays null if CreateSink failed before
        /// assigning it.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// This field and the six after it back the seven public events, one field per event. Each
        /// is null while no handler is attached. The add and remove accessors replace the field
        /// with a new delegate instead of changing the old one in place.
        /// </summary>
        private _DLightWeightOcxEvents_OnConnectionLossEventHandler _DLightWeightOcxEvents_OnConnectionLossEvent;
        
        private _DLightWeightOcxEvents_ArchiveStatusEventEventHandler _DLightWeightOcxEvents_ArchiveStatusEventEvent;
        
        private _DLightWeightOcxEvents_EventSearchDataEventHandler _DLightWeightOcxEvents_EventSearchDataEvent;
        
        private _DLightWeightOcxEvents_UploadStatusEventHandler _DLightWeightOcxEvents_UploadStatusEvent;
        
        private _DLightWeightOcxEvents_CaptureFrameEventHandler _DLightWeightOcxEvents_CaptureFrameEvent;
        
        private _DLightWeightOcxEvents_GetGPSInfoEventHandler _DLightWeightOcxEvents_GetGPSInfoEvent;
        
        private _DLightWeightOcxEvents_GetFrameTimeEventHandler _DLightWeightOcxEvents_GetFrameTimeEvent;
        
        /// <summary>
        /// Only records the class ID with AxHost. The COM object is created later in the AxHost
        /// lifecycle, not here, so ocx is still null when this constructor returns and any method
        /// called right away throws.
        /// </summary>
        public AxLightWeightOcx() : 
                base("6eeb869f-2202-4493-8864-aa82dfcf5b86")
        {
            // Routes the host's about-box request to AboutBox below. That method forwards to the
            // COM object and, like every other method, throws if the interface has not been
            // attached yet.
            this.SetAboutBoxDelegate(new System.Windows.Forms.AxHost.AboutBoxDelegate(this.AboutBox));
        }
        
        /// <summary>
        /// Handlers run in the order they were added. The Raise method invokes the combined
        /// delegate directly, so an exception thrown by one handler stops the remaining handlers
        /// for that raise and propagates to the caller of the Raise method.
        /// </summary>
        public event _DLightWeightOcxEvents_OnConnectionLossEventHandler OnConnectionLoss
        {
            // Synchronized makes the accessor lock on this instance, so concurrent add and remove
            // calls are serialized and cannot overwrite each other's update to the backing field.
            // The Raise methods take no such lock.
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // Delegate.Combine returns a new delegate. Combining with a null value leaves the
                // list as it was, and adding the same handler twice makes it run twice per raise.
                _DLightWeightOcxEvents_OnConnectionLossEvent = ((_DLightWeightOcxEvents_OnConnectionLossEventHandler)(System.Delegate.Combine(_DLightWeightOcxEvents_OnConnectionLossEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                // Delegate.Remove drops the last occurrence of the given handler. Removing a
                // handler that was never added leaves the field unchanged, and removing the only
                // remaining handler sets the field back to null, which the Raise method relies on.
                _DLightWeightOcxEvents_OnConnectionLossEvent = ((_DLightWeightOcxEvents_OnConnectionLossEventHandler)(System.Delegate.Remove(_DLightWeightOcxEvents_OnConnectionLossEvent, value)));
            }
        }
        
        /// <summary>
        /// Uses the same locked combine and remove accessors as OnConnectionLoss, but with its own
        /// backing field, so handlers of different events never share an invocation list.
        /// </summary>
        public event _DLightWeightOcxEvents_ArchiveStatusEventEventHandler ArchiveStatusEvent
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                _DLightWeightOcxEvents_ArchiveStatusEventEvent = ((_DLightWeightOcxEvents_ArchiveStatusEventEventHandler)(System.Delegate.Combine(_DLightWeightOcxEvents_ArchiveStatusEventEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                _DLightWeightOcxEvents_ArchiveStatusEventEvent = ((_DLightWeightOcxEvents_ArchiveStatusEventEventHandler)(System.Delegate.Remove(_DLightWeightOcxEvents_ArchiveStatusEventEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers receive an EventSearchDataEvent payload. Adding and removing follow the locked
        /// pattern above.
        /// </summary>
        public event _DLightWeightOcxEvents_EventSearchDataEventHandler EventSearchData
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                _DLightWeightOcxEvents_EventSearchDataEvent = ((_DLightWeightOcxEvents_EventSearchDataEventHandler)(System.Delegate.Combine(_DLightWeightOcxEvents_EventSearchDataEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                _DLightWeightOcxEvents_EventSearchDataEvent = ((_DLightWeightOcxEvents_EventSearchDataEventHandler)(System.Delegate.Remove(_DLightWeightOcxEvents_EventSearchDataEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers receive an UploadStatusEvent payload; the accessors lock and combine or remove
        /// as above.
        /// </summary>
        public event _DLightWeightOcxEvents_UploadStatusEventHandler UploadStatus
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                _DLightWeightOcxEvents_UploadStatusEvent = ((_DLightWeightOcxEvents_UploadStatusEventHandler)(System.Delegate.Combine(_DLightWeightOcxEvents_UploadStatusEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                _DLightWeightOcxEvents_UploadStatusEvent = ((_DLightWeightOcxEvents_UploadStatusEventHandler)(System.Delegate.Remove(_DLightWeightOcxEvents_UploadStatusEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers receive a CaptureFrameEvent payload. The accessors are identical in form to the
        /// others and touch only the CaptureFrame backing field.
        /// </summary>
        public event _DLightWeightOcxEvents_CaptureFrameEventHandler CaptureFrame
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                _DLightWeightOcxEvents_CaptureFrameEvent = ((_DLightWeightOcxEvents_CaptureFrameEventHandler)(System.Delegate.Combine(_DLightWeightOcxEvents_CaptureFrameEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                _DLightWeightOcxEvents_CaptureFrameEvent = ((_DLightWeightOcxEvents_CaptureFrameEventHandler)(System.Delegate.Remove(_DLightWeightOcxEvents_CaptureFrameEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers receive a GetGPSInfoEvent payload through the same locked accessor pattern.
        /// </summary>
        public event _DLightWeightOcxEvents_GetGPSInfoEventHandler GetGPSInfo
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                _DLightWeightOcxEvents_GetGPSInfoEvent = ((_DLightWeightOcxEvents_GetGPSInfoEventHandler)(System.Delegate.Combine(_DLightWeightOcxEvents_GetGPSInfoEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                _DLightWeightOcxEvents_GetGPSInfoEvent = ((_DLightWeightOcxEvents_GetGPSInfoEventHandler)(System.Delegate.Remove(_DLightWeightOcxEvents_GetGPSInfoEvent, value)));
            }
        }
        
        /// <summary>
        /// Handlers receive a GetFrameTimeEvent payload; this is the last of the seven events, each
        /// with its own field.
        /// </summary>
        public event _DLightWeightOcxEvents_GetFrameTimeEventHandler GetFrameTime
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                _DLightWeightOcxEvents_GetFrameTimeEvent = ((_DLightWeightOcxEvents_GetFrameTimeEventHandler)(System.Delegate.Combine(_DLightWeightOcxEvents_GetFrameTimeEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                _DLightWeightOcxEvents_GetFrameTimeEvent = ((_DLightWeightOcxEvents_GetFrameTimeEventHandler)(System.Delegate.Remove(_DLightWeightOcxEvents_GetFrameTimeEvent, value)));
            }
        }
        
        /// <summary>
        /// Every method from here down to GetSnapshot follows one shape. It throws
        /// InvalidActiveXStateException naming the method when ocx is null. Otherwise it passes
        /// each argument through unchanged and returns the COM result without checking or
        /// translating it. The methods are virtual, so a subclass can wrap or replace any single
        /// call.
        /// </summary>
        public virtual uint GetSnapshotDataSize(uint handle, uint format)
        {
            if ((ocx == null))
            {
                // The exception carries the method name and the MethodInvoke kind, so a caller can
                // tell which call was made before AttachInterfaces had stored the interface.
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetSnapshotDataSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The uint comes back exactly as the COM object produced it; this wrapper gives its
            // values no meaning and does not turn any of them into exceptions.
            uint GetSnapshotDataSize_Result = this.ocx.GetSnapshotDataSize(handle, format);
            return GetSnapshotDataSize_Result;
        }
        
        /// <summary>
        /// The caller owns the memory behind destPtr and must keep it valid and large enough for
        /// the duration of the call. Nothing here allocates it or compares its size with what
        /// GetSnapshotDataSize reports.
        /// </summary>
        public virtual uint GetSnapshotData(uint handle, System.IntPtr destPtr)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetSnapshotData", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint GetSnapshotData_Result = this.ocx.GetSnapshotData(handle, destPtr);
            return GetSnapshotData_Result;
        }
        
        /// <summary>
        /// fileName and format reach the COM object unchanged, with no path validation, existence
        /// check or format check on this side.
        /// </summary>
        public virtual uint SaveSnapshotData(uint handle, string fileName, uint format)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SaveSnapshotData", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint SaveSnapshotData_Result = this.ocx.SaveSnapshotData(handle, fileName, format);
            return SaveSnapshotData_Result;
        }
        
        /// <summary>
        /// The returned uint comes straight from the COM object. The wrapper keeps no table of
        /// handles, so any later call that takes this value relies on the caller passing it back
        /// unchanged.
        /// </summary>
        public virtual uint CreateCaptureFrameHandler(string iP, int port, string sessionID, int channel, int stream, string userName, string password)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateCaptureFrameHandler", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint CreateCaptureFrameHandler_Result = this.ocx.CreateCaptureFrameHandler(iP, port, sessionID, channel, stream, userName, password);
            return CreateCaptureFrameHandler_Result;
        }
        
        /// <summary>
        /// The COM method returns nothing, so the only way a failure can surface here is as an
        /// exception thrown out of the interop call.
        /// </summary>
        public virtual void ReleaseCaptureFrameHandler(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ReleaseCaptureFrameHandler", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ReleaseCaptureFrameHandler(handle);
        }
        
        /// <summary>
        /// Takes two colors as eight separate components, in the order color1 R, G, B, A and then
        /// color2 R, G, B, A. Since all ten parameters are uint, swapping any two of them still
        /// compiles, so argument order is the only guard.
        /// </summary>
        public virtual uint SetOSDColor(uint handle, uint oSDIndex, uint color1R, uint color1G, uint color1B, uint color1A, uint color2R, uint color2G, uint color2B, uint color2A)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetOSDColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint SetOSDColor_Result = this.ocx.SetOSDColor(handle, oSDIndex, color1R, color1G, color1B, color1A, color2R, color2G, color2B, color2A);
            return SetOSDColor_Result;
        }
        
        /// <summary>
        /// row, col and visible are raw uints; no range check against any grid size is made before
        /// forwarding.
        /// </summary>
        public virtual void SetMotionGridStatus(uint handle, uint row, uint col, uint visible)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetMotionGridStatus", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetMotionGridStatus(handle, row, col, visible);
        }
        
        /// <summary>
        /// Forwards one row and column pair per call. The uint result is returned without
        /// interpretation.
        /// </summary>
        public virtual uint AddEventSearchMotionGrid(uint handle, uint row, uint col)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddEventSearchMotionGrid", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint AddEventSearchMotionGrid_Result = this.ocx.AddEventSearchMotionGrid(handle, row, col);
            return AddEventSearchMotionGrid_Result;
        }
        
        /// <summary>
        /// BeginUpdate and EndUpdate are independent forwards, and this class does not enforce that
        /// they are paired. A caller that needs the pairing to survive an exception has to wrap the
        /// work between them in try/finally.
        /// </summary>
        public virtual void BeginUpdate(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BeginUpdate", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.BeginUpdate(handle);
        }
        
        public virtual void EndUpdate(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EndUpdate", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EndUpdate(handle);
        }
        
        /// <summary>
        /// row and col are forwarded as given; no limits are applied on this side.
        /// </summary>
        public virtual void SetMotionGridSize(uint handle, uint row, uint col)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetMotionGridSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetMotionGridSize(handle, row, col);
        }
        
        /// <summary>
        /// mode is a raw uint. This class defines no named values for it.
        /// </summary>
        public virtual void SetRenderMode(uint handle, uint mode)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetRenderMode", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetRenderMode(handle, mode);
        }
        
        public virtual void DeleteMotionGrid(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DeleteMotionGrid", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DeleteMotionGrid(handle);
        }
        
        /// <summary>
        /// The only setter here without a handle argument. renderCount goes straight to the COM
        /// object.
        /// </summary>
        public virtual void SetRenderCount(uint renderCount)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetRenderCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetRenderCount(renderCount);
        }
        
        /// <summary>
        /// Also reached through the delegate registered in the constructor. It throws the same way
        /// as the other methods when ocx is null.
        /// </summary>
        public virtual void AboutBox()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AboutBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        
        /// <summary>
        /// handle is both passed in and returned. The wrapper neither compares nor stores either
        /// value, and the credentials are forwarded as given.
        /// </summary>
        public virtual uint OpenLiveStream(string iP, int port, string sessionID, int channel, int stream, uint handle, string userName, string password)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OpenLiveStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint OpenLiveStream_Result = this.ocx.OpenLiveStream(iP, port, sessionID, channel, stream, handle, userName, password);
            return OpenLiveStream_Result;
        }
        
        /// <summary>
        /// Unlike CloseWaveInStream and CloseUploadStream, this close returns a uint status, which
        /// is passed back untouched.
        /// </summary>
        public virtual uint CloseLiveStream(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CloseLiveStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint CloseLiveStream_Result = this.ocx.CloseLiveStream(handle);
            return CloseLiveStream_Result;
        }
        
        /// <summary>
        /// Takes no arguments and returns nothing. Any order it needs relative to the stream
        /// methods is not enforced by this wrapper.
        /// </summary>
        public virtual void InitialStream()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("InitialStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.InitialStream();
        }
        
        /// <summary>
        /// No arguments; the uint result is returned as the COM object gives it.
        /// </summary>
        public virtual uint GetDisplayHandle()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetDisplayHandle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint GetDisplayHandle_Result = this.ocx.GetDisplayHandle();
            return GetDisplayHandle_Result;
        }
        
        /// <summary>
        /// oSDIndex is forwarded unchecked. The result is the COM object's own value for that
        /// index.
        /// </summary>
        public virtual uint GetOSDState(uint handle, uint oSDIndex)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetOSDState", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint GetOSDState_Result = this.ocx.GetOSDState(handle, oSDIndex);
            return GetOSDState_Result;
        }
        
        /// <summary>
        /// visible is a uint rather than a bool, so which values count as visible is decided
        /// entirely on the COM side.
        /// </summary>
        public virtual uint SetOSDState(uint handle, uint oSDIndex, uint visible)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetOSDState", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint SetOSDState_Result = this.ocx.SetOSDState(handle, oSDIndex, visible);
            return SetOSDState_Result;
        }
        
        /// <summary>
        /// Unlike OpenLiveStream, this call takes no sessionID or stream argument. All five values
        /// are forwarded in declaration order.
        /// </summary>
        public virtual uint OpenWaveInStream(string iP, int port, int channel, string userName, string password)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OpenWaveInStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint OpenWaveInStream_Result = this.ocx.OpenWaveInStream(iP, port, channel, userName, password);
            return OpenWaveInStream_Result;
        }
        
        public virtual void CloseWaveInStream(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CloseWaveInStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CloseWaveInStream(handle);
        }
        
        /// <summary>
        /// startTime is an int here, while OpenArchiveStream takes uint times. Nothing in this
        /// class converts between the two.
        /// </summary>
        public virtual uint OpenPlaybackStreamGroup(int startTime)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OpenPlaybackStreamGroup", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint OpenPlaybackStreamGroup_Result = this.ocx.OpenPlaybackStreamGroup(startTime);
            return OpenPlaybackStreamGroup_Result;
        }
        
        /// <summary>
        /// Takes both groupHandle and handle. The wrapper does not check that the group was opened
        /// or that the handle belongs to it.
        /// </summary>
        public virtual uint OpenPlaybackStream(uint groupHandle, string iP, int port, string sessionID, int channel, int stream, uint handle, string userName, string password)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OpenPlaybackStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint OpenPlaybackStream_Result = this.ocx.OpenPlaybackStream(groupHandle, iP, port, sessionID, channel, stream, handle, userName, password);
            return OpenPlaybackStream_Result;
        }
        
        public virtual void ClosePlaybackStream(uint groupHandle, uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ClosePlaybackStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ClosePlaybackStream(groupHandle, handle);
        }
        
        /// <summary>
        /// cmd and param are raw ints forwarded as is; this class defines no command values.
        /// </summary>
        public virtual uint StreamCommand(uint groupHandle, int cmd, int param)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StreamCommand", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint StreamCommand_Result = this.ocx.StreamCommand(groupHandle, cmd, param);
            return StreamCommand_Result;
        }
        
        /// <summary>
        /// Only the group handle is passed. Any streams still associated with it are handled by the
        /// COM object, not tracked here.
        /// </summary>
        public virtual void ClosePlaybackStreamGroup(uint groupHandle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ClosePlaybackStreamGroup", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ClosePlaybackStreamGroup(groupHandle);
        }
        
        /// <summary>
        /// Forwards the handle and returns the COM status unchanged.
        /// </summary>
        public virtual uint StartArchiveStream(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StartArchiveStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint StartArchiveStream_Result = this.ocx.StartArchiveStream(handle);
            return StartArchiveStream_Result;
        }
        
        public virtual void CloseArchiveStream(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CloseArchiveStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CloseArchiveStream(handle);
        }
        
        /// <summary>
        /// Eleven arguments are forwarded in declaration order. isAutoSave is an int rather than a
        /// bool, and splitSize and path are passed without any check.
        /// </summary>
        public virtual uint OpenArchiveStream(string iP, int port, string sessionID, uint startTime, uint endTime, int streamType, int isAutoSave, string path, int splitSize, string userName, string password)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OpenArchiveStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint OpenArchiveStream_Result = this.ocx.OpenArchiveStream(iP, port, sessionID, startTime, endTime, streamType, isAutoSave, path, splitSize, userName, password);
            return OpenArchiveStream_Result;
        }
        
        /// <summary>
        /// Called once per channel by the caller. Duplicate channels are not filtered on this side.
        /// </summary>
        public virtual uint AddArchiveChannel(uint handle, int channel)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddArchiveChannel", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint AddArchiveChannel_Result = this.ocx.AddArchiveChannel(handle, channel);
            return AddArchiveChannel_Result;
        }
        
        public virtual uint RefreshStreamView(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("RefreshStreamView", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint RefreshStreamView_Result = this.ocx.RefreshStreamView(handle);
            return RefreshStreamView_Result;
        }
        
        /// <summary>
        /// startTime and endTime are ints here, matching OpenPlaybackStreamGroup rather than
        /// OpenArchiveStream.
        /// </summary>
        public virtual uint OpenEventSearchStream(string iP, int port, int startTime, int endTime, string userName, string password)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OpenEventSearchStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint OpenEventSearchStream_Result = this.ocx.OpenEventSearchStream(iP, port, startTime, endTime, userName, password);
            return OpenEventSearchStream_Result;
        }
        
        public virtual uint AddEventSearchChannel(uint handle, int channel)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddEventSearchChannel", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint AddEventSearchChannel_Result = this.ocx.AddEventSearchChannel(handle, channel);
            return AddEventSearchChannel_Result;
        }
        
        public virtual uint AddEventSearchEvent(uint handle, int @event)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddEventSearchEvent", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint AddEventSearchEvent_Result = this.ocx.AddEventSearchEvent(handle, @event);
            return AddEventSearchEvent_Result;
        }
        
        /// <summary>
        /// Returns the COM status directly. Results that arrive later come through the
        /// EventSearchData event raised on this control, not through this return value.
        /// </summary>
        public virtual uint StartEventSearchStream(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StartEventSearchStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint StartEventSearchStream_Result = this.ocx.StartEventSearchStream(handle);
            return StartEventSearchStream_Result;
        }
        
        public virtual void CloseEventSearchStream(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CloseEventSearchStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CloseEventSearchStream(handle);
        }
        
        /// <summary>
        /// Separate from CloseEventSearchStream; both take the same kind of handle and forward it
        /// unchanged.
        /// </summary>
        public virtual void CancelEventSearchStream(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CancelEventSearchStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CancelEventSearchStream(handle);
        }
        
        /// <summary>
        /// dataType is a raw int, and path is forwarded without checking that it exists.
        /// </summary>
        public virtual uint OpenUploadStream(string iP, int port, string sessionID, string userName, string password, string path, int dataType)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OpenUploadStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint OpenUploadStream_Result = this.ocx.OpenUploadStream(iP, port, sessionID, userName, password, path, dataType);
            return OpenUploadStream_Result;
        }
        
        public virtual void CloseUploadStream(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CloseUploadStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CloseUploadStream(handle);
        }
        
        /// <summary>
        /// PauseStream and ResumeStream share no state in this wrapper. Any paused state lives only
        /// in the COM object.
        /// </summary>
        public virtual uint PauseStream(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("PauseStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint PauseStream_Result = this.ocx.PauseStream(handle);
            return PauseStream_Result;
        }
        
        public virtual uint ResumeStream(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ResumeStream", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint ResumeStream_Result = this.ocx.ResumeStream(handle);
            return ResumeStream_Result;
        }
        
        /// <summary>
        /// No arguments. The returned handle is the COM object's own value and is not recorded
        /// here.
        /// </summary>
        public virtual uint CreateSnapshotHandle()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateSnapshotHandle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint CreateSnapshotHandle_Result = this.ocx.CreateSnapshotHandle();
            return CreateSnapshotHandle_Result;
        }
        
        public virtual void ReleaseSnapshotHandle(uint handle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ReleaseSnapshotHandle", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ReleaseSnapshotHandle(handle);
        }
        
        /// <summary>
        /// handle and streamHandle are two separate handle values, and neither is checked against
        /// values this control returned earlier.
        /// </summary>
        public virtual uint GetSnapshot(uint handle, uint streamHandle)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetSnapshot", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint GetSnapshot_Result = this.ocx.GetSnapshot(handle, streamHandle);
            return GetSnapshot_Result;
        }
        
        /// <summary>
        /// AxHost calls this to hook up COM events. If anything inside throws, the exception is
        /// dropped, cookie stays as it was, and no COM event reaches the .NET handlers.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                // The sink must exist before the cookie is built, because ConnectionPointCookie
                // advises that object on the event interface of ocx. It therefore also depends on
                // AttachInterfaces having already set ocx.
                this.eventMulticaster = new AxLightWeightOcxEventMulticaster(this);
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(LightWeightOcxLib._DLightWeightOcxEvents));
            }
            catch (System.Exception ex)
            {
            }
        }
        
        /// <summary>
        /// If CreateSink never assigned cookie, the Disconnect call throws on the null reference.
        /// The catch absorbs that, so detaching without a connected sink does nothing.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception ex)
            {
            }
        }
        
        /// <summary>
        /// AxHost calls this to let the wrapper take its typed interface from GetOcx. If the call
        /// or the cast throws, the exception is dropped and ocx stays null. The failure then shows
        /// up later as InvalidActiveXStateException from whichever method is called first.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = ((LightWeightOcxLib._DLightWeightOcx)(this.GetOcx()));
            }
            catch (System.Exception ex)
            {
            }
        }
        
        /// <summary>
        /// The sender and payload are passed through as received. Every handler gets the same
        /// payload object, so a change one handler makes to its public fields is seen by the
        /// handlers after it.
        /// </summary>
        internal void RaiseOnOnConnectionLoss(object sender, _DLightWeightOcxEvents_OnConnectionLossEvent e)
        {
            // The field is null when nothing is subscribed; without this check, raising with no
            // handlers would throw NullReferenceException.
            if ((this._DLightWeightOcxEvents_OnConnectionLossEvent != null))
            {
                this._DLightWeightOcxEvents_OnConnectionLossEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Same check-then-invoke shape as RaiseOnOnConnectionLoss, reading only the
        /// ArchiveStatusEvent field.
        /// </summary>
        internal void RaiseOnArchiveStatusEvent(object sender, _DLightWeightOcxEvents_ArchiveStatusEventEvent e)
        {
            if ((this._DLightWeightOcxEvents_ArchiveStatusEventEvent != null))
            {
                this._DLightWeightOcxEvents_ArchiveStatusEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes EventSearchData handlers with the payload unchanged, if any are attached.
        /// </summary>
        internal void RaiseOnEventSearchData(object sender, _DLightWeightOcxEvents_EventSearchDataEvent e)
        {
            if ((this._DLightWeightOcxEvents_EventSearchDataEvent != null))
            {
                this._DLightWeightOcxEvents_EventSearchDataEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes UploadStatus handlers with the payload unchanged, if any are attached.
        /// </summary>
        internal void RaiseOnUploadStatus(object sender, _DLightWeightOcxEvents_UploadStatusEvent e)
        {
            if ((this._DLightWeightOcxEvents_UploadStatusEvent != null))
            {
                this._DLightWeightOcxEvents_UploadStatusEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes CaptureFrame handlers. The payload's public fields can be altered by earlier
        /// handlers before later ones see them.
        /// </summary>
        internal void RaiseOnCaptureFrame(object sender, _DLightWeightOcxEvents_CaptureFrameEvent e)
        {
            if ((this._DLightWeightOcxEvents_CaptureFrameEvent != null))
            {
                this._DLightWeightOcxEvents_CaptureFrameEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes GetGPSInfo handlers with the same payload object for each.
        /// </summary>
        internal void RaiseOnGetGPSInfo(object sender, _DLightWeightOcxEvents_GetGPSInfoEvent e)
        {
            if ((this._DLightWeightOcxEvents_GetGPSInfoEvent != null))
            {
                this._DLightWeightOcxEvents_GetGPSInfoEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes GetFrameTime handlers, if any are attached.
        /// </summary>
        internal void RaiseOnGetFrameTime(object sender, _DLightWeightOcxEvents_GetFrameTimeEvent e)
        {
            if ((this._DLightWeightOcxEvents_GetFrameTimeEvent != null))
            {
                this._DLightWeightOcxEvents_GetFrameTimeEvent(sender, e);
            }
        }
    }

    /// <summary>Event delegate for OnConnectionLoss.</summary>
    public delegate void _DLightWeightOcxEvents_OnConnectionLossEventHandler(object sender, _DLightWeightOcxEvents_OnConnectionLossEvent e);

    /// <summary>Event class for OnConnectionLoss.</summary>
    public class _DLightWeightOcxEvents_OnConnectionLossEvent
    {
        
        /// <summary>
        /// Fields are public and writable. The constructor below only copies its arguments, with no
        /// null or range checks.
        /// </summary>
        public string sessionID;

        public uint stateCode;
        
        /// <summary>
        /// Each argument is copied to the field of the same name; a null sessionID is stored as
        /// null.
        /// </summary>
        public _DLightWeightOcxEvents_OnConnectionLossEvent(string sessionID, uint stateCode)
        {
            this.sessionID = sessionID;
            this.stateCode = stateCode;
        }
    }

    /// <summary>Event delegate for ArchiveStatusEvent.</summary>
    public delegate void _DLightWeightOcxEvents_ArchiveStatusEventEventHandler(object sender, _DLightWeightOcxEvents_ArchiveStatusEventEvent e);

    /// <summary>Event class for ArchiveStatusEvent.</summary>
    public class _DLightWeightOcxEvents_ArchiveStatusEventEvent
    {
        
        /// <summary>
        /// Payload for ArchiveStatusEvent. All eight values are stored exactly as given.
        /// </summary>
        public uint handle;

        public int receivedBuf;

        public uint receivedBufSize;

        public int fileHeaderBuf;

        public uint fileHeaderSize;

        public uint totalFileReceived;

        public uint totalFileSize;

        public int isSplitFile;
        
        /// <summary>
        /// Copies all eight arguments in declaration order. Because several neighbouring parameters
        /// share a type, swapped arguments would still compile.
        /// </summary>
        public _DLightWeightOcxEvents_ArchiveStatusEventEvent(uint handle, int receivedBuf, uint receivedBufSize, int fileHeaderBuf, uint fileHeaderSize, uint totalFileReceived, uint totalFileSize, int isSplitFile)
        {
            this.handle = handle;
            this.receivedBuf = receivedBuf;
            this.receivedBufSize = receivedBufSize;
            this.fileHeaderBuf = fileHeaderBuf;
            this.fileHeaderSize = fileHeaderSize;
            this.totalFileReceived = totalFileReceived;
            this.totalFileSize = totalFileSize;
            this.isSplitFile = isSplitFile;
        }
    }

    /// <summary>Event delegate for EventSearchData.</summary>
    public delegate void _DLightWeightOcxEvents_EventSearchDataEventHandler(object sender, _DLightWeightOcxEvents_EventSearchDataEvent e);

    /// <summary>Event class for EventSearchData.</summary>
    public class _DLightWeightOcxEvents_EventSearchDataEvent
    {
        
        /// <summary>
        /// Payload for EventSearchData. All ten values are uints stored without conversion.
        /// </summary>
        public uint handle;

        public uint iD;

        public uint startTime;

        public uint endTime;

        public uint channel;

        public uint eventType;

        public uint block;

        public uint @lock;

        public uint flag;

        public uint totalDataCount;
        
        /// <summary>
        /// Ten uint parameters copied one to one. Argument order is the only thing that keeps, for
        /// example, startTime and endTime from being swapped.
        /// </summary>
        public _DLightWeightOcxEvents_EventSearchDataEvent(uint handle, uint iD, uint startTime, uint endTime, uint channel, uint eventType, uint block, uint @lock, uint flag, uint totalDataCount)
        {
            this.handle = handle;
            this.iD = iD;
            this.startTime = startTime;
            this.endTime = endTime;
            this.channel = channel;
            this.eventType = eventType;
            this.block = block;
            this.@lock = @lock;
            this.flag = flag;
            this.totalDataCount = totalDataCount;
        }
    }

    /// <summary>Event delegate for UploadStatus.</summary>
    public delegate void _DLightWeightOcxEvents_UploadStatusEventHandler(object sender, _DLightWeightOcxEvents_UploadStatusEvent e);

    /// <summary>Event class for UploadStatus.</summary>
    public class _DLightWeightOcxEvents_UploadStatusEvent
    {
        
        /// <summary>
        /// Both values are raw uints; no scale for uploadProgress is defined here.
        /// </summary>
        public uint uploadProgress;

        public uint eventType;
        
        /// <summary>
        /// Copies the two arguments as given.
        /// </summary>
        public _DLightWeightOcxEvents_UploadStatusEvent(uint uploadProgress, uint eventType)
        {
            this.uploadProgress = uploadProgress;
            this.eventType = eventType;
        }
    }

    /// <summary>Event delegate for CaptureFrame.</summary>
    public delegate void _DLightWeightOcxEvents_CaptureFrameEventHandler(object sender, _DLightWeightOcxEvents_CaptureFrameEvent e);

    /// <summary>Event class for CaptureFrame.</summary>
    public class _DLightWeightOcxEvents_CaptureFrameEvent
    {
        
        /// <summary>
        /// Payload for CaptureFrame. Sizes and dimensions are uint, timeStamp and frameTime are
        /// 64-bit, and frameTimeMini is a separate uint; none of them is converted here.
        /// </summary>
        public string sessionID;

        public int channel;

        public int streamType;

        public int frameBuffer;

        public uint frameSize;

        public uint width;

        public uint height;

        public uint keyFrame;

        public long timeStamp;

        public int codecType;

        public long frameTime;

        public uint frameTimeMini;
        
        /// <summary>
        /// Twelve arguments copied one to one into the public fields. sessionID may be null, and no
        /// consistency between width, height and frameSize is checked.
        /// </summary>
        public _DLightWeightOcxEvents_CaptureFrameEvent(string sessionID, int channel, int streamType, int frameBuffer, uint frameSize, uint width, uint height, uint keyFrame, long timeStamp, int codecType, long frameTime, uint frameTimeMini)
        {
            this.sessionID = sessionID;
            this.channel = channel;
            this.streamType = streamType;
            this.frameBuffer = frameBuffer;
            this.frameSize = frameSize;
            this.width = width;
            this.height = height;
            this.keyFrame = keyFrame;
            this.timeStamp = timeStamp;
            this.codecType = codecType;
            this.frameTime = frameTime;
            this.frameTimeMini = frameTimeMini;
        }
    }

    /// <summary>Event delegate for GetGPSInfo.</summary>
    public delegate void _DLightWeightOcxEvents_GetGPSInfoEventHandler(object sender, _DLightWeightOcxEvents_GetGPSInfoEvent e);

    /// <summary>Event class for GetGPSInfo.</summary>
    public class _DLightWeightOcxEvents_GetGPSInfoEvent
    {
        
        /// <summary>
        /// Payload for GetGPSInfo. Every field, including latitude and longitude, is an unconverted
        /// uint, so any decoding is left to the handler.
        /// </summary>
        public uint uTC_Date;

        public uint uTC_Time;

        public uint latitude;

        public uint longitude;

        public uint speed;

        public uint course;

        public uint magnetic;

        public uint magnetic_EW;

        public uint valid;

        public uint lat_SN;

        public uint lon_EW;

        public uint mode;

        public uint fake;
        
        /// <summary>
        /// Thirteen uint arguments in the same order as the fields. Because all share one type, the
        /// compiler cannot catch two swapped values.
        /// </summary>
        public _DLightWeightOcxEvents_GetGPSInfoEvent(uint uTC_Date, uint uTC_Time, uint latitude, uint longitude, uint speed, uint course, uint magnetic, uint magnetic_EW, uint valid, uint lat_SN, uint lon_EW, uint mode, uint fake)
        {
            this.uTC_Date = uTC_Date;
            this.uTC_Time = uTC_Time;
            this.latitude = latitude;
            this.longitude = longitude;
            this.speed = speed;
            this.course = course;
            this.magnetic = magnetic;
            this.magnetic_EW = magnetic_EW;
            this.valid = valid;
            this.lat_SN = lat_SN;
            this.lon_EW = lon_EW;
            this.mode = mode;
            this.fake = fake;
        }
    }

    /// <summary>Event delegate for GetFrameTime.</summary>
    public delegate void _DLightWeightOcxEvents_GetFrameTimeEventHandler(object sender, _DLightWeightOcxEvents_GetFrameTimeEvent e);

    /// <summary>Event class for GetFrameTime.</summary>
    public class _DLightWeightOcxEvents_GetFrameTimeEvent
    {
        
        /// <summary>
        /// Payload for GetFrameTime. iP is stored as the string given, which may be null.
        /// </summary>
        public string iP;

        public uint frameTime;
        
        /// <summary>
        /// Copies iP and frameTime unchanged.
        /// </summary>
        public _DLightWeightOcxEvents_GetFrameTimeEvent(string iP, uint frameTime)
        {
            this.iP = iP;
            this.frameTime = frameTime;
        }
    }
}
