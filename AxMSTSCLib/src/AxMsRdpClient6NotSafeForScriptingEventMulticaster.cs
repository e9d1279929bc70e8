/*
 * Receives the callbacks of the MSTSCLib IMsTscAxEvents interface and forwards each one to the
 * AxMsRdpClient6NotSafeForScripting control given at construction. Each callback wraps its
 * arguments in a new event object: a plain System.EventArgs for most parameterless callbacks,
 * otherwise a matching AxMSTSCLib IMsTscAxEvents_...Event type built from the arguments in the
 * order received. It then passes that object, with the parent as sender, to the parent's Raise
 * method of the same name. Three callbacks return a value, and they hand back the parent's result
 * unchanged. The only state kept is the parent reference.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using MSTSCLib;

namespace AxMSTSCLib
{
	/// <summary>
	/// Event composition class.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxMsRdpClient6NotSafeForScriptingEventMulticaster : MSTSCLib 
		.IMsTscAxEvents
	{
		
		/// <summary>
		/// Target of every forwarded callback, also used as the sender argument; it is assigned
		/// only in the constructor.
		/// </summary>
		private AxMsRdpClient6NotSafeForScripting parent;

		/// <summary>
		/// The parent is stored without a null check, so a null parent makes every later callback
		/// throw a NullReferenceException when it calls through it.
		/// </summary>
		public AxMsRdpClient6NotSafeForScriptingEventMulticaster(AxMsRdpClient6NotSafeForScripting parent)
		{
			this.parent = parent;
		}
		
		/// <summary>
		/// The sender passed is the parent control, not this object, so handlers see the control as
		/// the event source.
		/// </summary>
		public virtual void OnConnecting()
		{
			System.EventArgs e = new System.EventArgs ();
			parent.RaiseOnConnecting(parent, e);
		}
		
		public virtual void OnConnected()
		{
			System.EventArgs e = new System.EventArgs ();
			parent.RaiseOnConnected(parent, e);
		}
		
		public virtual void OnLoginComplete()
		{
			System.EventArgs e = new System.EventArgs ();
			parent.RaiseOnLoginComplete(parent, e);
		}
		
		public virtual void OnDisconnected(int discReason)
		{
			// The reason code is copied into the event object as received; nothing here interprets
			// or checks it.
			AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent e = new AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent (discReason);
			parent.RaiseOnDisconnected(parent, e);
		}
		
		public virtual void OnEnterFullScreenMode()
		{
			System.EventArgs e = new System.EventArgs ();
			parent.RaiseOnEnterFullScreenMode(parent, e);
		}
		
		public virtual void OnLeaveFullScreenMode()
		{
			System.EventArgs e = new System.EventArgs ();
			parent.RaiseOnLeaveFullScreenMode(parent, e);
		}
		
		/// <summary>
		/// Both strings reach the event object unchanged and in the same order, channel name first,
		/// then data.
		/// </summary>
		public virtual void OnChannelReceivedData(string chanName, string data)
		{
			AxMSTSCLib.IMsTscAxEvents_OnChannelReceivedDataEvent e = new AxMSTSCLib.IMsTscAxEvents_OnChannelReceivedDataEvent (chanName, data);
			parent.RaiseOnChannelReceivedData(parent, e);
		}
		
		public virtual void OnRequestGoFullScreen()
		{
			System.EventArgs e = new System.EventArgs ();
			parent.RaiseOnRequestGoFullScreen(parent, e);
		}
		
		public virtual void OnRequestLeaveFullScreen()
		{
			System.EventArgs e = new System.EventArgs ();
			parent.RaiseOnRequestLeaveFullScreen(parent, e);
		}
		
		public virtual void OnFatalError(int errorCode)
		{
			AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent e = new AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent (errorCode);
			parent.RaiseOnFatalError(parent, e);
		}
		
		public virtual void OnWarning(int warningCode)
		{
			AxMSTSCLib.IMsTscAxEvents_OnWarningEvent e = new AxMSTSCLib.IMsTscAxEvents_OnWarningEvent (warningCode);
			parent.RaiseOnWarning(parent, e);
		}
		
		/// <summary>
		/// Width and height are forwarded in that order, with no range check.
		/// </summary>
		public virtual void OnRemoteDesktopSizeChange(int width, int height)
		{
			AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e = new AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent (width, height);
			parent.RaiseOnRemoteDesktopSizeChange(parent, e);
		}
		
		public virtual void OnIdleTimeoutNotification()
		{
			System.EventArgs e = new System.EventArgs ();
			parent.RaiseOnIdleTimeoutNotification(parent, e);
		}
		
		public virtual void OnRequestContainerMinimize()
		{
			System.EventArgs e = new System.EventArgs ();
			parent.RaiseOnRequestContainerMinimize(parent, e);
		}
		
		/// <summary>
		/// Unlike the other parameterless callbacks, this one builds the dedicated ConfirmClose
		/// event type rather than System.EventArgs.
		/// </summary>
		public virtual bool OnConfirmClose()
		{
			AxMSTSCLib.IMsTscAxEvents_OnConfirmCloseEvent e = new AxMSTSCLib.IMsTscAxEvents_OnConfirmCloseEvent ();
			// The value returned to the caller comes from the parent's RaiseOnConfirmClose return
			// value, not from any field of e read here.
			bool result = parent.RaiseOnConfirmClose(parent, e);
			return result;
		}
		
		/// <summary>
		/// The public key string is forwarded untouched, and the bool the parent returns becomes
		/// the callback's own return value.
		/// </summary>
		public virtual bool OnReceivedTSPublicKey(string publicKey)
		{
			AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new AxMSTSCLib.IMsTscAxEvents_OnReceivedTSPublicKeyEvent (publicKey);
			bool result = parent.RaiseOnReceivedTSPublicKey(parent, e);
			return result;
		}
		
		/// <summary>
		/// disconnectReason and attemptCount go into the event object in that order.
		/// </summary>
		public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
		{
			AxMSTSCLib.IMsTscAxEvents_OnAutoReconnectingEvent e = new AxMSTSCLib.IMsTscAxEvents_OnAutoReconnectingEvent (disconnectReason, attemptCount);
			// Whatever AutoReconnectContinueState the parent returns is passed straight back to
			// the caller, with no default or mapping applied here.
			MSTSCLib.AutoReconnectContinueState result = parent.RaiseOnAutoReconnecting(parent, e);
			return result;
		}
		
		public virtual void OnAuthenticationWarningDisplayed()
		{
			System.EventArgs e = new System.EventArgs ();
			parent.RaiseOnAuthenticationWarningDisplayed(parent, e);
		}
		
		public virtual void OnAuthenticationWarningDismissed()
		{
			System.EventArgs e = new System.EventArgs ();
			parent.RaiseOnAuthenticationWarningDismissed(parent, e);
		}
		
		/// <summary>
		/// All three arguments are copied into the event in the same order, including the
		/// RemoteProgramResult value as received.
		/// </summary>
		public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable)
		{
			AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent e = new AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramResultEvent (bstrRemoteProgram, lError, vbIsExecutable);
			parent.RaiseOnRemoteProgramResult(parent, e);
		}
		
		/// <summary>
		/// The unsigned display information value is passed through as a uint, with no conversion
		/// to a signed type.
		/// </summary>
		public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
		{
			AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new AxMSTSCLib.IMsTscAxEvents_OnRemoteProgramDisplayedEvent (vbDisplayed, uDisplayInformation);
			parent.RaiseOnRemoteProgramDisplayed(parent, e);
		}
		
		public virtual void OnLogonError(int lError)
		{
			AxMSTSCLib.IMsTscAxEvents_OnLogonErrorEvent e = new AxMSTSCLib.IMsTscAxEvents_OnLogonErrorEvent (lError);
			parent.RaiseOnLogonError(parent, e);
		}
		
		public virtual void OnFocusReleased(int iDirection)
		{
			AxMSTSCLib.IMsTscAxEvents_OnFocusReleasedEvent e = new AxMSTSCLib.IMsTscAxEvents_OnFocusReleasedEvent (iDirection);
			parent.RaiseOnFocusReleased(parent, e);
		}
		
		public virtual void OnUserNameAcquired(string bstrUserName)
		{
			AxMSTSCLib.IMsTscAxEvents_OnUserNameAcquiredEvent e = new AxMSTSCLib.IMsTscAxEvents_OnUserNameAcquiredEvent (bstrUserName);
			parent.RaiseOnUserNameAcquired(parent, e);
		}
		
		public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
		{
			AxMSTSCLib.IMsTscAxEvents_OnMouseInputModeChangedEvent e = new AxMSTSCLib.IMsTscAxEvents_OnMouseInputModeChangedEvent (fMouseModeRelative);
			parent.RaiseOnMouseInputModeChanged(parent, e);
		}
		
		/// <summary>
		/// The member name must stay identical to the IMsTscAxEvents member it implements, since a
		/// renamed method would no longer fulfil the interface.
		/// </summary>
		public virtual void OnServiceMessageRecieved(string serviceMessage)
		{
			AxMSTSCLib.IMsTscAxEvents_OnServiceMessageRecievedEvent e = new AxMSTSCLib.IMsTscAxEvents_OnServiceMessageRecievedEvent (serviceMessage);
			parent.RaiseOnServiceMessageRecieved(parent, e);
		}
	}
}
