/*
 * Routes events from the Remote Desktop ActiveX control to .NET handlers. When Windows Forms
 * creates the control, it calls CreateSink, which each subclass overrides to build its own
 * multicaster around itself and hand it to ConnectSink. ConnectSink registers that multicaster at
 * the control's event connection point and keeps the registration in cookie until DetachSink
 * undoes it. The control then calls the multicaster's IMsTscAxEvents methods, which wrap the
 * arguments and call the internal raise methods here, with the control as sender. Subclasses
 * differ only in CLSID and multicaster type.
 */
namespace AxMSTSCLib
{
    /// <summary>
    /// What the 13 controls share: the 26 events of IMsTscAxEvents, the raise methods that their
    /// multicasters call, and the connection of a control's own multicaster to the ActiveX control.
    /// The three events that answer the control return the handler's answer, or with no handler
    /// their default: the close goes ahead, the key is accepted, the reconnect goes on automatically.
    /// </summary>
    public abstract class AxMsRdpClientEventsHost : System.Windows.Forms.AxHost
    {
        /// <summary>
        /// Holds the connection-point registration made by ConnectSink. It is null before that and
        /// after DetachSink, so a second DetachSink finds null and does not call Disconnect again.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// The CLSID string selects which ActiveX class AxHost wraps. Each subclass passes its own
        /// and adds nothing else but its CreateSink override.
        /// </summary>
        protected AxMsRdpClientEventsHost(string clsid) : base(clsid)
        {
        }

        /// <summary>
        /// The events are declared once here, so every subclass exposes the same 26. Eleven of them
        /// use plain EventHandler, and the other fifteen take a typed data object from
        /// IMsTscAxEvents_Events.
        /// </summary>
        public event System.EventHandler OnConnecting;
        public event System.EventHandler OnConnected;
        public event System.EventHandler OnLoginComplete;
        public event IMsTscAxEvents_OnDisconnectedEventHandler OnDisconnected;
        public event System.EventHandler OnEnterFullScreenMode;
        public event System.EventHandler OnLeaveFullScreenMode;
        public event IMsTscAxEvents_OnChannelReceivedDataEventHandler OnChannelReceivedData;
        public event System.EventHandler OnRequestGoFullScreen;
        public event System.EventHandler OnRequestLeaveFullScreen;
        public event IMsTscAxEvents_OnFatalErrorEventHandler OnFatalError;
        public event IMsTscAxEvents_OnWarningEventHandler OnWarning;
        public event IMsTscAxEvents_OnRemoteDesktopSizeChangeEventHandler OnRemoteDesktopSizeChange;
        public event System.EventHandler OnIdleTimeoutNotification;
        public event System.EventHandler OnRequestContainerMinimize;
        /// <summary>
        /// This event and the next two are the only ones whose delegate types return a value. That
        /// value is how the host answers the control.
        /// </summary>
        public event IMsTscAxEvents_OnConfirmCloseEventHandler OnConfirmClose;
        public event IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler OnReceivedTSPublicKey;
        public event IMsTscAxEvents_OnAutoReconnectingEventHandler OnAutoReconnecting;
        public event System.EventHandler OnAuthenticationWarningDisplayed;
        public event System.EventHandler OnAuthenticationWarningDismissed;
        public event IMsTscAxEvents_OnRemoteProgramResultEventHandler OnRemoteProgramResult;
        public event IMsTscAxEvents_OnRemoteProgramDisplayedEventHandler OnRemoteProgramDisplayed;
        public event IMsTscAxEvents_OnLogonErrorEventHandler OnLogonError;
        public event IMsTscAxEvents_OnFocusReleasedEventHandler OnFocusReleased;
        public event IMsTscAxEvents_OnUserNameAcquiredEventHandler OnUserNameAcquired;
        public event IMsTscAxEvents_OnMouseInputModeChangedEventHandler OnMouseInputModeChanged;
        public event IMsTscAxEvents_OnServiceMessageRecievedEventHandler OnServiceMessageRecieved;

