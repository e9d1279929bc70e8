/*
 * Turns each IMsTscAxEvents callback into a call on the owning AxMsRdpClient4NotSafeForScripting.
 * Each method wraps its arguments in an event-args object, or a plain EventArgs if there are none,
 * and calls the parent's matching Raise method with the parent as sender. The only state is the
 * parent reference, which is set once in the constructor and shared by every method. The three
 * callbacks that return a value hand back what the parent's Raise method returns, so the parent
 * side decides those results.
 */
using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;

using AxHost = System.Windows.Forms.AxHost;
using UCOMIConnectionPoint = System.Runtime.InteropServices.ComTypes.IConnectionPoint;

namespace AxMSTSCLib
{
	/// <summary>
	/// Turns off the generated class interface, so COM reaches this type only through the
	/// interfaces it implements, such as IMsTscAxEvents.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxMsRdpClient4NotSafeForScriptingEventMulticaster : MSTSCLib.IMsTscAxEvents
	{
		/// <summary>
		/// Receives every forwarded event and is the sender reported to handlers. It is assigned
		/// only in the constructor and never replaced.
		/// </summary>
		AxMsRdpClient4NotSafeForScripting parent;
		/// <summary>
		/// Stores the parent without checking it. A null parent makes every later callback throw a
		/// NullReferenceException when it reaches parent.Raise.
		/// </summary>
		public AxMsRdpClient4NotSafeForScriptingEventMulticaster(AxMsRdpClient4NotSafeForScripting parent)
		{
			this.parent = parent;
		}

				/// <summary>
				/// Callbacks without parameters each build a new EventArgs on every call. No
				/// instance is shared between calls or between events.
				/// </summary>
				public virtual void OnConnecting()
		{
		System.EventArgs e = new System.EventArgs();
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

		public virtual void OnDisconnected(int discReason)
		{
		// The disconnect reason is passed through as the raw int. No mapping or check happens
		// here.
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

		public virtual void OnChannelReceivedData(string chanName, string data)
		{
		// The channel name and data go into the args object unchanged, in that order.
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
		/// The bool result does not come from this class. It comes from RaiseOnConfirmClose,
		/// working on an args object built with no arguments.
		/// </summary>
		public virtual bool OnConfirmClose()
		{
		IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
		bool _retval = parent.RaiseOnConfirmClose(parent, e);
		return _retval;
		}

		public virtual bool OnReceivedTSPublicKey(string publicKey)
		{
		// The public key string is wrapped as received, and the parent's bool answer is returned
		// to the caller.
		IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
		bool _retval = parent.RaiseOnReceivedTSPublicKey(parent, e);
		return _retval;
		}

		public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
		{
		IMsTscAxEvents_OnAutoReconnectingEvent e = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
		// The reconnect state that RaiseOnAutoReconnecting chooses becomes this callback's return
		// value, for example after a given disconnectReason and attemptCount.
		MSTSCLib.AutoReconnectContinueState _retval = parent.RaiseOnAutoReconnecting(parent, e);
		return _retval;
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
		/// The program name, result enum and executable flag are forwarded together in one args
		/// object, keeping their order.
		/// </summary>
		public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable)
		{
		IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
		parent.RaiseOnRemoteProgramResult(parent, e);
		}

		/// <summary>
		/// The uint display information is forwarded without conversion, together with the
		/// displayed flag.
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
		/// The focus direction is forwarded as the raw int, with no range check.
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

		/// <summary>
		/// The relative-mouse flag is passed through unchanged to RaiseOnMouseInputModeChanged.
		/// </summary>
		public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
		{
		IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
		parent.RaiseOnMouseInputModeChanged(parent, e);
		}

		/// <summary>
		/// This member name must match the IMsTscAxEvents member exactly for the class to implement
		/// the interface. Renaming it here alone would break that implementation.
		/// </summary>
		public virtual void OnServiceMessageRecieved(string serviceMessage)
		{
		IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
		parent.RaiseOnServiceMessageRecieved(parent, e);
		}


	}
}
