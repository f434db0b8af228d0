namespace LVActiveXLib
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Dispatch interface of the LVActiveX control, with the members NVRWrapper (014) calls. The
    /// control's type library is not in the repository: the interface IID and the DispIds here are
    /// not the registered control's and must be replaced by those of its type library to talk to
    /// the real control.
    /// </summary>
    [ComImport]
    [Guid("d8789cc6-167d-40d4-b631-1277d1711379")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _DLVActiveX
    {
        [DispId(1)]
        string IPAddress { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(2)]
        int Port { get; set; }

        [DispId(3)]
        string UserName { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(4)]
        string Password { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(5)]
        void SetView1x1();

        [DispId(6)]
        void Play();

        [DispId(7)]
        void OnConnect();

        [DispId(8)]
        void DisConnect();

        [DispId(9)]
        void Snapshot(int iViewIndex, [MarshalAs(UnmanagedType.BStr)] string strFileName);

        [DispId(10)]
        void ConnectToCamera(int iViewIndex, int iCameraIndex);

        [DispId(11)]
        void SetViewFullScreen();

        [DispId(12)]
        void EnableAudio(int iCameraIndex, int bEnable);

        [DispId(13)]
        void ChangeResolution(int iWidth, int iHeight);

        [DispId(14)]
        int GetCameraCount();

        [DispId(15)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetCameraName(int iCameraIndex);
    }

    /// <summary>
    /// Event interface of the control; its IID is the one the event provider asks the connection
    /// point container for.
    /// </summary>
    [ComImport]
    [Guid("3FC96073-0A1F-4647-9678-7BA72B4946A2")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface _DLVActiveXEvents
    {
        [DispId(1)]
        void OnEvent(int iEventID, int iParameter);

        [DispId(2)]
        void CreateComplete();
    }

    [ComVisible(false)]
    public delegate void _DLVActiveXEvents_OnEventEventHandler(int iEventID, int iParameter);

    [ComVisible(false)]
    public delegate void _DLVActiveXEvents_CreateCompleteEventHandler();

    [ComVisible(false)]
    [ComEventInterface(typeof(_DLVActiveXEvents), typeof(_DLVActiveXEvents_EventProvider))]
    public interface _DLVActiveXEvents_Event
    {
        event _DLVActiveXEvents_OnEventEventHandler OnEvent;
        event _DLVActiveXEvents_CreateCompleteEventHandler CreateComplete;
    }

    /// <summary>
    /// One sink per handler: the event provider advises it with the handler in the field of its
    /// event, and the control's callbacks reach that handler.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DLVActiveXEvents_SinkHelper : _DLVActiveXEvents
    {
        public int m_dwCookie;
        public _DLVActiveXEvents_OnEventEventHandler m_OnEventDelegate;
        public _DLVActiveXEvents_CreateCompleteEventHandler m_CreateCompleteDelegate;

        internal _DLVActiveXEvents_SinkHelper()
        {
        }

        public void OnEvent(int iEventID, int iParameter)
        {
            if (this.m_OnEventDelegate != null)
            {
                this.m_OnEventDelegate(iEventID, iParameter);
            }
        }

        public void CreateComplete()
        {
            if (this.m_CreateCompleteDelegate != null)
            {
                this.m_CreateCompleteDelegate();
            }
        }
    }

    /// <summary>The iEventID values of OnEvent.</summary>
    public enum LVEventConstants
    {
        enumOnConnectSuccess = 0,
        enumOnConnectFailed = 1,
        enumOnDisconnect = 2,
        enumOnCameraConnected = 3,
        enumOnCameraStopped = 4,
        enumOnCameraDropped = 5,
        enumOnNewFrameReceived = 6
    }
}