        /// <summary>
        /// The raise methods are internal, so only code in this assembly, such as the multicasters,
        /// can fire these events. With no handler attached, the void ones do nothing and the event
        /// data is dropped.
        /// </summary>
        internal void RaiseOnConnecting(object sender, System.EventArgs e)
        {
            if (this.OnConnecting != null) this.OnConnecting(sender, e);
        }

        internal void RaiseOnConnected(object sender, System.EventArgs e)
        {
            if (this.OnConnected != null) this.OnConnected(sender, e);
        }

        internal void RaiseOnLoginComplete(object sender, System.EventArgs e)
        {
            if (this.OnLoginComplete != null) this.OnLoginComplete(sender, e);
        }

        internal void RaiseOnDisconnected(object sender, IMsTscAxEvents_OnDisconnectedEvent e)
        {
            if (this.OnDisconnected != null) this.OnDisconnected(sender, e);
        }

        internal void RaiseOnEnterFullScreenMode(object sender, System.EventArgs e)
        {
            if (this.OnEnterFullScreenMode != null) this.OnEnterFullScreenMode(sender, e);
        }

        internal void RaiseOnLeaveFullScreenMode(object sender, System.EventArgs e)
        {
            if (this.OnLeaveFullScreenMode != null) this.OnLeaveFullScreenMode(sender, e);
        }

        internal void RaiseOnChannelReceivedData(object sender, IMsTscAxEvents_OnChannelReceivedDataEvent e)
        {
            if (this.OnChannelReceivedData != null) this.OnChannelReceivedData(sender, e);
        }

        internal void RaiseOnRequestGoFullScreen(object sender, System.EventArgs e)
        {
            if (this.OnRequestGoFullScreen != null) this.OnRequestGoFullScreen(sender, e);
        }

        internal void RaiseOnRequestLeaveFullScreen(object sender, System.EventArgs e)
        {
            if (this.OnRequestLeaveFullScreen != null) this.OnRequestLeaveFullScreen(sender, e);
        }

        /// <summary>
        /// Error and warning codes arrive as raw ints and are handed on without any mapping or
        /// range check.
        /// </summary>
        internal void RaiseOnFatalError(object sender, IMsTscAxEvents_OnFatalErrorEvent e)
        {
            if (this.OnFatalError != null) this.OnFatalError(sender, e);
        }

        internal void RaiseOnWarning(object sender, IMsTscAxEvents_OnWarningEvent e)
        {
            if (this.OnWarning != null) this.OnWarning(sender, e);
        }

        /// <summary>
        /// Width and height are passed through unchecked, so zero or negative values from the
        /// control reach handlers as sent.
        /// </summary>
        internal void RaiseOnRemoteDesktopSizeChange(object sender, IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e)
        {
            if (this.OnRemoteDesktopSizeChange != null) this.OnRemoteDesktopSizeChange(sender, e);
        }

        internal void RaiseOnIdleTimeoutNotification(object sender, System.EventArgs e)
        {
            if (this.OnIdleTimeoutNotification != null) this.OnIdleTimeoutNotification(sender, e);
        }

        internal void RaiseOnRequestContainerMinimize(object sender, System.EventArgs e)
        {
            if (this.OnRequestContainerMinimize != null) this.OnRequestContainerMinimize(sender, e);
        }

        internal bool RaiseOnConfirmClose(object sender, IMsTscAxEvents_OnConfirmCloseEvent e)
        {
            if (this.OnConfirmClose == null) return true;
            // With several handlers attached, a multicast delegate returns only the last handler's
            // result. For example, handlers answering true and then false make this return false,
            // and the earlier true is lost.
            return this.OnConfirmClose(sender, e);
        }

