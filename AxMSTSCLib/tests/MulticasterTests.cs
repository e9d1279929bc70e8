/*
 * Runs the same two xUnit theories against each control listed in Controls. Create builds a
 * control with Activator, finds its multicaster by name and constructs it with the control as
 * parent, so the test can call the sink directly instead of the ActiveX control calling it. One
 * theory checks that sender and arguments reach handlers intact. The other checks the three
 * answering events, first with no handlers and then with handlers that give non-default answers.
 */
using System;
using AxMSTSCLib;
using MSTSCLib;
using Xunit;

public class MulticasterTests
{
    /// <summary>
    /// A new control class needs an entry here, or its multicaster is never exercised by these
    /// theories.
    /// </summary>
    public static readonly TheoryData<Type> Controls = new TheoryData<Type>
    {
        typeof(AxMsRdpClient2), typeof(AxMsRdpClient2a), typeof(AxMsRdpClient2NotSafeForScripting),
        typeof(AxMsRdpClient3a), typeof(AxMsRdpClient3NotSafeForScripting), typeof(AxMsRdpClient4a),
        typeof(AxMsRdpClient4NotSafeForScripting), typeof(AxMsRdpClient5), typeof(AxMsRdpClient5NotSafeForScripting),
        typeof(AxMsRdpClient6), typeof(AxMsRdpClient6NotSafeForScripting), typeof(AxMsRdpClient7),
        typeof(AxMsRdpClient7NotSafeForScripting),
    };

    // The control and the sink that the ActiveX control would call: the control's own multicaster.
    static AxMsRdpClientEventsHost Create(Type controlType, out IMsTscAxEvents sink)
    {
        AxMsRdpClientEventsHost control = (AxMsRdpClientEventsHost)Activator.CreateInstance(controlType);
        // Passing true makes GetType throw when no type with that exact name exists in the
        // control's assembly, so a missing or misnamed multicaster fails here rather than yielding
        // null.
        Type multicaster = controlType.Assembly.GetType(controlType.FullName + "EventMulticaster", true);
        // Activator picks the constructor that takes the control. The cast fails if the
        // multicaster does not implement IMsTscAxEvents.
        sink = (IMsTscAxEvents)Activator.CreateInstance(multicaster, control);
        return control;
    }

    [Theory]
    [MemberData(nameof(Controls))]
    public void EventsReachTheHandlersWithTheControlAsSenderAndTheirData(Type controlType)
    {
        IMsTscAxEvents sink;
        AxMsRdpClientEventsHost control = Create(controlType, out sink);
        object connectingSender = null;
        IMsTscAxEvents_OnRemoteProgramResultEvent result = null;
        control.OnConnecting += (sender, e) => connectingSender = sender;
        control.OnRemoteProgramResult += (sender, e) => { Assert.Same(control, sender); result = e; };

        sink.OnConnecting();
        sink.OnRemoteProgramResult("notepad.exe", RemoteProgramResult.remoteAppResultNotInWhitelist, true);

        Assert.Same(control, connectingSender);
        Assert.Equal("notepad.exe", result.bstrRemoteProgram);
        Assert.Equal(RemoteProgramResult.remoteAppResultNotInWhitelist, result.lError);
        Assert.True(result.vbIsExecutable);
    }

    [Theory]
    [MemberData(nameof(Controls))]
    public void AnsweringEventsReturnTheHandlersAnswerElseTheirDefault(Type controlType)
    {
        IMsTscAxEvents sink;
        AxMsRdpClientEventsHost control = Create(controlType, out sink);
        // These run before any handler is attached, so they check the default answers from the
        // raise methods.
        Assert.True(sink.OnConfirmClose());
        Assert.True(sink.OnReceivedTSPublicKey("key"));
        Assert.Equal(AutoReconnectContinueState.autoReconnectContinueAutomatic, sink.OnAutoReconnecting(1, 1));

        string publicKey = null;
        int attemptCount = 0;
        control.OnConfirmClose += (sender, e) => false;
        control.OnReceivedTSPublicKey += (sender, e) => { publicKey = e.publicKey; return false; };
        control.OnAutoReconnecting += (sender, e) => { attemptCount = e.attemptCount; return AutoReconnectContinueState.autoReconnectContinueManual; };

        Assert.False(sink.OnConfirmClose());
        Assert.False(sink.OnReceivedTSPublicKey("30-82"));
        // The 264 and 3 passed here reach the handler, which records attemptCount 3 and returns
        // manual, overriding the automatic default.
        Assert.Equal(AutoReconnectContinueState.autoReconnectContinueManual, sink.OnAutoReconnecting(264, 3));
        Assert.Equal("30-82", publicKey);
        Assert.Equal(3, attemptCount);
    }
}
