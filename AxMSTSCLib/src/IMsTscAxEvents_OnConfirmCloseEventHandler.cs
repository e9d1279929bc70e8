/*
 * Handler signature for close confirmation events, returning a bool answer.
 */
#pragma warning disable 1591

namespace AxMSTSCLib {
    
    
    public delegate bool IMsTscAxEvents_OnConfirmCloseEventHandler(object sender, IMsTscAxEvents_OnConfirmCloseEvent e);
}
#pragma warning restore 1591
