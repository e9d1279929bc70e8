/*
 * Receives callbacks through the IMsTscAxEvents interface and forwards each one to the
 * AxMsRdpClient2NotSafeForScripting control it was built for. Every handler packs its arguments
 * into an event-argument object, or a fresh System.EventArgs when there are none. It then calls
 * the matching RaiseOn method on that control, passing the control itself as the sender. The
 * control, set at construction, is the only state the handlers share. Three handlers return
 * whatever the control's raise method gives back, so that answer flows back to the caller of the
 * interface method.
 */
using System;
using System.Runtime.InteropServices;
using MSTSCLib;
using System.Windows.Forms;


namespace AxMSTSCLib
{

#region AxIMsRdpClient2NotSafeForScriptingEventMulticaster class

        /// <summary>
        /// With ClassInterfaceType.None, COM generates no class interface, so callers reach this
        /// object only through the interfaces it implements, here IMsTscAxEvents.
        /// </summary>
        [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]

public class AxMsRdpClient2NotSafeForScriptingEventMulticaster: IMsTscAxEvents
{

		/// <summary>
		/// Both target and sender of every forwarded call; assigned once in the constructor and
		/// only read afterwards.
		/// </summary>
		private AxMsRdpClient2NotSafeForScripting _Parent;

		/// <summary>
		/// The parent is stored without a check, so it must be non-null before any event arrives,
		/// because every handler dereferences it.
		/// </summary>
		public AxMsRdpClient2NotSafeForScriptingEventMulticaster (AxMsRdpClient2NotSafeForScripting parent) 
		{
			_Parent = parent;
		}


public virtual void OnConnecting()
{
	// A new, empty EventArgs is built on each call; it carries no data, and the parent serves as
	// the sender.
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnConnecting(this._Parent ,e);
}


public virtual void OnConnected()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnConnected(this._Parent ,e);
}


public virtual void OnLoginComplete()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnLoginComplete(this._Parent ,e);
}


public virtual void OnDisconnected(int discReason)
{
// The disconnect reason is passed through unchanged, so a value of 2 reaches the parent's handler
// as 2.
IMsTscAxEvents_OnDisconnectedEvent e = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
	this._Parent.RaiseOnDisconnected(this._Parent ,e);
}


public virtual void OnEnterFullScreenMode()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnEnterFullScreenMode(this._Parent ,e);
}


public virtual void OnLeaveFullScreenMode()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnLeaveFullScreenMode(this._Parent ,e);
}


public virtual void OnChannelReceivedData(string chanName, string data)
{
IMsTscAxEvents_OnChannelReceivedDataEvent e = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
	this._Parent.RaiseOnChannelReceivedData(this._Parent ,e);
}


public virtual void OnRequestGoFullScreen()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnRequestGoFullScreen(this._Parent ,e);
}


public virtual void OnRequestLeaveFullScreen()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnRequestLeaveFullScreen(this._Parent ,e);
}


public virtual void OnFatalError(int errorCode)
{
IMsTscAxEvents_OnFatalErrorEvent e = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
	this._Parent.RaiseOnFatalError(this._Parent ,e);
}


public virtual void OnWarning(int warningCode)
{
IMsTscAxEvents_OnWarningEvent e = new IMsTscAxEvents_OnWarningEvent(warningCode);
	this._Parent.RaiseOnWarning(this._Parent ,e);
}


public virtual void OnRemoteDesktopSizeChange(int width, int height)
{
IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e = new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
	this._Parent.RaiseOnRemoteDesktopSizeChange(this._Parent ,e);
}


public virtual void OnIdleTimeoutNotification()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnIdleTimeoutNotification(this._Parent ,e);
}


public virtual void OnRequestContainerMinimize()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnRequestContainerMinimize(this._Parent ,e);
}


public virtual bool OnConfirmClose()
{
IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
	// No default is computed here; the bool from the parent's raise method is returned as is to
	// the interface caller.
	bool result = this._Parent.RaiseOnConfirmClose(this._Parent ,e);
	return result;
}


public virtual bool OnReceivedTSPublicKey(string publicKey)
{
IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
	// The key string is wrapped without inspection, and the parent's bool result goes straight
	// back to the caller.
	bool result = this._Parent.RaiseOnReceivedTSPublicKey(this._Parent ,e);
	return result;
}


public virtual AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
{
IMsTscAxEvents_OnAutoReconnectingEvent e = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
	// Both counts are forwarded as given, so attempt 3 reaches the parent as 3. The
	// AutoReconnectContinueState the parent returns becomes this method's return value.
	AutoReconnectContinueState result = this._Parent.RaiseOnAutoReconnecting(this._Parent ,e);
	return result;
}


public virtual void OnAuthenticationWarningDisplayed()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnAuthenticationWarningDisplayed(this._Parent ,e);
}


public virtual void OnAuthenticationWarningDismissed()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnAuthenticationWarningDismissed(this._Parent ,e);
}


public virtual void OnRemoteProgramResult(string bstrRemoteProgram, RemoteProgramResult lError, bool vbIsExecutable)
{
// The program name, result and executable flag are wrapped in the same order as the parameters.
IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
	this._Parent.RaiseOnRemoteProgramResult(this._Parent ,e);
}


public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
{
// The unsigned display information is handed to the event object without conversion.
IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
	this._Parent.RaiseOnRemoteProgramDisplayed(this._Parent ,e);
}


public virtual void OnLogonError(int lError)
{
IMsTscAxEvents_OnLogonErrorEvent e = new IMsTscAxEvents_OnLogonErrorEvent(lError);
	this._Parent.RaiseOnLogonError(this._Parent ,e);
}


public virtual void OnFocusReleased(int iDirection)
{
IMsTscAxEvents_OnFocusReleasedEvent e = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
	this._Parent.RaiseOnFocusReleased(this._Parent ,e);
}


public virtual void OnUserNameAcquired(string bstrUserName)
{
IMsTscAxEvents_OnUserNameAcquiredEvent e = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
	this._Parent.RaiseOnUserNameAcquired(this._Parent ,e);
}


public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
{
IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
	this._Parent.RaiseOnMouseInputModeChanged(this._Parent ,e);
}


public virtual void OnServiceMessageRecieved(string serviceMessage)
{
// The spelling matches the interface member this implements and is kept the same in the event type
// and the parent's raise method.
IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
	this._Parent.RaiseOnServiceMessageRecieved(this._Parent ,e);
}


}
#endregion
}
