#pragma warning disable 1591

namespace AxMSTSCLib
{


    /// <summary>
    /// With ClassInterfaceType.None no class interface is generated, so COM sees this object only
    /// through the event interface it implements.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxMsRdpClient7EventMulticaster : MSTSCLib.IMsTscAxEvents
    {
        /// <summary>
        /// The hosting control receives every event. It is set once in the constructor and never
        /// reassigned here.
        /// </summary>
        private AxMsRdpClient7 parent;

        /// <summary>
        /// The parent is stored without a null check, so a null parent fails at the first event
        /// rather than here.
        /// </summary>
        public AxMsRdpClient7EventMulticaster(AxMsRdpClient7 parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// Events with no payload pass a fresh EventArgs, and the parent itself is the sender.
        /// </summary>
        public virtual void OnConnecting()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.cf9822fc6ba81f92e8f27810d07241634(parent, e);
        }

        public virtual void OnConnected()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.c4b9f8ceb3fa319799467a36fca667c02(parent, e);
        }

        public virtual void OnLoginComplete()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.c9d31e0b8214821307d06df298494aee5(parent, e);
        }

        /// <summary>
        /// The disconnect reason is handed on unchanged inside the event object, and no mapping
        /// happens here.
        /// </summary>
        public virtual void OnDisconnected(int discReason)
        {
            IMsTscAxEvents_OnDisconnectedEvent e = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
            this.parent.c097f05b572355955c77cd23a3dee006d(parent, e);
        }

        public virtual void OnEnterFullScreenMode()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.c738e7127334f3ca3cff3e4b76d7d493b(parent, e);
        }

        public virtual void OnLeaveFullScreenMode()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.cbbc2f2dbef7bdfa7cf89edf8d6cf0e6d(parent, e);
        }

        /// <summary>
        /// Both channel strings are passed through as received, so null or empty values reach the
        /// parent untouched.
        /// </summary>
        public virtual void OnChannelReceivedData(string chanName, string data)
        {
            IMsTscAxEvents_OnChannelReceivedDataEvent e = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
            this.parent.c4ca93d716f5ffc85be086e1e27016ffc(parent, e);
        }

        public virtual void OnRequestGoFullScreen()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.cac215c3289772a9603b0ba45f22f02fa(parent, e);
        }

        public virtual void OnRequestLeaveFullScreen()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.c4bd3016a357be51a41d24fe2720fdbc1(parent, e);
        }

        public virtual void OnFatalError(int errorCode)
        {
            IMsTscAxEvents_OnFatalErrorEvent e = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
            this.parent.c3a1c72b8e0a37ea5f89597e7312e9250(parent, e);
        }

        public virtual void OnWarning(int warningCode)
        {
            IMsTscAxEvents_OnWarningEvent e = new IMsTscAxEvents_OnWarningEvent(warningCode);
            this.parent.c40357f9f6fb039e960ed039b3d7f0378(parent, e);
        }

        /// <summary>
        /// Width and height are forwarded as the control reported them, with no range check.
        /// </summary>
        public virtual void OnRemoteDesktopSizeChange(int width, int height)
        {
            IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e = new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
            this.parent.c192f60ad6057a92b9f7d2cd951451312(parent, e);
        }

        public virtual void OnIdleTimeoutNotification()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.c5bb69dea1e0ac46b665c7fcaacc572b5(parent, e);
        }

        public virtual void OnRequestContainerMinimize()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.c28df52406b60ef1cfd0f3794657c4430(parent, e);
        }

        /// <summary>
        /// The parent's answer is the value the control receives. Dropping the return would change
        /// what the control does about closing.
        /// </summary>
        public virtual bool OnConfirmClose()
        {
            IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
            bool retVal = this.parent.cc2d32a16e9c1b1a18a10d11b004b0aa8(parent, e);
            return retVal;
        }

        /// <summary>
        /// The boolean from the parent goes straight back to the control as the reply to the
        /// received public key.
        /// </summary>
        public virtual bool OnReceivedTSPublicKey(string publicKey)
        {
            IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
            bool retVal = this.parent.caa3e644da7152de3ac79242094322ead(parent, e);
            return retVal;
        }

        /// <summary>
        /// The continue state chosen by the parent is what the control acts on for this reconnect
        /// attempt. The attempt count is passed through unchanged.
        /// </summary>
        public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
        {
            IMsTscAxEvents_OnAutoReconnectingEvent e = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
            MSTSCLib.AutoReconnectContinueState retVal = this.parent.c8e6c251d1158eed3c974828750decf7c(parent, e);
            return retVal;
        }

        public virtual void OnAuthenticationWarningDisplayed()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.cc1961a9f6d67c42ec1f9d27b83de8cca(parent, e);
        }

        public virtual void OnAuthenticationWarningDismissed()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.c6e4ad397e0cc44c93266d5b7ffc0246b(parent, e);
        }

        /// <summary>
        /// The program name, result code and executable flag are wrapped together so the handler
        /// sees a single result.
        /// </summary>
        public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable)
        {
            IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
            this.parent.c12b9fe57dbb69ebafc6b707319b5ab2a(parent, e);
        }

        /// <summary>
        /// The unsigned display information is passed on as is, keeping its uint type.
        /// </summary>
        public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
        {
            IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
            this.parent.c871a87459b83f9c3eafec547f0e657a9(parent, e);
        }

        public virtual void OnLogonError(int lError)
        {
            IMsTscAxEvents_OnLogonErrorEvent e = new IMsTscAxEvents_OnLogonErrorEvent(lError);
            this.parent.cfafe5c4407629761a2e30f99f61abda6(parent, e);
        }

        public virtual void OnFocusReleased(int iDirection)
        {
            IMsTscAxEvents_OnFocusReleasedEvent e = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
            this.parent.c3af51e9577c166fdbf960513cae9f500(parent, e);
        }

        public virtual void OnUserNameAcquired(string bstrUserName)
        {
            IMsTscAxEvents_OnUserNameAcquiredEvent e = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
            this.parent.cb4c9ce6e415e5acc3124c3d9b5bc4bff(parent, e);
        }

        public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
        {
            IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
            this.parent.caf30f480288ba3042f14058657ff43cb(parent, e);
        }

        /// <summary>
        /// Method and event names keep the interface's spelling, because the implementation must
        /// match the interface member names exactly.
        /// </summary>
        public virtual void OnServiceMessageRecieved(string serviceMessage)
        {
            IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
            this.parent.cb17795ae407385578496e031aa80a0f1(parent, e);
        }
    }
}
#pragma warning restore 1591
