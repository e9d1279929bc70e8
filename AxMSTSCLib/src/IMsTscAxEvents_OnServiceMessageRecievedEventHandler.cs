/*
 * Handler signature receiving a sender and the service message event arguments.
 */
#pragma warning disable 1591

namespace AxMSTSCLib {
    
    
    public delegate void IMsTscAxEvents_OnServiceMessageRecievedEventHandler(object sender, IMsTscAxEvents_OnServiceMessageRecievedEvent e);
}
#pragma warning restore 1591
