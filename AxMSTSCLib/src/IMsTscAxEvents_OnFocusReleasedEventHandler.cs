/*
 * Handler signature receiving a sender and the focus-released event arguments.
 */
#pragma warning disable 1591

namespace AxMSTSCLib {
    
    
    public delegate void IMsTscAxEvents_OnFocusReleasedEventHandler(object sender, IMsTscAxEvents_OnFocusReleasedEvent e);
}
#pragma warning restore 1591
