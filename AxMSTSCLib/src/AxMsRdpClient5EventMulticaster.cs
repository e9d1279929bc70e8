/*
 * Relays each callback of the IMsTscAxEvents interface to the AxMsRdpClient5 instance given at
 * construction. Every method packs its arguments into a new event-argument object, or a plain
 * EventArgs when there are none, and calls the matching RaiseOn method on the parent. The parent
 * itself is passed as the sender, so handlers see the control and not this relay. Methods with a
 * return value give back whatever the parent's RaiseOn call returns, so code on the parent side
 * answers the caller.
 */
namespace AxMSTSCLib
{
	using System;
	using System.Runtime.InteropServices;
	using MSTSCLib;
	
	/// <summary>
	/// Multicaster class for events raised on the client
	/// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxMsRdpClient5EventMulticaster : IMsTscAxEvents
	{
		
		/// <summary>
		/// Set once in the constructor and never reassigned; every callback dereferences it without
		/// a check.
		/// </summary>
		AxMsRdpClient5 parent;

		/// <summary>
		/// The same parent is both the target of the RaiseOn calls and the sender they receive. A
		/// null argument is stored as is, and the first callback then throws
		/// NullReferenceException.
		/// </summary>
		public AxMsRdpClient5EventMulticaster(AxMsRdpClient5 parent)
		{
			this.parent = parent;
		}

		public virtual void OnConnecting()
		{
			// A new EventArgs is built per call even though it carries no data, which keeps the
			// same shape as the methods that pass arguments.
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnConnecting(this.parent, e);
		}

		public virtual void OnConnected()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnConnected(this.parent, e);
		}

		public virtual void OnLoginComplete()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnLoginComplete(this.parent, e);
		}

		public virtual void OnDisconnected(int discReason)
		{
			// The disconnect reason is forwarded unchanged; no mapping or range check is done
			// here.
			IMsTscAxEvents_OnDisconnectedEvent e = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
			parent.RaiseOnDisconnected(this.parent, e);
		}

		public virtual void OnEnterFullScreenMode()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnEnterFullScreenMode(this.parent, e);
		}

		public virtual void OnLeaveFullScreenMode()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnLeaveFullScreenMode(this.parent, e);
		}

		public virtual void OnChannelReceivedData(string chanName, string data)
		{
			// Channel name and data are passed through as strings, exactly as received.
			IMsTscAxEvents_OnChannelReceivedDataEvent e = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
			parent.RaiseOnChannelReceivedData(this.parent, e);
		}

		public virtual void OnRequestGoFullScreen()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnRequestGoFullScreen(this.parent, e);
		}

		public virtual void OnRequestLeaveFullScreen()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnRequestLeaveFullScreen(this.parent, e);
		}

		public virtual void OnFatalError(int errorCode)
		{
			IMsTscAxEvents_OnFatalErrorEvent e = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
			parent.RaiseOnFatalError(this.parent, e);
		}

		public virtual void OnWarning(int warningCode)
		{
			IMsTscAxEvents_OnWarningEvent e = new IMsTscAxEvents_OnWarningEvent(warningCode);
			parent.RaiseOnWarning(this.parent, e);
		}

		public virtual void OnRemoteDesktopSizeChange(int width, int height)
		{
			// Width and height are copied into the argument object in that order; swapping them
			// would misreport the new size.
			IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e =
				new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
			parent.RaiseOnRemoteDesktopSizeChange(this.parent, e);
		}

		public virtual void OnIdleTimeoutNotification()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnIdleTimeoutNotification(this.parent, e);
		}

		public virtual void OnRequestContainerMinimize()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnRequestContainerMinimize(this.parent, e);
		}

		public virtual bool OnConfirmClose()
		{
			// The argument object starts with no inputs, and the parent's RaiseOn method alone
			// decides the boolean that goes back to the caller.
			IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
			bool confirmed = parent.RaiseOnConfirmClose(this.parent, e);
			return confirmed;
		}

		public virtual bool OnReceivedTSPublicKey(string publicKey)
		{
			// The key string is passed along, and the parent's boolean result goes back to the
			// caller without change.
			IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = 
				new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
			bool confirmed  = parent.RaiseOnReceivedTSPublicKey(this.parent, e);
			return confirmed;
		}

		public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
		{
			// Both counts are wrapped together. The AutoReconnectContinueState value chosen on the
			// parent side is what the caller receives.
			IMsTscAxEvents_OnAutoReconnectingEvent e = 
				new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
			MSTSCLib.AutoReconnectContinueState continueState =
				parent.RaiseOnAutoReconnecting(this.parent, e);
			return continueState;
		}

        public virtual void OnAuthenticationWarningDisplayed()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnAuthenticationWarningDisplayed(this.parent, e);
        }

        public virtual void OnAuthenticationWarningDismissed()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnAuthenticationWarningDismissed(this.parent, e);
        }

        public virtual void OnRemoteProgramResult(String bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable)
        {
            // All three callback values, including the RemoteProgramResult enum, are forwarded
            // together in one argument object.
            IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
            parent.RaiseOnRemoteProgramResult(this.parent, e);
        }

        public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
        {
            // The unsigned display information value keeps its uint type through the argument
            // object.
            IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
            parent.RaiseOnRemoteProgramDisplayed(this.parent, e);
        }

        public virtual void OnLogonError(int lError)
        {
            IMsTscAxEvents_OnLogonErrorEvent e = new IMsTscAxEvents_OnLogonErrorEvent(lError);
            parent.RaiseOnLogonError(this.parent, e);
        }

        public virtual void OnFocusReleased(int iDirection)
        {
            IMsTscAxEvents_OnFocusReleasedEvent e = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
            parent.RaiseOnFocusReleased(this.parent, e);
        }

        public virtual void OnUserNameAcquired(String bstrUserName)
        {
            IMsTscAxEvents_OnUserNameAcquiredEvent e = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
            parent.RaiseOnUserNameAcquired(this.parent, e);
        }

        /// <summary>
        /// The boolean mouse-mode flag is forwarded as received.
        /// </summary>
        public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
        {
            IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
            parent.RaiseOnMouseInputModeChanged(this.parent, e);
        }

        public virtual void OnServiceMessageRecieved(String serviceMessage)
        {
            // Like the other single-value callbacks, the message string goes into a fresh argument
            // object before the parent is called.
            IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
            parent.RaiseOnServiceMessageRecieved(this.parent, e);
        }
	}
}
