using System;
using System.Runtime.InteropServices;
using MSTSCLib;
using System.Windows.Forms;


namespace AxMSTSCLib
{

#region AxIMsRdpClient2NotSafeForScriptingEventMulticaster class

        /// <summary>
        /// ClassInterfaceType.None exposes only the implemented event interface to COM, so the sink
        /// is reached through IMsTscAxEvents and no class interface is generated.
        /// </summary>
        [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]

public class AxMsRdpClient2NotSafeForScriptingEventMulticaster: IMsTscAxEvents
{

		/// <summary>
		/// Every handler dereferences this, so it must be non-null before the first event arrives.
		/// </summary>
		private AxMsRdpClient2NotSafeForScripting _Parent;

		public AxMsRdpClient2NotSafeForScriptingEventMulticaster (AxMsRdpClient2NotSafeForScripting parent) 
		{
			_Parent = parent;
		}


/// <summary>
/// Events with no data get a fresh EventArgs rather than a shared instance, following the same
/// pattern as every other argument-free handler here.
/// </summary>
public virtual void OnConnecting()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnOnConnecting(this._Parent ,e);
}


public virtual void OnConnected()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnOnConnected(this._Parent ,e);
}


public virtual void OnLoginComplete()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnOnLoginComplete(this._Parent ,e);
}


public virtual void OnDisconnected(int discReason)
{
IMsTscAxEvents_OnDisconnectedEvent e = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
	this._Parent.RaiseOnOnDisconnected(this._Parent ,e);
}


public virtual void OnEnterFullScreenMode()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnOnEnterFullScreenMode(this._Parent ,e);
}


public virtual void OnLeaveFullScreenMode()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnOnLeaveFullScreenMode(this._Parent ,e);
}


public virtual void OnChannelReceivedData(string chanName, string data)
{
IMsTscAxEvents_OnChannelReceivedDataEvent e = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
	this._Parent.RaiseOnOnChannelReceivedData(this._Parent ,e);
}


public virtual void OnRequestGoFullScreen()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnOnRequestGoFullScreen(this._Parent ,e);
}


public virtual void OnRequestLeaveFullScreen()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnOnRequestLeaveFullScreen(this._Parent ,e);
}


public virtual void OnFatalError(int errorCode)
{
IMsTscAxEvents_OnFatalErrorEvent e = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
	this._Parent.RaiseOnOnFatalError(this._Parent ,e);
}


public virtual void OnWarning(int warningCode)
{
IMsTscAxEvents_OnWarningEvent e = new IMsTscAxEvents_OnWarningEvent(warningCode);
	this._Parent.RaiseOnOnWarning(this._Parent ,e);
}


public virtual void OnRemoteDesktopSizeChange(int width, int height)
{
IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e = new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
	this._Parent.RaiseOnOnRemoteDesktopSizeChange(this._Parent ,e);
}


public virtual void OnIdleTimeoutNotification()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnOnIdleTimeoutNotification(this._Parent ,e);
}


public virtual void OnRequestContainerMinimize()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnOnRequestContainerMinimize(this._Parent ,e);
}


/// <summary>
/// The session waits on the returned value, so whatever the parent's raise method returns is handed
/// straight back unchanged.
/// </summary>
public virtual bool OnConfirmClose()
{
IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
	bool result = this._Parent.RaiseOnOnConfirmClose(this._Parent ,e);
	return result;
}


/// <summary>
/// The host's answer decides whether the received server key is accepted; the key string is passed
/// through as given.
/// </summary>
public virtual bool OnReceivedTSPublicKey(string publicKey)
{
IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
	bool result = this._Parent.RaiseOnOnReceivedTSPublicKey(this._Parent ,e);
	return result;
}


/// <summary>
/// The returned state tells the client whether to keep retrying; attemptCount comes from the
/// client, so a handler can stop after, say, 3 attempts by checking it.
/// </summary>
public virtual AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
{
IMsTscAxEvents_OnAutoReconnectingEvent e = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
	AutoReconnectContinueState result = this._Parent.RaiseOnOnAutoReconnecting(this._Parent ,e);
	return result;
}


public virtual void OnAuthenticationWarningDisplayed()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnOnAuthenticationWarningDisplayed(this._Parent ,e);
}


public virtual void OnAuthenticationWarningDismissed()
{
	System.EventArgs e= new System.EventArgs();
	this._Parent.RaiseOnOnAuthenticationWarningDismissed(this._Parent ,e);
}


public virtual void OnRemoteProgramResult(string bstrRemoteProgram, RemoteProgramResult lError, bool vbIsExecutable)
{
IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
	this._Parent.RaiseOnOnRemoteProgramResult(this._Parent ,e);
}


/// <summary>
/// uDisplayInformation is unsigned and is passed on without conversion.
/// </summary>
public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
{
IMsTscAxEvents_OnRemoteProgramDisplayedEvent e = new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed, uDisplayInformation);
	this._Parent.RaiseOnOnRemoteProgramDisplayed(this._Parent ,e);
}


public virtual void OnLogonError(int lError)
{
IMsTscAxEvents_OnLogonErrorEvent e = new IMsTscAxEvents_OnLogonErrorEvent(lError);
	this._Parent.RaiseOnOnLogonError(this._Parent ,e);
}


public virtual void OnFocusReleased(int iDirection)
{
IMsTscAxEvents_OnFocusReleasedEvent e = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
	this._Parent.RaiseOnOnFocusReleased(this._Parent ,e);
}


public virtual void OnUserNameAcquired(string bstrUserName)
{
IMsTscAxEvents_OnUserNameAcquiredEvent e = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
	this._Parent.RaiseOnOnUserNameAcquired(this._Parent ,e);
}


public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
{
IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
	this._Parent.RaiseOnOnMouseInputModeChanged(this._Parent ,e);
}


/// <summary>
/// The misspelled "Recieved" matches the interface member and the parent's raise method, so
/// renaming it here alone would stop it implementing IMsTscAxEvents.
/// </summary>
public virtual void OnServiceMessageRecieved(string serviceMessage)
{
IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
	this._Parent.RaiseOnOnServiceMessageRecieved(this._Parent ,e);
}


}
#endregion
}