        internal bool RaiseOnReceivedTSPublicKey(object sender, IMsTscAxEvents_OnReceivedTSPublicKeyEvent e)
        {
            if (this.OnReceivedTSPublicKey == null) return true;
            // The key string reaches the handler as e.publicKey, and the bool it returns goes back
            // through the multicaster to the control.
            return this.OnReceivedTSPublicKey(sender, e);
        }

        internal MSTSCLib.AutoReconnectContinueState RaiseOnAutoReconnecting(object sender, IMsTscAxEvents_OnAutoReconnectingEvent e)
        {
            // A handler's result is returned unchecked. An AutoReconnectContinueState value
            // outside the three named members would still go back to the control as is.
            if (this.OnAutoReconnecting == null) return MSTSCLib.AutoReconnectContinueState.autoReconnectContinueAutomatic;
            return this.OnAutoReconnecting(sender, e);
        }

        internal void RaiseOnAuthenticationWarningDisplayed(object sender, System.EventArgs e)
        {
            if (this.OnAuthenticationWarningDisplayed != null) this.OnAuthenticationWarningDisplayed(sender, e);
        }

        internal void RaiseOnAuthenticationWarningDismissed(object sender, System.EventArgs e)
        {
            if (this.OnAuthenticationWarningDismissed != null) this.OnAuthenticationWarningDismissed(sender, e);
        }

        /// <summary>
        /// Here lError has the RemoteProgramResult enum type, unlike RaiseOnLogonError, whose
        /// lError field is a plain int.
        /// </summary>
        internal void RaiseOnRemoteProgramResult(object sender, IMsTscAxEvents_OnRemoteProgramResultEvent e)
        {
            if (this.OnRemoteProgramResult != null) this.OnRemoteProgramResult(sender, e);
        }

        internal void RaiseOnRemoteProgramDisplayed(object sender, IMsTscAxEvents_OnRemoteProgramDisplayedEvent e)
        {
            if (this.OnRemoteProgramDisplayed != null) this.OnRemoteProgramDisplayed(sender, e);
        }

        internal void RaiseOnLogonError(object sender, IMsTscAxEvents_OnLogonErrorEvent e)
        {
            if (this.OnLogonError != null) this.OnLogonError(sender, e);
        }

        internal void RaiseOnFocusReleased(object sender, IMsTscAxEvents_OnFocusReleasedEvent e)
        {
            if (this.OnFocusReleased != null) this.OnFocusReleased(sender, e);
        }

        internal void RaiseOnUserNameAcquired(object sender, IMsTscAxEvents_OnUserNameAcquiredEvent e)
        {
            if (this.OnUserNameAcquired != null) this.OnUserNameAcquired(sender, e);
        }

        internal void RaiseOnMouseInputModeChanged(object sender, IMsTscAxEvents_OnMouseInputModeChangedEvent e)
        {
            if (this.OnMouseInputModeChanged != null) this.OnMouseInputModeChanged(sender, e);
        }

        internal void RaiseOnServiceMessageRecieved(object sender, IMsTscAxEvents_OnServiceMessageRecievedEvent e)
        {
            if (this.OnServiceMessageRecieved != null) this.OnServiceMessageRecieved(sender, e);
        }

        /// <summary>
        /// Windows calls CreateSink once the ActiveX control exists; Mono has no ActiveX and never does.
        /// </summary>
        protected void ConnectSink(MSTSCLib.IMsTscAxEvents sink)
        {
            // GetOcx gives the created ActiveX object. ConnectionPointCookie looks up its
            // IMsTscAxEvents connection point and advises the sink there. The three-argument
            // constructor throws if the object has no such connection point, so a failed hookup
            // surfaces here and not as silently missing events.
            this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.GetOcx(), sink, typeof(MSTSCLib.IMsTscAxEvents));
        }

