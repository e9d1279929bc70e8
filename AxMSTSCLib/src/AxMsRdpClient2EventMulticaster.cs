/*
 * Receives event callbacks through the COM event interface IMsTscAxEvents and passes each one on
 * to the AxMsRdpClient2 wrapper held in parent. Each callback packs its arguments into a matching
 * event-args object, or a plain EventArgs when it has none, and calls the parent's Raise method of
 * the same name, with parent as the sender. The only shared state is the parent reference set at
 * construction. Three callbacks (OnConfirmClose, OnReceivedTSPublicKey and OnAutoReconnecting)
 * return the Raise method's result to their caller; the rest return nothing.
 */
using System;

namespace AxMSTSCLib
{
    /// <summary>
    /// ClassInterfaceType.None stops .NET from generating a class interface, so COM callers reach
    /// this object only through the interfaces it implements, here IMsTscAxEvents.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxMsRdpClient2EventMulticaster : MSTSCLib.IMsTscAxEvents
    {
        /// <summary>
        /// Set once by the constructor and never checked for null, so a null parent makes the first
        /// callback throw a NullReferenceException.
        /// </summary>
        private AxMsRdpClient2 parent;
        public AxMsRdpClient2EventMulticaster(AxMsRdpClient2 parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// Every callback is virtual, so a derived class can override one to handle or suppress it
        /// before it reaches the parent.
        /// </summary>
        public virtual void OnConnecting()
        {
            EventArgs e = new EventArgs();
            // Passing parent rather than this as the sender means handlers see the wrapper
            // control, not the multicaster, as the event source.
            parent.RaiseOnConnecting(parent, e);
        }

        public virtual void OnConnected()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnConnected(parent, e);
        }
    
        public virtual void OnLoginComplete()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnLoginComplete(parent, e);
        }
    
        /// <summary>
        /// The disconnect reason is copied into the event object as received; nothing here checks
        /// or translates it.
        /// </summary>
        public virtual void OnDisconnected(int discReason)
        {
            IMsTscAxEvents_OnDisconnectedEvent e = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
            parent.RaiseOnDisconnected(parent, e);
        }

        public virtual void OnEnterFullScreenMode()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnEnterFullScreenMode(parent, e);
        }

        public virtual void OnLeaveFullScreenMode()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnLeaveFullScreenMode(parent, e);
        }
    
        /// <summary>
        /// Both channel strings go into the event object unchanged, including null or empty values.
        /// </summary>
        public virtual void OnChannelReceivedData(string chanName, string data)
        {
            IMsTscAxEvents_OnChannelReceivedDataEvent e = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
            parent.RaiseOnChannelReceivedData(parent, e);
        }
    
        public virtual void OnRequestGoFullScreen()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnRequestGoFullScreen(parent, e);
        }

        public virtual void OnRequestLeaveFullScreen()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnRequestLeaveFullScreen(parent, e);
        }
    
        public virtual void OnFatalError(int errorCode)
        {
            IMsTscAxEvents_OnFatalErrorEvent e = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
            parent.RaiseOnFatalError(parent, e);
        }
    
        public virtual void OnWarning(int warningCode)
        {
            IMsTscAxEvents_OnWarningEvent e = new IMsTscAxEvents_OnWarningEvent(warningCode);
            parent.RaiseOnWarning(parent, e);
        }

        public virtual void OnRemoteDesktopSizeChange(int width, int height)
        {
            IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e = new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
            parent.RaiseOnRemoteDesktopSizeChange(parent, e);
        }
    
        public virtual void OnIdleTimeoutNotification()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnIdleTimeoutNotification(parent, e);
        }
    
        public virtual void OnRequestContainerMinimize()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnRequestContainerMinimize(parent, e);
        }

        /// <summary>
        /// The boolean comes from parent.RaiseOnConfirmClose and is returned unchanged, so any
        /// decision is made by the parent's handling of the event.
        /// </summary>
        public virtual bool OnConfirmClose()
        {
            IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
            bool _retVal = parent.RaiseOnConfirmClose(parent, e);
            return _retVal;
        }
    
        /// <summary>
        /// The key string is passed to the parent unchanged, and the parent's boolean result is
        /// returned to the caller.
        /// </summary>
        public virtual bool OnReceivedTSPublicKey(string publicKey)
        {
            IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
            bool _retVal = parent.RaiseOnReceivedTSPublicKey(parent, e);
            return _retVal;
        }
    
        /// <summary>
        /// Both counts are packed into one event object, and the AutoReconnectContinueState from
        /// the parent is returned to the caller as is.
        /// </summary>
        public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
        {
            IMsTscAxEvents_OnAutoReconnectingEvent e = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
            MSTSCLib.AutoReconnectContinueState _retVal = parent.RaiseOnAutoReconnecting(parent, e);
            return _retVal;
        }

        public virtual void OnAuthenticationWarningDisplayed()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnAuthenticationWarningDisplayed(parent, e);
        }
    
        public virtual void OnAuthenticationWarningDismissed()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnAuthenticationWarningDismissed(parent, e);
        }
    
        /// <summary>
        /// The three arguments go into the event object in the same order as the parameters.
        /// </summary>
        public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable)
        {
            IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
            parent.RaiseOnRemoteProgramResult(parent, e);
        }
    
        /// <summary>
        /// The uint display value is passed through without being read or decoded here.
        /// </summary>
        public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
        {
            IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
            parent.RaiseOnRemoteProgramDisplayed(parent, e);
        }
    
        public virtual void OnLogonError(int lError)
        {
            IMsTscAxEvents_OnLogonErrorEvent e = new IMsTscAxEvents_OnLogonErrorEvent(lError);
            parent.RaiseOnLogonError(parent, e);
        }
    
        /// <summary>
        /// The direction value is passed on unchanged; its meaning is left to the parent's
        /// handlers.
        /// </summary>
        public virtual void OnFocusReleased(int iDirection)
        {
            IMsTscAxEvents_OnFocusReleasedEvent e = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
            parent.RaiseOnFocusReleased(parent, e);
        }
    
        public virtual void OnUserNameAcquired(string bstrUserName)
        {
            IMsTscAxEvents_OnUserNameAcquiredEvent e = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
            parent.RaiseOnUserNameAcquired(parent, e);
        }
    
        public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
        {
            IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
            parent.RaiseOnMouseInputModeChanged(parent, e);
        }

        /// <summary>
        /// The spelling "Recieved" must match the interface member exactly, because a rename would
        /// stop this method from implementing IMsTscAxEvents.
        /// </summary>
        public virtual void OnServiceMessageRecieved(string serviceMessage)
        {
            IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
            parent.RaiseOnServiceMessageRecieved(parent, e);
        }
    }
}
