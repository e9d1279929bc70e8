/*
 * Handler signature receiving a sender and the fatal-error event arguments.
 */
#pragma warning disable 1591

namespace AxMSTSCLib {
    
    
    public delegate void IMsTscAxEvents_OnFatalErrorEventHandler(object sender, IMsTscAxEvents_OnFatalErrorEvent e);
}
#pragma warning restore 1591
