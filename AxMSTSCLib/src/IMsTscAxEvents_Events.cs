/*
 * Switches off the compiler's missing-XML-comment warning, CS1591, for these public types, then
 * gives 15 of the 26 events a class of their own, which handlers receive as e. The fields are
 * plain mutable public fields, and nothing validates them. Null strings and negative or zero
 * numbers are stored exactly as the control sent them. The raise methods do not read these objects
 * after the handlers run, so an answer reaches the control only through a handler's return value.
 */
#pragma warning disable 1591

namespace AxMSTSCLib {

    // The data of each IMsTscAxEvents event that carries any: the multicasters wrap the control's
    // arguments in these, one public field each, named as the interface's parameter.

    public class IMsTscAxEvents_OnDisconnectedEvent {
        public int discReason;

        public IMsTscAxEvents_OnDisconnectedEvent(int discReason) {
            this.discReason = discReason;
        }
    }

    public class IMsTscAxEvents_OnChannelReceivedDataEvent {
        public string chanName;
        public string data;

        public IMsTscAxEvents_OnChannelReceivedDataEvent(string chanName, string data) {
            this.chanName = chanName;
            this.data = data;
        }
    }

    public class IMsTscAxEvents_OnFatalErrorEvent {
        public int errorCode;

        public IMsTscAxEvents_OnFatalErrorEvent(int errorCode) {
            this.errorCode = errorCode;
        }
    }

    public class IMsTscAxEvents_OnWarningEvent {
        public int warningCode;

        public IMsTscAxEvents_OnWarningEvent(int warningCode) {
            this.warningCode = warningCode;
        }
    }

    public class IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent {
        public int width;
        public int height;

        public IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent(int width, int height) {
            this.width = width;
            this.height = height;
        }
    }

    /// <summary>
    /// This class has no fields, yet the confirm-close handler still receives an instance of it.
    /// The handler's yes-or-no answer is its return value, not anything stored here.
    /// </summary>
    public class IMsTscAxEvents_OnConfirmCloseEvent {
        public IMsTscAxEvents_OnConfirmCloseEvent() {
        }
    }

    public class IMsTscAxEvents_OnReceivedTSPublicKeyEvent {
        public string publicKey;

        public IMsTscAxEvents_OnReceivedTSPublicKeyEvent(string publicKey) {
            this.publicKey = publicKey;
        }
    }

    /// <summary>
    /// Both counts are stored as given. A handler that wants to stop after a number of tries
    /// compares attemptCount itself; the tests pass 3 and read 3 back from this field.
    /// </summary>
    public class IMsTscAxEvents_OnAutoReconnectingEvent {
        public int disconnectReason;
        public int attemptCount;

        public IMsTscAxEvents_OnAutoReconnectingEvent(int disconnectReason, int attemptCount) {
            this.disconnectReason = disconnectReason;
            this.attemptCount = attemptCount;
        }
    }

    /// <summary>
    /// lError is typed as the RemoteProgramResult enum, but a value outside its eight named members
    /// still fits, since a C# enum holds any value of its underlying type.
    /// </summary>
    public class IMsTscAxEvents_OnRemoteProgramResultEvent {
        public string bstrRemoteProgram;
        public MSTSCLib.RemoteProgramResult lError;
        public bool vbIsExecutable;

        public IMsTscAxEvents_OnRemoteProgramResultEvent(string bstrRemoteProgram, MSTSCLib.RemoteProgramResult lError, bool vbIsExecutable) {
            this.bstrRemoteProgram = bstrRemoteProgram;
            this.lError = lError;
            this.vbIsExecutable = vbIsExecutable;
        }
    }

    /// <summary>
    /// uDisplayInformation keeps its uint type end to end, so a value above int.MaxValue, such as
    /// 3000000000, is kept as is rather than becoming negative.
    /// </summary>
    public class IMsTscAxEvents_OnRemoteProgramDisplayedEvent {
        public bool vbDisplayed;
        public uint uDisplayInformation;

        public IMsTscAxEvents_OnRemoteProgramDisplayedEvent(bool vbDisplayed, uint uDisplayInformation) {
            this.vbDisplayed = vbDisplayed;
            this.uDisplayInformation = uDisplayInformation;
        }
    }

    public class IMsTscAxEvents_OnLogonErrorEvent {
        public int lError;

        public IMsTscAxEvents_OnLogonErrorEvent(int lError) {
            this.lError = lError;
        }
    }

    public class IMsTscAxEvents_OnFocusReleasedEvent {
        public int iDirection;

        public IMsTscAxEvents_OnFocusReleasedEvent(int iDirection) {
            this.iDirection = iDirection;
        }
    }

    public class IMsTscAxEvents_OnUserNameAcquiredEvent {
        public string bstrUserName;

        public IMsTscAxEvents_OnUserNameAcquiredEvent(string bstrUserName) {
            this.bstrUserName = bstrUserName;
        }
    }

    public class IMsTscAxEvents_OnMouseInputModeChangedEvent {
        public bool fMouseModeRelative;

        public IMsTscAxEvents_OnMouseInputModeChangedEvent(bool fMouseModeRelative) {
            this.fMouseModeRelative = fMouseModeRelative;
        }
    }

    public class IMsTscAxEvents_OnServiceMessageRecievedEvent {
        public string serviceMessage;

        public IMsTscAxEvents_OnServiceMessageRecievedEvent(string serviceMessage) {
            this.serviceMessage = serviceMessage;
        }
    }
}
#pragma warning restore 1591
