/*
 * Forwards callbacks from the Remote Desktop client's COM event interface to the control that owns
 * this object, so they surface as .NET events. Each interface method packs its arguments into an
 * event object, or a plain EventArgs when it has none, and passes it to the matching Raise method
 * on the stored parent, with the parent as sender. Three callbacks return a value: OnConfirmClose,
 * OnReceivedTSPublicKey and OnAutoReconnecting. For these, the parent's Raise method supplies the
 * value, and it goes straight back to the interface caller. The parent reference, set once in the
 * constructor, is the only state, and it is shared by every callback.
 */
namespace AxMSTSCLib
{
	using System.Runtime.InteropServices;

	/// <summary>
	/// With ClassInterfaceType.None no class interface is generated for COM, so COM callers reach
	/// this object only through the interfaces it implements, here IMsTscAxEvents.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxMsRdpClient7NotSafeForScriptingEventMulticaster : MSTSCLib.IMsTscAxEvents
	{
		/// <summary>
		/// The control that raises each event; it is also passed as sender, so handlers receive the
		/// control rather than this sink object.
		/// </summary>
		private AxMsRdpClient7NotSafeForScripting parent;

		/// <summary>
		/// The parent is stored without a check; if it is null, the first callback to arrive throws
		/// NullReferenceException when it calls a Raise method.
		/// </summary>
		public AxMsRdpClient7NotSafeForScriptingEventMulticaster(AxMsRdpClient7NotSafeForScripting parent)
		{
			this.parent = parent;
		}

		public virtual void OnConnecting()
		{
			// Callbacks without arguments create a new EventArgs on each call rather than sharing
			// one instance.
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnConnecting(this.parent, e);
		}

		public virtual void OnConnected()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnConnected(this.parent, e);
		}

		public virtual void OnLoginComplete()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnLoginComplete(this.parent, e);
		}

		public virtual void OnDisconnected(int discReason)
		{
			// The disconnect reason code is passed through unchanged inside the typed event object
			// so handlers can read it.
			IMsTscAxEvents_OnDisconnectedEvent e = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
			this.parent.RaiseOnDisconnected(this.parent, e);
		}

		public virtual void OnEnterFullScreenMode()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnEnterFullScreenMode(this.parent, e);
		}

		public virtual void OnLeaveFullScreenMode()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnLeaveFullScreenMode(this.parent, e);
		}

		/// <summary>
		/// Both strings are handed to the event object in the same order they arrive, channel name
		/// first.
		/// </summary>
		public virtual void OnChannelReceivedData(string chanName, string data)
		{
			IMsTscAxEvents_OnChannelReceivedDataEvent e = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
			this.parent.RaiseOnChannelReceivedData(this.parent, e);
		}

		public virtual void OnRequestGoFullScreen()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnRequestGoFullScreen(this.parent, e);
		}

		public virtual void OnRequestLeaveFullScreen()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnRequestLeaveFullScreen(this.parent, e);
		}

		public virtual void OnFatalError(int errorCode)
		{
			IMsTscAxEvents_OnFatalErrorEvent e = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
			this.parent.RaiseOnFatalError(this.parent, e);
		}

		public virtual void OnWarning(int warningCode)
		{
			IMsTscAxEvents_OnWarningEvent e = new IMsTscAxEvents_OnWarningEvent(warningCode);
			this.parent.RaiseOnWarning(this.parent, e);
		}

		/// <summary>
		/// Width and height are forwarded as given; nothing here checks them or converts them.
		/// </summary>
		public virtual void OnRemoteDesktopSizeChange(int width, int height)
		{
			IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e = new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
			this.parent.RaiseOnRemoteDesktopSizeChange(this.parent, e);
		}

		public virtual void OnIdleTimeoutNotification()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnIdleTimeoutNotification(this.parent, e);
		}

		public virtual void OnRequestContainerMinimize()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnRequestContainerMinimize(this.parent, e);
		}

		/// <summary>
		/// The event object takes no arguments; the bool comes entirely from the parent's
		/// RaiseOnConfirmClose and is returned to the interface caller as is.
		/// </summary>
		public virtual bool OnConfirmClose()
		{
			IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
			bool result = this.parent.RaiseOnConfirmClose(this.parent, e);
			return result;
		}

		public virtual bool OnReceivedTSPublicKey(string publicKey)
		{
			IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
			// Whatever RaiseOnReceivedTSPublicKey returns for this key becomes the answer given
			// back through the interface.
			bool result = this.parent.RaiseOnReceivedTSPublicKey(this.parent, e);
			return result;
		}

		public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
		{
			IMsTscAxEvents_OnAutoReconnectingEvent e = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
			// The AutoReconnectContinueState chosen by the parent's handling is returned for this
			// attempt; for example, disconnectReason 3 with attemptCount 2 reaches handlers as
			// those same two numbers.
			MSTSCLib.AutoReconnectContinueState result = this.parent.RaiseOnAutoReconnecting(this.parent, e);
			return result;
		}

		public virtual void OnAuthenticationWarningDisplayed()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnAuthenticationWarningDisplayed(this.parent, e);
		}

		public virtual void OnAuthenticationWarningDismissed()
		{
			System.EventArgs e = new System.EventArgs();
			this.parent.RaiseOnAuthenticationWarningDismissed(this.parent, e);
		}

		public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable)
		{
			// The three arguments are copied into one event object in their declared order, with
			// the result value kept as the RemoteProgramResult type.
			IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
			this.parent.RaiseOnRemoteProgramResult(this.parent, e);
		}

		public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
		{
			IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
			this.parent.RaiseOnRemoteProgramDisplayed(this.parent, e);
		}

		public virtual void OnLogonError(int lError)
		{
			IMsTscAxEvents_OnLogonErrorEvent e = new IMsTscAxEvents_OnLogonErrorEvent(lError);
			this.parent.RaiseOnLogonError(this.parent, e);
		}

		public virtual void OnFocusReleased(int iDirection)
		{
			IMsTscAxEvents_OnFocusReleasedEvent e = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
			this.parent.RaiseOnFocusReleased(this.parent, e);
		}

		public virtual void OnUserNameAcquired(string bstrUserName)
		{
			IMsTscAxEvents_OnUserNameAcquiredEvent e = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
			this.parent.RaiseOnUserNameAcquired(this.parent, e);
		}

		public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
		{
			IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
			this.parent.RaiseOnMouseInputModeChanged(this.parent, e);
		}

		/// <summary>
		/// The member name must match the interface member it implements; renaming it here alone
		/// would leave the interface method unimplemented.
		/// </summary>
		public virtual void OnServiceMessageRecieved(string serviceMessage)
		{
			IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
			this.parent.RaiseOnServiceMessageRecieved(this.parent, e);
		}
	}
}
