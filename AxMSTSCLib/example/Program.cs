/*
 * Attaches handlers to five of the control's events, then wraps the control in its multicaster and
 * fires each event once through IMsTscAxEvents. Every "On..." line is printed by a handler, and
 * every "control got" line shows an answer carried back through a raise method.
 */
using System;
using AxMSTSCLib;
using MSTSCLib;

// Hosts an AxMsRdpClient7NotSafeForScripting and plays the ActiveX control's part: it calls the
// control's multicaster as the control would, and prints what the handlers received and answered.
static class Program
{
    /// <summary>
    /// AxHost's constructor throws ThreadStateException unless the thread is a single-threaded
    /// apartment, so creating rdp below depends on this attribute.
    /// </summary>
    [STAThread]
    static void Main()
    {
        AxMsRdpClient7NotSafeForScripting rdp = new AxMsRdpClient7NotSafeForScripting();
        rdp.OnConnecting += (sender, e) => Console.WriteLine("OnConnecting: sender is the control: " + (sender == rdp));
        rdp.OnDisconnected += (sender, e) => Console.WriteLine("OnDisconnected: discReason = " + e.discReason);
        rdp.OnConfirmClose += (sender, e) => { Console.WriteLine("OnConfirmClose: answering false"); return false; };
        rdp.OnReceivedTSPublicKey += (sender, e) => { Console.WriteLine("OnReceivedTSPublicKey: publicKey = " + e.publicKey + ", answering true"); return true; };
        rdp.OnAutoReconnecting += (sender, e) =>
        {
            Console.WriteLine("OnAutoReconnecting: disconnectReason = " + e.disconnectReason + ", attemptCount = " + e.attemptCount + ", answering autoReconnectContinueStop");
            return AutoReconnectContinueState.autoReconnectContinueStop;
        };

        // The handlers are attached before these calls because the raise methods check for
        // subscribers at call time. Without its handler, OnConfirmClose would print true, the
        // default, instead of false.
        IMsTscAxEvents control = new AxMsRdpClient7NotSafeForScriptingEventMulticaster(rdp);
        control.OnConnecting();
        control.OnDisconnected(264);
        Console.WriteLine("control got from OnConfirmClose: " + control.OnConfirmClose());
        Console.WriteLine("control got from OnReceivedTSPublicKey: " + control.OnReceivedTSPublicKey("30-82-01-0A"));
        Console.WriteLine("control got from OnAutoReconnecting: " + control.OnAutoReconnecting(3, 2));
    }
}
