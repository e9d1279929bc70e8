using System;

namespace AxMSTSCLib
{
    /// <summary>
    /// Sink for the control's COM event interface. ClassInterfaceType.None keeps COM from
    /// generating a class interface, so COM clients see only the IMsTscAxEvents methods implemented
    /// here. Each handler wraps the COM arguments in an event-args object and forwards it to the
    /// parent, passing the parent as sender so handlers see the control rather than this sink.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxMsRdpClient2EventMulticaster : MSTSCLib.IMsTscAxEvents
    {
        /// <summary>
        /// Set once in the constructor and never changed, so every event goes to the same control.
        /// The constructor does not check it, so a null parent only fails when the first event
        /// arrives.
        /// </summary>
        private AxMsRdpClient2 parent;
        public AxMsRdpClient2EventMulticaster(AxMsRdpClient2 parent)
        {
            this.parent = parent;
        }

        public virtual void OnConnecting()
        {
            EventArgs __testAutoGenPrefixOnConnecting = new EventArgs();
            parent.RaiseOnConnecting(parent, __testAutoGenPrefixOnConnecting);
        }

        public virtual void OnConnected()
        {
            System.EventArgs __testAutoGenPrefixOnConnected = new System.EventArgs();
            parent.RaiseOnConnected(parent, __testAutoGenPrefixOnConnected);
        }
    
        public virtual void OnLoginComplete()
        {
            System.EventArgs __testAutoGenPrefixOnLoginComplete = new System.EventArgs();
            parent.RaiseOnLoginComplete(parent, __testAutoGenPrefixOnLoginComplete);
        }
    
        public virtual void OnDisconnected(int discReason)
        {
            // discReason is passed through unchanged; this class does not interpret it.
            IMsTscAxEvents_OnDisconnectedEvent __testAutoGenPrefixOnDisconnected = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
            parent.RaiseOnDisconnected(parent, __testAutoGenPrefixOnDisconnected);
        }

        public virtual void OnEnterFullScreenMode()
        {
            System.EventArgs __testAutoGenPrefixOnEnterFullScreenMode = new System.EventArgs();
            parent.RaiseOnEnterFullScreenMode(parent, __testAutoGenPrefixOnEnterFullScreenMode);
        }

        public virtual void OnLeaveFullScreenMode()
        {
            System.EventArgs __testAutoGenPrefixOnLeaveFullScreenMode = new System.EventArgs();
            parent.RaiseOnLeaveFullScreenMode(parent, __testAutoGenPrefixOnLeaveFullScreenMode);
        }
    
        public virtual void OnChannelReceivedData(string chanName, string data)
        {
            // Channel name and data are forwarded as received, with no check for null or empty.
            IMsTscAxEvents_OnChannelReceivedDataEvent __testAutoGenPrefixOnChannelReceivedData = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
            parent.RaiseOnChannelReceivedData(parent, __testAutoGenPrefixOnChannelReceivedData);
        }
    
        public virtual void OnRequestGoFullScreen()
        {
            System.EventArgs __testAutoGenPrefixOnRequestGoFullScreen = new System.EventArgs();
            parent.RaiseOnRequestGoFullScreen(parent, __testAutoGenPrefixOnRequestGoFullScreen);
        }

        public virtual void OnRequestLeaveFullScreen()
        {
            System.EventArgs __testAutoGenPrefixOnRequestLeaveFullScreen = new System.EventArgs();
            parent.RaiseOnRequestLeaveFullScreen(parent, __testAutoGenPrefixOnRequestLeaveFullScreen);
        }
    
        public virtual void OnFatalError(int errorCode)
        {
            // errorCode is passed through unchanged; any mapping of codes is up to the handlers.
            IMsTscAxEvents_OnFatalErrorEvent __testAutoGenPrefixOnFatalError = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
            parent.RaiseOnFatalError(parent, __testAutoGenPrefixOnFatalError);
        }
    
        public virtual void OnWarning(int warningCode)
        {
            IMsTscAxEvents_OnWarningEvent __testAutoGenPrefixOnWarning = new IMsTscAxEvents_OnWarningEvent(warningCode);
            parent.RaiseOnWarning(parent, __testAutoGenPrefixOnWarning);
        }

        public virtual void OnRemoteDesktopSizeChange(int width, int height)
        {
            // Width and height are forwarded as the control reports them, without any range check.
            IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent __testAutoGenPrefixOnRemoteDesktopSizeChange = new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
            parent.RaiseOnRemoteDesktopSizeChange(parent, __testAutoGenPrefixOnRemoteDesktopSizeChange);
        }
    
        public virtual void OnIdleTimeoutNotification()
        {
            System.EventArgs __testAutoGenPrefixOnIdleTimeoutNotification = new System.EventArgs();
            parent.RaiseOnIdleTimeoutNotification(parent, __testAutoGenPrefixOnIdleTimeoutNotification);
        }
    
        public virtual void OnRequestContainerMinimize()
        {
            System.EventArgs __testAutoGenPrefixOnRequestContainerMinimize = new System.EventArgs();
            parent.RaiseOnRequestContainerMinimize(parent, __testAutoGenPrefixOnRequestContainerMinimize);
        }

        public virtual bool OnConfirmClose()
        {
            IMsTscAxEvents_OnConfirmCloseEvent __testAutoGenPrefixOnConfirmClose = new IMsTscAxEvents_OnConfirmCloseEvent();
            // The return value goes back to the control as the answer to the close request, so
            // whatever the parent's handlers decide here controls whether the session closes.
            bool _retVal = parent.RaiseOnConfirmClose(parent, __testAutoGenPrefixOnConfirmClose);
            return _retVal;
        }
    
        public virtual bool OnReceivedTSPublicKey(string publicKey)
        {
            IMsTscAxEvents_OnReceivedTSPublicKeyEvent __testAutoGenPrefixOnReceivedTSPublicKey = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
            // Returning the parent's result lets the host accept or reject the server's public
            // key. That decision must happen synchronously, before this callback returns.
            bool _retVal = parent.RaiseOnReceivedTSPublicKey(parent, __testAutoGenPrefixOnReceivedTSPublicKey);
            return _retVal;
        }
    
        public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
        {
            IMsTscAxEvents_OnAutoReconnectingEvent __testAutoGenPrefixOnAutoReconnecting = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
            // The returned state tells the control whether to keep retrying the reconnect. It is
            // asked once per attempt, and attemptCount identifies which try this is.
            MSTSCLib.AutoReconnectContinueState _retVal = parent.RaiseOnAutoReconnecting(parent, __testAutoGenPrefixOnAutoReconnecting);
            return _retVal;
        }

        public virtual void OnAuthenticationWarningDisplayed()
        {
            System.EventArgs __testAutoGenPrefixOnAuthenticationWarningDisplayed = new System.EventArgs();
            parent.RaiseOnAuthenticationWarningDisplayed(parent, __testAutoGenPrefixOnAuthenticationWarningDisplayed);
        }
    
        public virtual void OnAuthenticationWarningDismissed()
        {
            System.EventArgs __testAutoGenPrefixOnAuthenticationWarningDismissed = new System.EventArgs();
            parent.RaiseOnAuthenticationWarningDismissed(parent, __testAutoGenPrefixOnAuthenticationWarningDismissed);
        }
    
        public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable)
        {
            // The program name, result and executable flag are forwarded together, so handlers get
            // the whole outcome in one event.
            IMsTscAxEvents_OnRemoteProgramResultEvent __testAutoGenPrefixOnRemoteProgramResult = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
            parent.RaiseOnRemoteProgramResult(parent, __testAutoGenPrefixOnRemoteProgramResult);
        }
    
