/*
 * Handler signature receiving a sender and the channel-data event arguments.
 */
#pragma warning disable 1591

namespace AxMSTSCLib {
    
    
    public delegate void IMsTscAxEvents_OnChannelReceivedDataEventHandler(object sender, IMsTscAxEvents_OnChannelReceivedDataEvent e);
}
#pragma warning restore 1591
