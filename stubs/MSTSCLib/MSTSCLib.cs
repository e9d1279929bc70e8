// Stand-in for the Remote Desktop ActiveX control's COM interop (MSTSCLib), which only Windows has:
// the event interface that the control calls on its sink, and the two enums that its events carry.
using System.Runtime.InteropServices;

namespace MSTSCLib
{
    /// <summary>
    /// Declares the control's event dispatch interface and the two enums its events pass.
    /// </summary>
    public enum AutoReconnectContinueState
    {
        autoReconnectContinueAutomatic = 0,
        autoReconnectContinueStop = 1,
        autoReconnectContinueManual = 2
    }

    public enum RemoteProgramResult
    {
        remoteAppResultOk = 0,
        remoteAppResultLocked = 1,
        remoteAppResultProtocolError = 2,
        remoteAppResultNotInWhitelist = 3,
        remoteAppResultNetworkPathDenied = 4,
        remoteAppResultFileNotFound = 5,
        remoteAppResultFailure = 6,
        remoteAppResultHookNotLoaded = 7
    }

    /// <summary>
    /// Its methods lack the DispId attributes that the interop assembly imported from the control's
    /// type library gives each event.
    /// </summary>
    [ComImport, Guid("336D5562-EFA8-482E-8CB3-C5C0FC7A7DB6"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IMsTscAxEvents
    {
        void OnConnecting();
        void OnConnected();
        void OnLoginComplete();
        void OnDisconnected(int discReason);
        void OnEnterFullScreenMode();
        void OnLeaveFullScreenMode();
        void OnChannelReceivedData(string chanName, string data);
        void OnRequestGoFullScreen();
        void OnRequestLeaveFullScreen();
        void OnFatalError(int errorCode);
        void OnWarning(int warningCode);
        void OnRemoteDesktopSizeChange(int width, int height);
        void OnIdleTimeoutNotification();
        void OnRequestContainerMinimize();
        bool OnConfirmClose();
        bool OnReceivedTSPublicKey(string publicKey);
        AutoReconnectContinueState OnAutoReconnecting(int disconnectReason, int attemptCount);
        void OnAuthenticationWarningDisplayed();
        void OnAuthenticationWarningDismissed();
        void OnRemoteProgramResult(string bstrRemoteProgram, RemoteProgramResult lError, bool vbIsExecutable);
        void OnRemoteProgramDisplayed(bool vbDisplayed, uint uDisplayInformation);
        void OnLogonError(int lError);
        void OnFocusReleased(int iDirection);
        void OnUserNameAcquired(string bstrUserName);
        void OnMouseInputModeChanged(bool fMouseModeRelative);
        void OnServiceMessageRecieved(string serviceMessage);
    }
}