        public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
        {
            // uDisplayInformation is an unsigned value and is passed on without conversion.
            IMsTscAxEvents_OnRemoteProgramDisplayedEvent __testAutoGenPrefixOnRemoteProgramDisplayed = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
            parent.RaiseOnRemoteProgramDisplayed(parent, __testAutoGenPrefixOnRemoteProgramDisplayed);
        }
    
        public virtual void OnLogonError(int lError)
        {
            IMsTscAxEvents_OnLogonErrorEvent __testAutoGenPrefixOnLogonError = new IMsTscAxEvents_OnLogonErrorEvent(lError);
            parent.RaiseOnLogonError(parent, __testAutoGenPrefixOnLogonError);
        }
    
        public virtual void OnFocusReleased(int iDirection)
        {
            // iDirection is forwarded as is; handlers use it to decide where focus moves next.
            IMsTscAxEvents_OnFocusReleasedEvent __testAutoGenPrefixOnFocusReleased = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
            parent.RaiseOnFocusReleased(parent, __testAutoGenPrefixOnFocusReleased);
        }
    
        public virtual void OnUserNameAcquired(string bstrUserName)
        {
            IMsTscAxEvents_OnUserNameAcquiredEvent __testAutoGenPrefixOnUserNameAcquired = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
            parent.RaiseOnUserNameAcquired(parent, __testAutoGenPrefixOnUserNameAcquired);
        }
    
        public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
        {
            // The flag is true when the mouse input mode is relative.
            IMsTscAxEvents_OnMouseInputModeChangedEvent __testAutoGenPrefixOnMouseInputModeChanged = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
            parent.RaiseOnMouseInputModeChanged(parent, __testAutoGenPrefixOnMouseInputModeChanged);
        }

        /// <summary>
        /// The member name is spelled this way to match the COM interface method; renaming it would
        /// stop it implementing IMsTscAxEvents.
        /// </summary>
        public virtual void OnServiceMessageRecieved(string serviceMessage)
        {
            IMsTscAxEvents_OnServiceMessageRecievedEvent __testAutoGenPrefixOnServiceMessageRecieved = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
            parent.RaiseOnServiceMessageRecieved(parent, __testAutoGenPrefixOnServiceMessageRecieved);
        }
    }
}