        /// <summary>
        /// AxHost calls this when it releases the ActiveX control. Disconnect unadvises the sink,
        /// so after this the multicaster receives no more calls from the control.
        /// </summary>
        protected override void DetachSink()
        {
            if (this.cookie != null)
            {
                this.cookie.Disconnect();
                this.cookie = null;
            }
        }
    }

    /// <summary>
    /// Each subclass pairs one CLSID with the multicaster named after the class plus
    /// "EventMulticaster". The tests locate the multicaster by exactly that name, so renaming
    /// either side without the other makes them fail.
    /// </summary>
    public class AxMsRdpClient2 : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient2() : base("9059f30f-4eb1-4bd2-9fdc-36f43a218f4a")
        {
        }

        /// <summary>
        /// The multicaster is built with this control as its parent. That is why handlers receive
        /// the control, not the multicaster, as sender.
        /// </summary>
        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient2EventMulticaster(this));
        }
    }

    public class AxMsRdpClient2a : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient2a() : base("971127bb-259f-48c2-bd75-5f97a3331551")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient2aEventMulticaster(this));
        }
    }

    /// <summary>
    /// Its multicaster, AxMsRdpClient2NotSafeForScriptingEventMulticaster, calls each raise method
    /// on this control and also passes the control as the sender.
    /// </summary>
    public class AxMsRdpClient2NotSafeForScripting : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient2NotSafeForScripting() : base("3523c2fb-4031-44e4-9a3b-f1e94986ee7f")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient2NotSafeForScriptingEventMulticaster(this));
        }
    }

    public class AxMsRdpClient3a : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient3a() : base("6a6f4b83-45c5-4ca9-bdd9-0d81c12295e4")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient3aEventMulticaster(this));
        }
    }

    public class AxMsRdpClient3NotSafeForScripting : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient3NotSafeForScripting() : base("ace575fd-1fcf-4074-9401-ebab990fa9de")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient3NotSafeForScriptingEventMulticaster(this));
        }
    }

    public class AxMsRdpClient4a : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient4a() : base("54ce37e0-9834-41ae-9896-4dab69dc022b")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient4aEventMulticaster(this));
        }
    }

    public class AxMsRdpClient4NotSafeForScripting : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient4NotSafeForScripting() : base("6ae29350-321b-42be-bbe5-12fb5270c0de")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient4NotSafeForScriptingEventMulticaster(this));
        }
    }

    public class AxMsRdpClient5 : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient5() : base("4eb89ff4-7f78-4a0f-8b8d-2bf02e94e4b2")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient5EventMulticaster(this));
        }
    }

    public class AxMsRdpClient5NotSafeForScripting : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient5NotSafeForScripting() : base("4eb2f086-c818-447e-b32c-c51ce2b30d31")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient5NotSafeForScriptingEventMulticaster(this));
        }
    }

    public class AxMsRdpClient6 : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient6() : base("7390f3d8-0439-4c05-91e3-cf5cb290c3d0")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient6EventMulticaster(this));
        }
    }

    public class AxMsRdpClient6NotSafeForScripting : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient6NotSafeForScripting() : base("d2ea46a7-c2bf-426b-af24-e19c44456399")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient6NotSafeForScriptingEventMulticaster(this));
        }
    }

    public class AxMsRdpClient7 : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient7() : base("a9d7038d-b5ed-472e-9c47-94bea90a5910")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient7EventMulticaster(this));
        }
    }

    /// <summary>
    /// This is the control the example hosts. The example builds this control's multicaster by hand
    /// and calls it directly, rather than relying on CreateSink.
    /// </summary>
    public class AxMsRdpClient7NotSafeForScripting : AxMsRdpClientEventsHost
    {
        public AxMsRdpClient7NotSafeForScripting() : base("54d38bf7-b1ef-4479-9674-1bd6ea465258")
        {
        }

        protected override void CreateSink()
        {
            this.ConnectSink(new AxMsRdpClient7NotSafeForScriptingEventMulticaster(this));
        }
    }
}
