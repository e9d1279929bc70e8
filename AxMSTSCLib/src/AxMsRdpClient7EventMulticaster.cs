#pragma warning disable 1591

namespace AxMSTSCLib
{


    /// <summary>
    /// ClassInterfaceType.None stops COM interop from generating a class interface, so COM callers
    /// reach this object only through IMsTscAxEvents. The methods are virtual, so a subclass can
    /// change how a single callback is forwarded.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxMsRdpClient7EventMulticaster : MSTSCLib.IMsTscAxEvents
    {
        /// <summary>
        /// This is the target of every forwarded callback and also the sender passed with it. It is
        /// set once by the constructor and never reassigned.
        /// </summary>
        private AxMsRdpClient7 parent;

        /// <summary>
        /// The parent is stored without a null check, and every callback dereferences it, so a null
        /// parent makes the first callback throw NullReferenceException.
        /// </summary>
        public AxMsRdpClient7EventMulticaster(AxMsRdpClient7 parent)
        {
            this.parent = parent;
        }

        public virtual void OnConnecting()
        {
            // Callbacks without data still build a new EventArgs on each call, so handlers are
            // given a non-null args object every time.
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnConnecting(parent, e);
        }

        public virtual void OnConnected()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnConnected(parent, e);
        }

        public virtual void OnLoginComplete()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnLoginComplete(parent, e);
        }

        public virtual void OnDisconnected(int discReason)
        {
            // The reason code is passed on as given, with no translation or range check here.
            IMsTscAxEvents_OnDisconnectedEvent e = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
            this.parent.RaiseOnDisconnected(parent, e);
        }

        public virtual void OnEnterFullScreenMode()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnEnterFullScreenMode(parent, e);
        }

        public virtual void OnLeaveFullScreenMode()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnLeaveFullScreenMode(parent, e);
        }

        public virtual void OnChannelReceivedData(string chanName, string data)
        {
            // Both strings go into the args object exactly as received, including null or empty
            // values, since nothing here inspects them.
            IMsTscAxEvents_OnChannelReceivedDataEvent e = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
            this.parent.RaiseOnChannelReceivedData(parent, e);
        }

        public virtual void OnRequestGoFullScreen()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnRequestGoFullScreen(parent, e);
        }

        public virtual void OnRequestLeaveFullScreen()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnRequestLeaveFullScreen(parent, e);
        }

        public virtual void OnFatalError(int errorCode)
        {
            IMsTscAxEvents_OnFatalErrorEvent e = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
            this.parent.RaiseOnFatalError(parent, e);
        }

        public virtual void OnWarning(int warningCode)
        {
            IMsTscAxEvents_OnWarningEvent e = new IMsTscAxEvents_OnWarningEvent(warningCode);
            this.parent.RaiseOnWarning(parent, e);
        }

        public virtual void OnRemoteDesktopSizeChange(int width, int height)
        {
            // Width and height travel together in one args object, so a handler sees both values
            // of a single resize, for example 1920 and 1080, in one call.
            IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e = new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
            this.parent.RaiseOnRemoteDesktopSizeChange(parent, e);
        }

        public virtual void OnIdleTimeoutNotification()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnIdleTimeoutNotification(parent, e);
        }

        public virtual void OnRequestContainerMinimize()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnRequestContainerMinimize(parent, e);
        }

        public virtual bool OnConfirmClose()
        {
            // The args object is built with no arguments. The answer returned to the caller is
            // whatever RaiseOnConfirmClose returns; nothing is read back from e here.
            IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
            bool retVal = this.parent.RaiseOnConfirmClose(parent, e);
            return retVal;
        }

        public virtual bool OnReceivedTSPublicKey(string publicKey)
        {
            IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
            // The parent's bool result is returned as is, with no default substituted here, so the
            // parent alone decides the answer for the public key.
            bool retVal = this.parent.RaiseOnReceivedTSPublicKey(parent, e);
            return retVal;
        }

        public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
        {
            // disconnectReason and attemptCount are forwarded together, and the
            // AutoReconnectContinueState the parent returns becomes this callback's reply
            // unchanged.
            IMsTscAxEvents_OnAutoReconnectingEvent e = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
            MSTSCLib.AutoReconnectContinueState retVal = this.parent.RaiseOnAutoReconnecting(parent, e);
            return retVal;
        }

        public virtual void OnAuthenticationWarningDisplayed()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnAuthenticationWarningDisplayed(parent, e);
        }

        public virtual void OnAuthenticationWarningDismissed()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnAuthenticationWarningDismissed(parent, e);
        }

        public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable)
        {
            // All three values go into one args object: the program string, the
            // RemoteProgramResult code and the executable flag.
            IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
            this.parent.RaiseOnRemoteProgramResult(parent, e);
        }

        public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
        {
            // The unsigned display value keeps its uint type through the args object, so no sign
            // conversion happens on the way to the parent.
            IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
            this.parent.RaiseOnRemoteProgramDisplayed(parent, e);
        }

        public virtual void OnLogonError(int lError)
        {
            IMsTscAxEvents_OnLogonErrorEvent e = new IMsTscAxEvents_OnLogonErrorEvent(lError);
            this.parent.RaiseOnLogonError(parent, e);
        }

        public virtual void OnFocusReleased(int iDirection)
        {
            IMsTscAxEvents_OnFocusReleasedEvent e = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
            this.parent.RaiseOnFocusReleased(parent, e);
        }

        public virtual void OnUserNameAcquired(string bstrUserName)
        {
            IMsTscAxEvents_OnUserNameAcquiredEvent e = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
            this.parent.RaiseOnUserNameAcquired(parent, e);
        }

        public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
        {
            IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
            this.parent.RaiseOnMouseInputModeChanged(parent, e);
        }

        /// <summary>
        /// The method name must match the IMsTscAxEvents member it implements exactly, so it cannot
        /// be renamed on its own.
        /// </summary>
        public virtual void OnServiceMessageRecieved(string serviceMessage)
        {
            IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
            this.parent.RaiseOnServiceMessageRecieved(parent, e);
        }
    }
}
#pragma warning restore 1591
