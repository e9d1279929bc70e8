/*
 * Handler signature receiving a sender and the logon-error event arguments.
 */
#pragma warning disable 1591

namespace AxMSTSCLib {
    
    
    public delegate void IMsTscAxEvents_OnLogonErrorEventHandler(object sender, IMsTscAxEvents_OnLogonErrorEvent e);
}
#pragma warning restore 1591
