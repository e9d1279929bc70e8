/*
 * Handler signature receiving a sender and the disconnection event arguments.
 */
#pragma warning disable 1591

namespace AxMSTSCLib {
    
    
    public delegate void IMsTscAxEvents_OnDisconnectedEventHandler(object sender, IMsTscAxEvents_OnDisconnectedEvent e);
}
#pragma warning restore 1591
