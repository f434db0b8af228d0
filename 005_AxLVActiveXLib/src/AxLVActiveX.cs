namespace AxLVActiveXLib
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// The host of the LVActiveX live-view control. Its CLSID is not the registered control's (the
    /// control's type library is not in the repository); replace it with the control's to host it.
    /// </summary>
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    [System.ComponentModel.DefaultEventAttribute("OnEvent")]
    [System.Windows.Forms.AxHost.ClsidAttribute("{035d80f0-ec24-43b5-9e00-a0d4fb7daca0}")]
    public class AxLVActiveX : System.Windows.Forms.AxHost
    {
        
        private LVActiveXLib._DLVActiveX ocx;
        
        private AxLVActiveXEventMulticaster eventMulticaster;
        
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        
        private _DLVActiveXEvents_OnEventEventHandler _DLVActiveXEvents_OnEventEvent;
        
        private System.EventHandler _DLVActiveXEvents_CreateCompleteEvent;
        
        public AxLVActiveX() : 
                base("035d80f0-ec24-43b5-9e00-a0d4fb7daca0")
        {
        }
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string IPAddress
        {
            get
            {
                if ((ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IPAddress", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IPAddress;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("IPAddress", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IPAddress = value;
            }
        }
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int Port
        {
            get
            {
                if ((ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Port", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Port;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Port", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Port = value;
            }
        }
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string UserName
        {
            get
            {
                if ((ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("UserName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UserName;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("UserName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UserName = value;
            }
        }
        [System.ComponentModel.Browsable(false)]
        [System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string Password
        {
            get
            {
                if ((ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Password", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Password;
            }
            set
            {
                if ((ocx == null))
                {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Password", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Password = value;
            }
        }
        public event _DLVActiveXEvents_OnEventEventHandler OnEvent
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                _DLVActiveXEvents_OnEventEvent = ((_DLVActiveXEvents_OnEventEventHandler)(System.Delegate.Combine(_DLVActiveXEvents_OnEventEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                _DLVActiveXEvents_OnEventEvent = ((_DLVActiveXEvents_OnEventEventHandler)(System.Delegate.Remove(_DLVActiveXEvents_OnEventEvent, value)));
            }
        }
        public event System.EventHandler CreateComplete
        {
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                _DLVActiveXEvents_CreateCompleteEvent = ((System.EventHandler)(System.Delegate.Combine(_DLVActiveXEvents_CreateCompleteEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                _DLVActiveXEvents_CreateCompleteEvent = ((System.EventHandler)(System.Delegate.Remove(_DLVActiveXEvents_CreateCompleteEvent, value)));
            }
        }
        public virtual void SetView1x1()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetView1x1", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetView1x1();
        }
        public virtual void Play()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Play", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Play();
        }
        public virtual void OnConnect()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OnConnect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.OnConnect();
        }
        public virtual void DisConnect()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DisConnect", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DisConnect();
        }
        public virtual void Snapshot(int iViewIndex, string strFileName)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Snapshot", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Snapshot(iViewIndex, strFileName);
        }
        public virtual void ConnectToCamera(int iViewIndex, int iCameraIndex)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConnectToCamera", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ConnectToCamera(iViewIndex, iCameraIndex);
        }
        public virtual void SetViewFullScreen()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetViewFullScreen", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetViewFullScreen();
        }
        public virtual void EnableAudio(int iCameraIndex, int bEnable)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnableAudio", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EnableAudio(iCameraIndex, bEnable);
        }
        public virtual void ChangeResolution(int iWidth, int iHeight)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ChangeResolution", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ChangeResolution(iWidth, iHeight);
        }
        public virtual int GetCameraCount()
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetCameraCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int GetCameraCount_Result = this.ocx.GetCameraCount();
            return GetCameraCount_Result;
        }
        public virtual string GetCameraName(int iCameraIndex)
        {
            if ((ocx == null))
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetCameraName", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string GetCameraName_Result = this.ocx.GetCameraName(iCameraIndex);
            return GetCameraName_Result;
        }
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxLVActiveXEventMulticaster(this);
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(LVActiveXLib._DLVActiveXEvents));
            }
            catch (System.Exception ex)
            {
            }
        }
        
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
        
        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = ((LVActiveXLib._DLVActiveX)(this.GetOcx()));
            }
            catch (System.Exception ex)
            {
            }
        }
        
        internal void RaiseOnOnEvent(object sender, _DLVActiveXEvents_OnEventEvent e)
        {
            if ((this._DLVActiveXEvents_OnEventEvent != null))
            {
                this._DLVActiveXEvents_OnEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnCreateComplete(object sender, System.EventArgs e)
        {
            if ((this._DLVActiveXEvents_CreateCompleteEvent != null))
            {
                this._DLVActiveXEvents_CreateCompleteEvent(sender, e);
            }
        }
    }

    /// <summary>Event delegate for OnEvent.</summary>
    public delegate void _DLVActiveXEvents_OnEventEventHandler(object sender, _DLVActiveXEvents_OnEventEvent e);

    /// <summary>Event class for OnEvent.</summary>
    public class _DLVActiveXEvents_OnEventEvent
    {
        
        public int iEventID;

        public int iParameter;
        
        public _DLVActiveXEvents_OnEventEvent(int iEventID, int iParameter)
        {
            this.iEventID = iEventID;
            this.iParameter = iParameter;
        }
    }
}
