/*
 * Implements the Remote Desktop control's IMsTscAxEvents COM event interface and forwards each
 * callback to the AxMsRdpClient5NotSafeForScripting wrapper given at construction. Each method
 * packs the callback's arguments into an event-args object, or a plain EventArgs when there are
 * none. It then calls the matching Raise method on the parent, passing the parent as sender, so
 * subscribers see the wrapper rather than this object. Where the interface expects a reply, the
 * value returned by the parent's Raise call goes straight back to the caller. The parent reference
 * is the only state, and every method dereferences it.
 */
using System;
using Microsoft.Win32;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxMSTSCLib
{
        /// <summary>
        /// ClassInterfaceType.None means no class interface is generated for COM. COM callers reach
        /// this object only through the event interface it implements, which is why each handler is
        /// a public interface method.
        /// </summary>
        [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
        public class AxMsRdpClient5NotSafeForScriptingEventMulticaster : MSTSCLib.IMsTscAxEvents
        {

                /// <summary>
                /// Set once by the constructor and used by every callback as both the raise target
                /// and the sender. A null value here would make the first incoming event throw.
                /// </summary>
                AxMsRdpClient5NotSafeForScripting parent;

                /// <summary>
                /// Does not subscribe to anything itself. Wiring this instance to the control's
                /// event source is left to the code that constructs it.
                /// </summary>
                public AxMsRdpClient5NotSafeForScriptingEventMulticaster(AxMsRdpClient5NotSafeForScripting parent)
                {
                        this.parent = parent;
                }

                //IMsTscAxEvents_OnConnectingEventHandler
                public virtual void OnConnecting()
                {
                    // This event has no payload, so a fresh empty EventArgs is passed. The same
                    // pattern repeats for every parameterless callback below.
                    System.EventArgs e = new System.EventArgs();
                    parent.RaiseOnConnecting(parent, e);
                }

                //IMsTscAxEvents_OnConnectedEventHandler
                public virtual void OnConnected()
                {
                    System.EventArgs e = new System.EventArgs();
                    parent.RaiseOnConnected(parent, e);
                }

                //IMsTscAxEvents_OnLoginCompleteEventHandler
                public virtual void OnLoginComplete()
                {
                    System.EventArgs e = new System.EventArgs();
                    parent.RaiseOnLoginComplete(parent, e);
                }

                //IMsTscAxEvents_OnDisconnectedEventHandler
                public virtual void OnDisconnected(int discReason)
                {
                    // The disconnect reason code is passed through unchanged, so handlers get the
                    // raw integer that the control reported.
                    IMsTscAxEvents_OnDisconnectedEvent e = new IMsTscAxEvents_OnDisconnectedEvent(discReason);
                    parent.RaiseOnDisconnected(parent, e);
                }

                //IMsTscAxEvents_OnEnterFullScreenModeEventHandler
                public virtual void OnEnterFullScreenMode()
                {
                    System.EventArgs e = new System.EventArgs();
                    parent.RaiseOnEnterFullScreenMode(parent, e);
                }

                //IMsTscAxEvents_OnLeaveFullScreenModeEventHandler
                public virtual void OnLeaveFullScreenMode()
                {
                    System.EventArgs e = new System.EventArgs();
                    parent.RaiseOnLeaveFullScreenMode(parent, e);
                }

                //IMsTscAxEvents_OnChannelReceivedDataEventHandler
                public virtual void OnChannelReceivedData(string chanName, string data)
                {
                    // The channel name and data string are both forwarded as received. A handler
                    // can therefore tell apart traffic from several virtual channels through this
                    // single event.
                    IMsTscAxEvents_OnChannelReceivedDataEvent e = new IMsTscAxEvents_OnChannelReceivedDataEvent(chanName, data);
                    parent.RaiseOnChannelReceivedData(parent, e);
                }

                //IMsTscAxEvents_OnRequestGoFullScreenEventHandler
                public virtual void OnRequestGoFullScreen()
                {
                    System.EventArgs e = new System.EventArgs();
                    parent.RaiseOnRequestGoFullScreen(parent, e);
                }

                //IMsTscAxEvents_OnRequestLeaveFullScreenEventHandler
                public virtual void OnRequestLeaveFullScreen()
                {
                    System.EventArgs e = new System.EventArgs();
                    parent.RaiseOnRequestLeaveFullScreen(parent, e);
                }

                //IMsTscAxEvents_OnFatalErrorEventHandler
                public virtual void OnFatalError(int errorCode)
                {
                    // Like the warning and logon-error callbacks, this wraps a single integer code
                    // without interpreting it.
                    IMsTscAxEvents_OnFatalErrorEvent e = new IMsTscAxEvents_OnFatalErrorEvent(errorCode);
                    parent.RaiseOnFatalError(parent, e);
                }

                //IMsTscAxEvents_OnWarningEventHandler
                public virtual void OnWarning(int warningCode)
                {
                    IMsTscAxEvents_OnWarningEvent e = new IMsTscAxEvents_OnWarningEvent(warningCode);
                    parent.RaiseOnWarning(parent, e);
                }

                //IMsTscAxEvents_OnRemoteDesktopSizeChangeEventHandler
                public virtual void OnRemoteDesktopSizeChange(int width, int height)
                {
                    // Width and height are forwarded in the order the control supplied them.
                    IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent e = new IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(width, height);
                    parent.RaiseOnRemoteDesktopSizeChange(parent, e);
                }

                //IMsTscAxEvents_OnIdleTimeoutNotificationEventHandler
                public virtual void OnIdleTimeoutNotification()
                {
                    System.EventArgs e = new System.EventArgs();
                    parent.RaiseOnIdleTimeoutNotification(parent, e);
                }

                //IMsTscAxEvents_OnRequestContainerMinimizeEventHandler
                public virtual void OnRequestContainerMinimize()
                {
                    System.EventArgs e = new System.EventArgs();
                    parent.RaiseOnRequestContainerMinimize(parent, e);
                }

                //IMsTscAxEvents_OnConfirmCloseEventHandler
                public virtual bool OnConfirmClose()
                {
                    // The args object is created with no constructor arguments. Any answer comes
                    // from the parent's handlers through the return value of RaiseOnConfirmClose.
                    IMsTscAxEvents_OnConfirmCloseEvent e = new IMsTscAxEvents_OnConfirmCloseEvent();
                    bool _cancel = parent.RaiseOnConfirmClose(parent, e);
                    // Whatever the parent returns becomes the COM method's result, so the
                    // subscribed handlers decide the outcome the control receives.
                    return _cancel;
                    
                }

                //IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler
                public virtual bool OnReceivedTSPublicKey(string publicKey)
                {
                    // The public key string is handed to subscribers as is.
                    IMsTscAxEvents_OnReceivedTSPublicKeyEvent e = new IMsTscAxEvents_OnReceivedTSPublicKeyEvent(publicKey);
                    bool validate = parent.RaiseOnReceivedTSPublicKey(parent, e);
                    // The bool from the parent is returned directly to the control. If no handler
                    // changes it, the result is whatever default the parent's Raise method
                    // produces.
                    return validate;
                }

                /// <summary>
                /// Unlike the other callbacks, this one returns an AutoReconnectContinueState
                /// chosen by the parent. Both the disconnect reason and the attempt count are
                /// forwarded, so a handler can base its choice on how many attempts have been made,
                /// for example stopping once attemptCount reaches 3.
                /// </summary>
                public virtual MSTSCLib.AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount)
                {
                        IMsTscAxEvents_OnAutoReconnectingEvent e = new IMsTscAxEvents_OnAutoReconnectingEvent(disconnectReason, attemptCount);
                        var result = parent.RaiseOnAutoReconnecting(parent, e);
                        return result;
                }

                /// <summary>
                /// The displayed and dismissed notifications form a pair, and both carry no data.
                /// </summary>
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
                /// Forwards the program name, the RemoteProgramResult value and the executable flag
                /// together in one args object, with no checks applied.
                /// </summary>
                public virtual void OnRemoteProgramResult(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable)
                {
                        IMsTscAxEvents_OnRemoteProgramResultEvent e = new IMsTscAxEvents_OnRemoteProgramResultEvent(bstrRemoteProgram, lError, vbIsExecutable);
                        parent.RaiseOnRemoteProgramResult(parent, e);
                }
                /// <summary>
                /// The display flag and the unsigned display-information value go to subscribers
                /// exactly as received.
                /// </summary>
                public virtual void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation)
                {
                        IMsTscAxEvents_OnRemoteProgramDisplayedEvent e= new IMsTscAxEvents_OnRemoteProgramDisplayedEvent(vbDisplayed,uDisplayInformation);
                        parent.RaiseOnRemoteProgramDisplayed(parent, e);
                }

                public virtual void OnLogonError(int lError)
                {
                        IMsTscAxEvents_OnLogonErrorEvent e = new IMsTscAxEvents_OnLogonErrorEvent(lError);
                        parent.RaiseOnLogonError(parent, e);
                }

                /// <summary>
                /// The direction value is forwarded as an int without any mapping.
                /// </summary>
                public virtual void OnFocusReleased(int iDirection)
                {
                    IMsTscAxEvents_OnFocusReleasedEvent e = new IMsTscAxEvents_OnFocusReleasedEvent(iDirection);
                    parent.RaiseOnFocusReleased(parent, e);
                }
        	    public virtual void OnUserNameAcquired(string bstrUserName)
	            {
                    // The acquired user name string is passed through unchanged.
                    IMsTscAxEvents_OnUserNameAcquiredEvent e = new IMsTscAxEvents_OnUserNameAcquiredEvent(bstrUserName);
                    parent.RaiseOnUserNameAcquired(parent, e);
	            }
                public virtual void OnMouseInputModeChanged(bool fMouseModeRelative)
                {
                        // The bool tells subscribers whether the mouse mode is now relative.
                        IMsTscAxEvents_OnMouseInputModeChangedEvent e = new IMsTscAxEvents_OnMouseInputModeChangedEvent(fMouseModeRelative);
                        parent.RaiseOnMouseInputModeChanged(parent, e);
                }
                public virtual void OnServiceMessageRecieved(string serviceMessage)
                {
                        // The member and event-args names keep the spelling used by the parent's
                        // Raise method, and must stay matched for the call to compile.
                        IMsTscAxEvents_OnServiceMessageRecievedEvent e = new IMsTscAxEvents_OnServiceMessageRecievedEvent(serviceMessage);
                        parent.RaiseOnServiceMessageRecieved(parent, e);
                }

        }
}
