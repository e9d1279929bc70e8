/*
 * Handler signature for auto-reconnect events that returns an AutoReconnectContinueState value.
 */
#pragma warning disable 1591

namespace AxMSTSCLib {
    
    
    public delegate MSTSCLib.AutoReconnectContinueState IMsTscAxEvents_OnAutoReconnectingEventHandler(object sender, IMsTscAxEvents_OnAutoReconnectingEvent e);
}
#pragma warning restore 1591
