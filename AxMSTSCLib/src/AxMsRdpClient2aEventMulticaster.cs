/*
 * Receives callbacks from the Remote Desktop ActiveX control through the IMsTscAxEvents sink
 * interface and forwards each one to the AxMsRdpClient2a wrapper, which raises the matching .NET
 * event. Each callback packs its arguments into an event-args object, or a plain System.EventArgs
 * when there are none, and calls the parent's Raise method with the parent as sender. For the
 * three callbacks that return a value, the result of the parent's Raise method goes straight back
 * to the control. The parent reference set in the constructor is the only state, and every
 * callback is virtual so that a subclass can intercept it.
 */
using System;
using MSTSCLib;
using System.Drawing.Design;
using System.Windows.Forms.Design;
using System.Runtime.InteropServices;

namespace AxMSTSCLib {
    /// <summary>
    /// Implements AxHost Multi-Cast delegator for custom + standard EventArgs
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxMsRdpClient2aEventMulticaster : MSTSCLib.IMsTscAxEvents {
        /// <summary>
        /// Every callback dereferences this field, so if it is null each incoming event ends in a
        /// NullReferenceException instead of reaching any handler.
        /// </summary>
        private AxMSTSCLib.AxMsRdpClient2a parent;

        /// <summary>
        /// The constructor only stores the reference and does not register this object with the
        /// control.
        /// </summary>
        public AxMsRdpClient2aEventMulticaster(AxMSTSCLib.AxMsRdpClient2a parent) {
            this.parent = parent;
        }

        public virtual void OnConnecting() {
            // A new EventArgs is built for each call even though it carries no data, which keeps
            // callbacks without a payload on the same pattern as those with arguments.
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnConnecting(parent, e);
        }

        public virtual void OnConnected() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnConnected(parent, e);
        }

        public virtual void OnLoginComplete() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnLoginComplete(parent, e);
        }

        public virtual void OnDisconnected(int discReason) {
            // The disconnect reason is passed through unchanged, and any interpretation is left to
            // the handlers of the parent's event.
            AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent e = new AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent(discReason);
            parent.RaiseOnDisconnected(parent, e);
        }

        public virtual void OnEnterFullScreenMode() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnEnterFullScreenMode(parent, e);
        }

        public virtual void OnLeaveFullScreenMode() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnLeaveFullScreenMode(parent, e);
        }

        public virtual void OnChannelReceivedData(string chanName, string data) {
            // Both the channel name and the data string are handed over exactly as the control
            // delivered them.
            AxMSTSCLib.IMsTscAxEvents_OnChannelReceivedDataEvent e = new AxMSTSCLib.IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
            parent.RaiseOnChannelReceivedData(parent, e);
        }

        public virtual void OnRequestGoFullScreen() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnRequestGoFullScreen(parent, e);
        }

        public virtual void OnRequestLeaveFullScreen() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnRequestLeaveFullScreen(parent, e);
        }

        public virtual void OnFatalError(int errorCode) {
            AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent e = new AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent(errorCode);
            parent.RaiseOnFatalError(parent, e);
        }

        public virtual void OnWarning(int warningCode) {
            AxMSTSCLib.IMsTscAxEvents_OnWarningEvent e = new AxMSTSCLib.IMsTscAxEvents_OnWarningEvent(warningCode);
            parent.RaiseOnWarning(parent, e);
        }

        public virtual void OnRemoteDesktopSizeChange(int width, int height) {
            // For example, a call with width 1024 and height 768 produces event args that carry
            // those two numbers to the parent unchanged.
            AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e = new AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
            parent.RaiseOnRemoteDesktopSizeChange(parent, e);
        }

        public virtual void OnIdleTimeoutNotification() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnIdleTimeoutNotification(parent, e);
        }

        public virtual void OnRequestContainerMinimize() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnRequestContainerMinimize(parent, e);
        }

        public virtual bool OnConfirmClose() {
            AxMSTSCLib.IMsTscAxEvents_OnConfirmCloseEvent e = new AxMSTSCLib.IMsTscAxEvents_OnConfirmCloseEvent();
            // The boolean comes from the parent's Raise method and is returned unchanged to the
            // control, so the control's handling of the close depends on what the handlers leave
            // in the event args.
            bool retVal = parent.RaiseOnConfirmClose(parent, e);
            return retVal;
        }

        public virtual bool OnReceivedTSPublicKey(string publicKey) {
            AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
            // The received key string is passed through as-is, and the boolean decision returned
            // by the parent goes back to the control.
            bool retVal = parent.RaiseOnReceivedTSPublicKey(parent, e);
            return retVal;
        }

        public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount) {
            AxMSTSCLib.IMsTscAxEvents_OnAutoReconnectingEvent e = new AxMSTSCLib.IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
            // The continue state chosen through the parent's event is returned to the control for
            // this attempt. The attempt count and disconnect reason are passed through without
            // change.
            MSTSCLib.AutoReconnectContinueState retVal = parent.RaiseOnAutoReconnecting(parent, e);
            return retVal;
        }

        public virtual void OnAuthenticationWarningDisplayed() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnAuthenticationWarningDisplayed(parent, e);
        }

        public virtual void OnAuthenticationWarningDismissed() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnAuthenticationWarningDismissed(parent, e);
        }

        public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable) {
            // The program name, the result value and the executable flag are copied together into
            // one event-args object.
            AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent e = new AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
            parent.RaiseOnRemoteProgramResult(parent, e);
        }

        public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation) {
            // The unsigned display information is passed along unchanged, with no bits read or
            // masked here.
            AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
            parent.RaiseOnRemoteProgramDisplayed(parent, e);
        }

        public virtual void OnLogonError(int lError) {
            AxMSTSCLib.IMsTscAxEvents_OnLogonErrorEvent e = new AxMSTSCLib.IMsTscAxEvents_OnLogonErrorEvent(lError);
            parent.RaiseOnLogonError(parent, e);
        }

        public virtual void OnFocusReleased(int iDirection) {
            AxMSTSCLib.IMsTscAxEvents_OnFocusReleasedEvent e = new AxMSTSCLib.IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
            parent.RaiseOnFocusReleased(parent, e);
        }

        public virtual void OnUserNameAcquired(string bstrUserName) {
            AxMSTSCLib.IMsTscAxEvents_OnUserNameAcquiredEvent e = new AxMSTSCLib.IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
            parent.RaiseOnUserNameAcquired(parent, e);
        }

        public virtual void OnMouseInputModeChanged(bool fMouseModeRelative) {
            AxMSTSCLib.IMsTscAxEvents_OnMouseInputModeChangedEvent e = new AxMSTSCLib.IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
            parent.RaiseOnMouseInputModeChanged(parent, e);
        }

        /// <summary>
        /// The method name must match the IMsTscAxEvents member it implements exactly, so renaming
        /// it would break the interface implementation.
        /// </summary>
        public virtual void OnServiceMessageRecieved(string serviceMessage) {
            AxMSTSCLib.IMsTscAxEvents_OnServiceMessageRecievedEvent e = new AxMSTSCLib.IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
            parent.RaiseOnServiceMessageRecieved(parent, e);
        }
    }
}
