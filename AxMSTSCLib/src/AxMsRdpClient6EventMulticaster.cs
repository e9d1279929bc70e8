/*
 * Adapts the remote desktop control's COM event callbacks to .NET events on an AxMsRdpClient6
 * wrapper. Each IMsTscAxEvents method packs its arguments into an event-args object, or a new
 * EventArgs when it has none. It then calls the matching Raise method on the stored parent, with
 * the parent as both target and sender. Handlers therefore see the wrapper control as the source,
 * not this multicaster. The only state is the parent reference, set once by the constructor.
 * OnConfirmClose, OnReceivedTSPublicKey and OnAutoReconnecting hand whatever their Raise method
 * returns straight back to the COM caller.
 */
namespace AxMSTSCLib
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Security.Permissions;
    using System.Windows.Forms;
    using System.Windows.Forms.Design;
    using System.Windows.Forms.Layout;

    /// <summary>
    /// ClassInterfaceType.None stops COM from generating a class interface, so COM clients reach
    /// this object only through the IMsTscAxEvents interface it implements.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxMsRdpClient6EventMulticaster : MSTSCLib.IMsTscAxEvents {
        
        /// <summary>
        /// Every callback dereferences this field without a null check, so a null parent would
        /// throw NullReferenceException on the first event rather than at construction.
        /// </summary>
        private AxMsRdpClient6 parent;
        
        /// <summary>
        /// The parent is stored as given and never replaced, so one multicaster serves exactly one
        /// wrapper control.
        /// </summary>
        public AxMsRdpClient6EventMulticaster(AxMsRdpClient6 parent) {
            this.parent = parent;
        }
        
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
        /// The disconnect reason code is copied into the event object unchanged, with no mapping or
        /// validation here.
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
        /// The channel name and its payload string travel together in one event object, so a
        /// handler can tell which channel the data came from.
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
        
        /// <summary>
        /// The new width and height reach handlers as the two integers the control supplied, with
        /// no scaling applied in between.
        /// </summary>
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
        /// The event object is built with no arguments, and the answer comes only from the parent's
        /// Raise method; that bool is what the COM caller receives.
        /// </summary>
        public virtual bool OnConfirmClose() {
            IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
            bool result = this.parent.RaiseOnConfirmClose(this.parent, e);
            return result;
        }
        
        /// <summary>
        /// The server's public key string is wrapped and passed on, and the bool decided by the
        /// parent's Raise method is returned unchanged to the control.
        /// </summary>
        public virtual bool OnReceivedTSPublicKey(string publicKey) {
            IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
            bool result = this.parent.RaiseOnReceivedTSPublicKey(this.parent, e);
            return result;
        }
        
        /// <summary>
        /// Both integers are copied into the event object, for example a disconnect reason and an
        /// attempt count of 3. The AutoReconnectContinueState chosen by the parent's Raise method
        /// is returned to the control as is.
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
        /// All three values, the program string, the RemoteProgramResult code and the executable
        /// flag, are bundled into one event object in that order.
        /// </summary>
        public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable) {
            IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
            this.parent.RaiseOnRemoteProgramResult(this.parent, e);
        }
        
        /// <summary>
        /// The display flag and the unsigned display information are forwarded together without
        /// interpretation.
        /// </summary>
        public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation) {
            IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
            this.parent.RaiseOnRemoteProgramDisplayed(this.parent, e);
        }
        
        public virtual void OnLogonError(int lError) {
            IMsTscAxEvents_OnLogonErrorEvent e = new IMsTscAxEvents_OnLogonErrorEvent(lError);
            this.parent.RaiseOnLogonError(this.parent, e);
        }
        
        /// <summary>
        /// The direction integer is passed through unchanged for handlers to interpret.
        /// </summary>
        public virtual void OnFocusReleased(int iDirection) {
            IMsTscAxEvents_OnFocusReleasedEvent e = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
            this.parent.RaiseOnFocusReleased(this.parent, e);
        }
        
        public virtual void OnUserNameAcquired(string bstrUserName) {
            IMsTscAxEvents_OnUserNameAcquiredEvent e = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
            this.parent.RaiseOnUserNameAcquired(this.parent, e);
        }
        
        /// <summary>
        /// The relative-mode flag is wrapped as given, so handlers receive the control's new mouse
        /// mode directly.
        /// </summary>
        public virtual void OnMouseInputModeChanged(bool fMouseModeRelative) {
            IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
            this.parent.RaiseOnMouseInputModeChanged(this.parent, e);
        }
        
        /// <summary>
        /// The service message string is forwarded as received, with no trimming or null handling
        /// in this method.
        /// </summary>
        public virtual void OnServiceMessageRecieved(string serviceMessage) {
            IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
            this.parent.RaiseOnServiceMessageRecieved(this.parent, e);
        }
    }
}
