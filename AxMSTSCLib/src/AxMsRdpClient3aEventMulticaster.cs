/*
 * Relays each callback of the MSTSCLib.IMsTscAxEvents interface to the AxMsRdpClient3a instance
 * given at construction. Each method wraps its arguments in a new event-args object and calls the
 * parent's Raise method of the same name, with the parent as sender. Callbacks without arguments
 * use plain System.EventArgs, and the others use the matching IMsTscAxEvents_...Event type. Three
 * callbacks, OnConfirmClose, OnReceivedTSPublicKey and OnAutoReconnecting, return the value from
 * their Raise method to the interface's caller, so the parent's answer becomes the callback's
 * answer. Apart from the parent reference, the class holds no state.
 */
#pragma warning disable 1591

namespace AxMSTSCLib {
    /// <summary>
    /// ClassInterfaceType.None stops interop from generating a class interface, so COM sees this
    /// type only through the interfaces it implements, here IMsTscAxEvents.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxMsRdpClient3aEventMulticaster : MSTSCLib.IMsTscAxEvents {
        
        /// <summary>
        /// This is the only state the class holds. It is set once in the constructor and serves as
        /// both the target and the sender of every raised event. It must be non-null before any
        /// callback arrives, because each method dereferences it without a check.
        /// </summary>
        private AxMsRdpClient3a parent;
        
        public AxMsRdpClient3aEventMulticaster(AxMsRdpClient3a parent) {
            this.parent = parent;
        }
        /// <summary>
        /// Callbacks without arguments, like this one, allocate a new System.EventArgs on every
        /// call instead of sharing one instance.
        /// </summary>
        public virtual void OnConnecting() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnConnecting(this.parent, e);
        }
        
        public virtual void OnConnected() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnConnected(this.parent, e);
        }
        
        public virtual void OnLoginComplete() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnLoginComplete(this.parent, e);
        }
        
        /// <summary>
        /// discReason goes into the event object unchanged, and nothing here interprets it.
        /// </summary>
        public virtual void OnDisconnected(int discReason) {
            IMsTscAxEvents_OnDisconnectedEvent e = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
            this.parent.RaiseOnDisconnected(this.parent, e);
        }
        
        public virtual void OnEnterFullScreenMode() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnEnterFullScreenMode(this.parent, e);
        }
        
        public virtual void OnLeaveFullScreenMode() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnLeaveFullScreenMode(this.parent, e);
        }
        
        /// <summary>
        /// Both strings go into the event object as received, including null or empty values.
        /// </summary>
        public virtual void OnChannelReceivedData(string chanName, string data) {
            IMsTscAxEvents_OnChannelReceivedDataEvent e = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
            this.parent.RaiseOnChannelReceivedData(this.parent, e);
        }
        
        public virtual void OnRequestGoFullScreen() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnRequestGoFullScreen(this.parent, e);
        }
        
        public virtual void OnRequestLeaveFullScreen() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnRequestLeaveFullScreen(this.parent, e);
        }
        
        public virtual void OnFatalError(int errorCode) {
            IMsTscAxEvents_OnFatalErrorEvent e = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
            this.parent.RaiseOnFatalError(this.parent, e);
        }
        
        public virtual void OnWarning(int warningCode) {
            IMsTscAxEvents_OnWarningEvent e = new IMsTscAxEvents_OnWarningEvent(warningCode);
            this.parent.RaiseOnWarning(this.parent, e);
        }
        
        public virtual void OnRemoteDesktopSizeChange(int width, int height) {
            IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e = new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
            this.parent.RaiseOnRemoteDesktopSizeChange(this.parent, e);
        }
        
        public virtual void OnIdleTimeoutNotification() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnIdleTimeoutNotification(this.parent, e);
        }
        
        public virtual void OnRequestContainerMinimize() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnRequestContainerMinimize(this.parent, e);
        }
        
        /// <summary>
        /// Unlike most callbacks here, this one returns a value: the bool from RaiseOnConfirmClose
        /// goes back to the caller of the interface method.
        /// </summary>
        public virtual bool OnConfirmClose() {
            IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
            bool result = this.parent.RaiseOnConfirmClose(this.parent, e);
            return result;
        }
        
        /// <summary>
        /// The bool from RaiseOnReceivedTSPublicKey becomes this callback's answer, and the key
        /// string is not examined here.
        /// </summary>
        public virtual bool OnReceivedTSPublicKey(string publicKey) {
            IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
            bool result = this.parent.RaiseOnReceivedTSPublicKey(this.parent, e);
            return result;
        }
        
        /// <summary>
        /// disconnectReason and attemptCount travel in the event object, and the
        /// AutoReconnectContinueState returned by RaiseOnAutoReconnecting is passed back unchanged.
        /// </summary>
        public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount) {
            IMsTscAxEvents_OnAutoReconnectingEvent e = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
            MSTSCLib.AutoReconnectContinueState result = this.parent.RaiseOnAutoReconnecting(this.parent, e);
            return result;
        }
        
        public virtual void OnAuthenticationWarningDisplayed() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnAuthenticationWarningDisplayed(this.parent, e);
        }
        
        public virtual void OnAuthenticationWarningDismissed() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnAuthenticationWarningDismissed(this.parent, e);
        }
        
        /// <summary>
        /// All three arguments, including the RemoteProgramResult value, are forwarded in the order
        /// received.
        /// </summary>
        public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable) {
            IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
            this.parent.RaiseOnRemoteProgramResult(this.parent, e);
        }
        
        /// <summary>
        /// uDisplayInformation stays unsigned when it is wrapped, and no conversion happens here.
        /// </summary>
        public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation) {
            IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
            this.parent.RaiseOnRemoteProgramDisplayed(this.parent, e);
        }
        
        public virtual void OnLogonError(int lError) {
            IMsTscAxEvents_OnLogonErrorEvent e = new IMsTscAxEvents_OnLogonErrorEvent(lError);
            this.parent.RaiseOnLogonError(this.parent, e);
        }
        
        public virtual void OnFocusReleased(int iDirection) {
            IMsTscAxEvents_OnFocusReleasedEvent e = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
            this.parent.RaiseOnFocusReleased(this.parent, e);
        }
        
        public virtual void OnUserNameAcquired(string bstrUserName) {
            IMsTscAxEvents_OnUserNameAcquiredEvent e = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
            this.parent.RaiseOnUserNameAcquired(this.parent, e);
        }
        
        public virtual void OnMouseInputModeChanged(bool fMouseModeRelative) {
            IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
            this.parent.RaiseOnMouseInputModeChanged(this.parent, e);
        }
        
        /// <summary>
        /// Like the other relays, this one returns nothing and leaves any reaction to the parent's
        /// handlers.
        /// </summary>
        public virtual void OnServiceMessageRecieved(string serviceMessage) {
            IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
            this.parent.RaiseOnServiceMessageRecieved(this.parent, e);
        }
    }
}
#pragma warning restore 1591
