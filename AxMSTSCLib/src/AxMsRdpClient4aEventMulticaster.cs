/*
 * Receives event callbacks from the MSTSCLib remote desktop ActiveX control through its
 * IMsTscAxEvents interface and re-raises each one on the AxMsRdpClient4a wrapper it was built
 * with. Each callback packs its arguments into an event-argument object (plain EventArgs when
 * there are none) and hands it to the matching Raise method on the parent, with the parent as
 * sender. Three callbacks, OnConfirmClose, OnReceivedTSPublicKey and OnAutoReconnecting, return to
 * the control whatever the parent's Raise method returns. With ClassInterfaceType.None, COM sees
 * the object only through the interfaces it implements, and its only state is the parent
 * reference.
 */
namespace AxMSTSCLib
{

	/// <summary>
	/// Multicast implementation of interface MSTSCLib.IMsTscAxEvents.
	/// </summary>
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class AxMsRdpClient4aEventMulticaster : MSTSCLib.IMsTscAxEvents
	{
		
		/// <summary>
		/// Set once by the constructor and never reassigned here. All callbacks read it, and
		/// because it is private, a subclass overriding a callback cannot reach it and must call
		/// the base method to forward the event.
		/// </summary>
		private AxMsRdpClient4a parent;
		
		/// <summary>
		/// Initializes a new instance of <see cref="AxMsRdpClient4aEventMulticaster"/>.
		/// </summary>
		public AxMsRdpClient4aEventMulticaster(AxMsRdpClient4a parent)
		{
			// The reference is stored as given, with no check. It must be non-null before the
			// control fires any event, because each callback dereferences it and would otherwise
			// throw NullReferenceException.
			this.parent = parent;
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnConnecting.
		/// </summary>
		public virtual void OnConnecting()
		{
			// A fresh EventArgs is built on each call for events that carry no data. The parent is
			// passed as sender, so handlers attached to the wrapper see the wrapper as the source
			// rather than this multicaster.
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnConnecting(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnConnected.
		/// </summary>
		public virtual void OnConnected()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnConnected(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnLoginComplete.
		/// </summary>
		public virtual void OnLoginComplete()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnLoginComplete(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnDisconnected.
		/// </summary>
		public virtual void OnDisconnected(int discReason)
		{
			// discReason is passed through unchanged inside the event object; no mapping or
			// validation of the code happens here.
			IMsTscAxEvents_OnDisconnectedEvent e = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
			this.parent.RaiseOnDisconnected(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnEnterFullScreenMode.
		/// </summary>
		public virtual void OnEnterFullScreenMode()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnEnterFullScreenMode(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnLeaveFullScreenMode.
		/// </summary>
		public virtual void OnLeaveFullScreenMode()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnLeaveFullScreenMode(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnChannelReceivedData.
		/// </summary>
		public virtual void OnChannelReceivedData(string chanName, string data)
		{
			// Both strings are wrapped as received, so a null or empty channel name or payload
			// reaches the parent's handlers as is.
			IMsTscAxEvents_OnChannelReceivedDataEvent e = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
			this.parent.RaiseOnChannelReceivedData(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnRequestGoFullScreen.
		/// </summary>
		public virtual void OnRequestGoFullScreen()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnRequestGoFullScreen(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnRequestLeaveFullScreen.
		/// </summary>
		public virtual void OnRequestLeaveFullScreen()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnRequestLeaveFullScreen(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnFatalError.
		/// </summary>
		public virtual void OnFatalError(int errorCode)
		{
			// errorCode, like warningCode in the next callback, is forwarded without
			// interpretation.
			IMsTscAxEvents_OnFatalErrorEvent e = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
			this.parent.RaiseOnFatalError(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnWarning.
		/// </summary>
		public virtual void OnWarning(int warningCode)
		{
			IMsTscAxEvents_OnWarningEvent e = new IMsTscAxEvents_OnWarningEvent(warningCode);
			this.parent.RaiseOnWarning(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnRemoteDesktopSizeChange.
		/// </summary>
		public virtual void OnRemoteDesktopSizeChange(int width, int height)
		{
			// Width and height travel together in one event object, so handlers get both
			// dimensions of a resize in a single call.
			IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e = new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
			this.parent.RaiseOnRemoteDesktopSizeChange(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnIdleTimeoutNotification.
		/// </summary>
		public virtual void OnIdleTimeoutNotification()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnIdleTimeoutNotification(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnRequestContainerMinimize.
		/// </summary>
		public virtual void OnRequestContainerMinimize()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnRequestContainerMinimize(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnConfirmClose.
		/// </summary>
		public virtual bool OnConfirmClose()
		{
			// Although it takes no parameters, this callback builds a dedicated event type rather
			// than EventArgs, and it is one of the three whose Raise call returns a value.
			IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
			bool builtInResult = this.parent.RaiseOnConfirmClose(this.parent, e);
			// The parent's bool is returned to the control unchanged, so the answer to the close
			// request comes entirely from the parent's Raise method.
			return builtInResult;
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnReceivedTSPublicKey.
		/// </summary>
		public virtual bool OnReceivedTSPublicKey(string publicKey)
		{
			// The key string is forwarded as given, and the control receives back whatever bool
			// the parent's Raise method produces.
			IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
			bool builtInResult = this.parent.RaiseOnReceivedTSPublicKey(this.parent, e);
			return builtInResult;
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnAutoReconnecting.
		/// </summary>
		public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
		{
			// Both the reason and the attempt count go into one event object. The
			// AutoReconnectContinueState from the parent is returned unchanged, so the parent's
			// Raise method alone determines the value the control gets back.
			IMsTscAxEvents_OnAutoReconnectingEvent e = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
			MSTSCLib.AutoReconnectContinueState builtInResult = this.parent.RaiseOnAutoReconnecting(this.parent, e);
			return builtInResult;
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDisplayed.
		/// </summary>
		public virtual void OnAuthenticationWarningDisplayed()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnAuthenticationWarningDisplayed(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnAuthenticationWarningDismissed.
		/// </summary>
		public virtual void OnAuthenticationWarningDismissed()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnAuthenticationWarningDismissed(this.parent, e);
		}
		
		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramResult.
		/// </summary>
		public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable)
		{
			// All three values, including the RemoteProgramResult enum, are copied into the event
			// object in parameter order without checks.
			IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
			this.parent.RaiseOnRemoteProgramResult(this.parent, e);
		}

		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnRemoteProgramDisplayed.
		/// </summary>
		public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
		{
			IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
			this.parent.RaiseOnRemoteProgramDisplayed(this.parent, e);
		}

		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnLogonError.
		/// </summary>
		public virtual void OnLogonError(int lError)
		{
			IMsTscAxEvents_OnLogonErrorEvent e = new IMsTscAxEvents_OnLogonErrorEvent(lError);
			this.parent.RaiseOnLogonError(this.parent, e);
		}

		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnFocusReleased.
		/// </summary>
		public virtual void OnFocusReleased(int iDirection)
		{
			// iDirection is forwarded as a raw int; its meaning is left to the handlers.
			IMsTscAxEvents_OnFocusReleasedEvent e = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
			this.parent.RaiseOnFocusReleased(this.parent, e);
		}

		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnUserNameAcquired.
		/// </summary>
		public virtual void OnUserNameAcquired(string bstrUserName)
		{
			IMsTscAxEvents_OnUserNameAcquiredEvent e = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
			this.parent.RaiseOnUserNameAcquired(this.parent, e);
		}

		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnMouseInputModeChanged.
		/// </summary>
		public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
		{
			IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
			this.parent.RaiseOnMouseInputModeChanged(this.parent, e);
		}

		/// <summary>
		/// Implements MSTSCLib.IMsTscAxEvents.OnServiceMessageRecieved.
		/// </summary>
		public virtual void OnServiceMessageRecieved(string serviceMessage)
		{
			IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
			// Like the other void callbacks, this one returns nothing to the control, so whatever
			// the handlers do, the control gets no result from it.
			this.parent.RaiseOnServiceMessageRecieved(this.parent, e);
		}
	}
}
