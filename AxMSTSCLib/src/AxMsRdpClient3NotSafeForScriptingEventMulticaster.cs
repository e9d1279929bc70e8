/*
 * Forwards events from the remote desktop control's IMsTscAxEvents event interface to the owning
 * AxMsRdpClient3NotSafeForScripting wrapper. The wrapper passes itself to the constructor, and
 * every interface method then wraps its arguments in a new event-args object and calls the
 * matching Raise method on that wrapper, passing the wrapper as the sender. No state is kept
 * besides the parent reference. Three methods, OnConfirmClose, OnReceivedTSPublicKey and
 * OnAutoReconnecting, return whatever the parent's Raise method returns, so a decision made by the
 * wrapper goes back to the caller of the interface method.
 */
using MSTSCLib;
using System;
using System.Runtime.InteropServices;
namespace AxMSTSCLib
{
	/// <summary>
	/// ClassInterfaceType.None stops COM interop from generating a class interface, so COM sees
	/// this object only through the interfaces it implements, here IMsTscAxEvents.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxMsRdpClient3NotSafeForScriptingEventMulticaster : IMsTscAxEvents
	{
		/// <summary>
		/// Set once by the constructor and used by every event method as both the call target and
		/// the sender argument; if it is null, the first event throws a NullReferenceException.
		/// </summary>
		private AxMsRdpClient3NotSafeForScripting parent;
		public AxMsRdpClient3NotSafeForScriptingEventMulticaster(AxMsRdpClient3NotSafeForScripting parent)
		{
			this.parent = parent;
		}
		/// <summary>
		/// Events that carry no data use a plain new EventArgs, so handlers get nothing beyond the
		/// sender.
		/// </summary>
		public virtual void OnConnecting()
		{
			EventArgs args = new EventArgs();
			this.parent.RaiseOnConnecting(this.parent, args);
		}
		public virtual void OnConnected()
		{
			EventArgs args = new EventArgs();
			this.parent.RaiseOnConnected(this.parent, args);
		}
		public virtual void OnLoginComplete()
		{
			EventArgs args = new EventArgs();
			this.parent.RaiseOnLoginComplete(this.parent, args);
		}
		/// <summary>
		/// The reason code is stored unchanged in the args object; this class does not interpret or
		/// check it.
		/// </summary>
		public virtual void OnDisconnected(int discReason)
		{
			IMsTscAxEvents_OnDisconnectedEvent args = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
			this.parent.RaiseOnDisconnected(this.parent, args);
		}
		public virtual void OnEnterFullScreenMode()
		{
			EventArgs args = new EventArgs();
			this.parent.RaiseOnEnterFullScreenMode(this.parent, args);
		}
		public virtual void OnLeaveFullScreenMode()
		{
			EventArgs args = new EventArgs();
			this.parent.RaiseOnLeaveFullScreenMode(this.parent, args);
		}
		/// <summary>
		/// Both strings go into the args object as received, with no check for null or empty
		/// values.
		/// </summary>
		public virtual void OnChannelReceivedData(string chanName, string data)
		{
			IMsTscAxEvents_OnChannelReceivedDataEvent args = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
			this.parent.RaiseOnChannelReceivedData(this.parent, args);
		}
		public virtual void OnRequestGoFullScreen()
		{
			EventArgs args = new EventArgs();
			this.parent.RaiseOnRequestGoFullScreen(this.parent, args);
		}
		public virtual void OnRequestLeaveFullScreen()
		{
			EventArgs args = new EventArgs();
			this.parent.RaiseOnRequestLeaveFullScreen(this.parent, args);
		}
		public virtual void OnFatalError(int errorCode)
		{
			IMsTscAxEvents_OnFatalErrorEvent args = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
			this.parent.RaiseOnFatalError(this.parent, args);
		}
		public virtual void OnWarning(int warningCode)
		{
			IMsTscAxEvents_OnWarningEvent args = new IMsTscAxEvents_OnWarningEvent(warningCode);
			this.parent.RaiseOnWarning(this.parent, args);
		}
		public virtual void OnRemoteDesktopSizeChange(int width, int height)
		{
			IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent args = new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
			this.parent.RaiseOnRemoteDesktopSizeChange(this.parent, args);
		}
		public virtual void OnIdleTimeoutNotification()
		{
			EventArgs args = new EventArgs();
			this.parent.RaiseOnIdleTimeoutNotification(this.parent, args);
		}
		public virtual void OnRequestContainerMinimize()
		{
			EventArgs args = new EventArgs();
			this.parent.RaiseOnRequestContainerMinimize(this.parent, args);
		}
		/// <summary>
		/// Starts with a new args object built without arguments, and returns the bool from
		/// RaiseOnConfirmClose directly to the interface caller.
		/// </summary>
		public virtual bool OnConfirmClose()
		{
			IMsTscAxEvents_OnConfirmCloseEvent args = new IMsTscAxEvents_OnConfirmCloseEvent();
			bool result = this.parent.RaiseOnConfirmClose(this.parent, args);
			return result;
		}
		/// <summary>
		/// The public key string is passed on unchanged, and the bool the parent returns becomes
		/// this method's result.
		/// </summary>
		public virtual bool OnReceivedTSPublicKey(string publicKey)
		{
			IMsTscAxEvents_OnReceivedTSPublicKeyEvent args = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
			bool result = this.parent.RaiseOnReceivedTSPublicKey(this.parent, args);
			return result;
		}
		/// <summary>
		/// Both counts go into the args object, and the AutoReconnectContinueState the parent
		/// returns is handed back to the caller.
		/// </summary>
		public virtual AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
		{
			IMsTscAxEvents_OnAutoReconnectingEvent args = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
			AutoReconnectContinueState result = this.parent.RaiseOnAutoReconnecting(this.parent, args);
			return result;
		}
		public virtual void OnAuthenticationWarningDisplayed()
		{
			EventArgs args = new EventArgs();
			this.parent.RaiseOnAuthenticationWarningDisplayed(this.parent, args);
		}
		public virtual void OnAuthenticationWarningDismissed()
		{
			EventArgs args = new EventArgs();
			this.parent.RaiseOnAuthenticationWarningDismissed(this.parent, args);
		}
		/// <summary>
		/// The three arguments are copied into the args object in the order they arrive.
		/// </summary>
		public virtual void OnRemoteProgramResult(string bstrRemoteProgram, RemoteProgramResult lError, bool vbIsExecutable)
		{
			IMsTscAxEvents_OnRemoteProgramResultEvent args = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
			this.parent.RaiseOnRemoteProgramResult(this.parent, args);
		}
		/// <summary>
		/// The flag and the unsigned display value are passed through without any conversion.
		/// </summary>
		public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
		{
			IMsTscAxEvents_OnRemoteProgramDisplayedEvent args = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
			this.parent.RaiseOnRemoteProgramDisplayed(this.parent, args);
		}
		public virtual void OnLogonError(int lError)
		{
			IMsTscAxEvents_OnLogonErrorEvent args = new IMsTscAxEvents_OnLogonErrorEvent(lError);
			this.parent.RaiseOnLogonError(this.parent, args);
		}
		public virtual void OnFocusReleased(int iDirection)
		{
			IMsTscAxEvents_OnFocusReleasedEvent args = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
			this.parent.RaiseOnFocusReleased(this.parent, args);
		}
		public virtual void OnUserNameAcquired(string bstrUserName)
		{
			IMsTscAxEvents_OnUserNameAcquiredEvent args = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
			this.parent.RaiseOnUserNameAcquired(this.parent, args);
		}
		/// <summary>
		/// The flag is passed through exactly as received, with no change or check.
		/// </summary>
		public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
		{
			IMsTscAxEvents_OnMouseInputModeChangedEvent args = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
			this.parent.RaiseOnMouseInputModeChanged(this.parent, args);
		}
		/// <summary>
		/// The message string goes to the parent inside a new args object, with no check for null.
		/// </summary>
		public virtual void OnServiceMessageRecieved(string serviceMessage)
		{
			IMsTscAxEvents_OnServiceMessageRecievedEvent args = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
			this.parent.RaiseOnServiceMessageRecieved(this.parent, args);
		}
	}
}
