/*
 * Handler signature for received public key events, returning a bool answer.
 */
#pragma warning disable 1591

namespace AxMSTSCLib {
    
    
    public delegate bool IMsTscAxEvents_OnReceivedTSPublicKeyEventHandler(object sender, IMsTscAxEvents_OnReceivedTSPublicKeyEvent e);
}
#pragma warning restore 1591
