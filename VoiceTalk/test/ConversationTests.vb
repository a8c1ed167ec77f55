''' <summary>
''' Drives two or three MainForm windows in one process through the Windows helper, calling over the
''' loopback address and asserting on status texts, message lists, the Rx/Tx images and the text of
''' each box the helper answers. Each test uses its own listen ports, so no listener from one test
''' can clash with another, and disposing the helper closes its windows. StartConversation returns
''' only once the caller's status has left the Connecting state. Anything that reaches the other
''' window later only arrives while messages are pumped, so it is awaited with WaitUntil or Pump.
''' </summary>
Public Class ConversationTests

    ''' <summary>
    ''' Status the caller shows after a successful call; the address is always loopback because
    ''' every window runs in this process.
    ''' </summary>
    Private Const Connected = "Successfully connected to Person [IP: 127.0.0.1], you may start conversation now"

    <Fact>
    Public Sub StartConversationAnsweredYesConnectsAndListsTheAddress()
        Using windows As New Windows(licensed:=True)
            Dim caller = windows.Open(41301)
            windows.Open(41302)
            windows.StartConversation(caller, 41302)
            Assert.Equal(Connected, caller.EditStatus.Text)
            ' After a connected call the remote address appears exactly once in the caller's list.
            Assert.Equal({"127.0.0.1"}, caller.ComboRemoteIP.Items.Cast(Of String)())
            ' Opening both windows produced two online messages, so the last box is the callee's
            ' prompt, which the helper answered Yes by default.
            Assert.Equal("Do you want to accept?", windows.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub StartConversationAnsweredNoShowsTheCancelledStatus()
        Using windows As New Windows(licensed:=True)
            Dim caller = windows.Open(41303)
            Dim callee = windows.Open(41304)
            ' The helper now clicks the No button of the callee's prompt.
            windows.Answer = DialogResult.No
            windows.StartConversation(caller, 41304)
            Assert.Equal("Conversation request cancelled by the other party", caller.EditStatus.Text)
            ' The callee is free again: the next call gets its prompt.
            windows.Answer = DialogResult.Yes
            windows.StartConversation(caller, 41304)
            Assert.Equal(Connected, caller.EditStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BusyAndUnavailableCalleesTurnCallersAway()
        Using windows As New Windows(licensed:=True)
            Dim caller = windows.Open(41305)
            Dim busy = windows.Open(41306)
            Dim unavailable = windows.Open(41307)
            ' Both flags are set on the callees before any call, so each refuses without showing a
            ' prompt.
            busy.ChkBusyState.Checked = True
            unavailable.ChkUnavailable.Checked = True
            windows.StartConversation(caller, 41306)
            Assert.Equal("Person to which you are trying to connect is busy", caller.EditStatus.Text)
            windows.StartConversation(caller, 41307)
            Assert.Equal("Person to which you are trying to connect is not available", caller.EditStatus.Text)
            ' Clearing the flag is enough for the same callee to accept the next call.
            busy.ChkBusyState.Checked = False
            windows.StartConversation(caller, 41306)
            Assert.Equal(Connected, caller.EditStatus.Text)
            ' Three times online, and one prompt: the busy and unavailable callees asked nothing.
            Assert.Equal(4, windows.Messages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub EndConversationClearsTheStatusAndTellsTheOtherSide()
        Using windows As New Windows(licensed:=True)
            Dim caller = windows.Open(41308)
            Dim callee = windows.Open(41309)
            windows.StartConversation(caller, 41309)
            ' The caller's own status clears at once, but the callee's text only changes after
            ' messages are pumped, hence the wait.
            caller.BtnEndConversation.PerformClick()
            Assert.Equal("", caller.EditStatus.Text)
            windows.WaitUntil(Function() callee.EditStatus.Text <> "")
            Assert.Equal("Conversation closed by the Person [IP: 127.0.0.1]", callee.EditStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SendEchoesClearsTheBoxAndReachesTheOtherSide()
        Using windows As New Windows(licensed:=True)
            Dim caller = windows.Open(41310)
            Dim callee = windows.Open(41311)
            windows.StartConversation(caller, 41311)
            caller.EditTextSend.Text = "hello there"
            caller.BtnSendText.PerformClick()
            ' The sender's own line is prefixed "You:", while the receiver's line carries the
            ' sender's address.
            Assert.Equal({"You: hello there"}, caller.ListReceiveMsg.Items.Cast(Of String)())
            Assert.Equal("", caller.EditTextSend.Text)
            windows.WaitUntil(Function() callee.ListReceiveMsg.Items.Count > 0)
            Assert.Equal({"127.0.0.1: hello there"}, callee.ListReceiveMsg.Items.Cast(Of String)())
            ' An empty box is not sent.
            caller.BtnSendText.PerformClick()
            ' Pumping gives any stray message time to arrive, so the counts below would catch it.
            windows.Pump(300)
            Assert.Equal({1, 1}, {caller.ListReceiveMsg.Items.Count, callee.ListReceiveMsg.Items.Count})
        End Using
    End Sub

    <Fact>
    Public Sub AddConversationJoinsAThirdWindowWhoseTextReachesBothOthers()
        Using windows As New Windows(licensed:=True)
            Dim first = windows.Open(41312)
            Dim second = windows.Open(41313)
            Dim third = windows.Open(41314)
            windows.StartConversation(first, 41313)
            first.TxtRemotPort.Text = "41314"
            first.BtnAddConversation.PerformClick()
            windows.WaitUntil(Function() first.EditStatus.Text = "Successfully Added Person [IP: 127.0.0.1] in the conversation")
            ' The third window is asked with its own conference prompt, which the helper answers
            ' Yes.
            Assert.Equal("Add Conference Request: Do you want to accept?", windows.Messages.Last())
            ' Gives every window time to process the join before the third one sends.
            windows.Pump(300)
            third.EditTextSend.Text = "from the third"
            third.BtnSendText.PerformClick()
            windows.WaitUntil(Function() first.ListReceiveMsg.Items.Count > 0 AndAlso second.ListReceiveMsg.Items.Count > 0)
            Assert.Equal({"127.0.0.1: from the third"}, first.ListReceiveMsg.Items.Cast(Of String)())
            Assert.Equal({"127.0.0.1: from the third"}, second.ListReceiveMsg.Items.Cast(Of String)())
        End Using
    End Sub

    <Fact>
    Public Sub RxTxImagesFollowTheSoundAndMutingTheMicIdlesTx()
        Using windows As New Windows(licensed:=True)
            Dim caller = windows.Open(41315)
            Dim callee = windows.Open(41316)
            windows.StartConversation(caller, 41316)
            ' Once sound flows, the idle images hide on both sides, and the active Tx and Rx
            ' images show in their place.
            windows.WaitUntil(Function() Not caller.PicTxB.Visible AndAlso Not caller.PicRxB.Visible AndAlso Not callee.PicRxB.Visible)
            Assert.True(caller.PicTx.Visible AndAlso caller.PicRx.Visible AndAlso callee.PicRx.Visible)
            caller.CheckMuteMic.Checked = True
            ' Muting the mic idles the caller's Tx and the callee's Rx, while the caller still
            ' receives.
            windows.WaitUntil(Function() caller.PicTxB.Visible AndAlso callee.PicRxB.Visible)
            Assert.True(caller.PicRx.Visible AndAlso Not caller.PicTx.Visible)
            caller.BtnEndConversation.PerformClick()
            ' Ending the call idles the caller's Rx and the callee's Tx.
            windows.WaitUntil(Function() caller.PicRxB.Visible AndAlso callee.PicTxB.Visible)
            Assert.Equal("Conversation closed by the Person [IP: 127.0.0.1]", callee.EditStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CallErrorsWhileACallIsPlacedOrHeldAndNoAnswer()
        Using windows As New Windows(licensed:=True)
            Dim caller = windows.Open(41317)
            windows.Open(41318)
            Windows.Address(caller, 41319)
            ' Port 41319 has no listener, so the call stays in the Connecting state.
            caller.BtnStartConversation.PerformClick()
            windows.WaitUntil(Function() caller.EditStatus.Text = "Connecting to Person [IP: 127.0.0.1]")
            ' A second click during connecting is refused with a box instead of starting another
            ' call.
            caller.BtnStartConversation.PerformClick()
            Assert.Equal("Conversation is alreading connecting, please disconnect it first", windows.Messages.Last())
            ' Nobody listens on 41319: the call fails after MainForm's 20 seconds.
            windows.WaitUntil(Function() Not caller.EditStatus.Text.StartsWith("Connecting"), 30)
            Assert.Equal("Failed to connect to Person [IP: 127.0.0.1]", caller.EditStatus.Text)
            ' A real call to the open window follows, so the next click meets the in-call check.
            windows.StartConversation(caller, 41318)
            caller.BtnStartConversation.PerformClick()
            Assert.Equal("You are already in the call, please disconnect it first", windows.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub AcceptingACallThatWasWithdrawnShowsInvalidIpAndPort()
        Using windows As New Windows(licensed:=True)
            Dim caller = windows.Open(41320)
            Dim callee = windows.Open(41321)
            ' The next box is the callee's accept prompt, so the caller hangs up while the callee
            ' is still being asked.
            windows.BeforeAnswer =
                Sub()
                    ' The box disables the other windows of this process; in a process of its own the
                    ' caller stays free.
                    caller.Enabled = True
                    caller.BtnEndConversation.PerformClick()
                    windows.Pump(300)
                End Sub
            Windows.Address(caller, 41321)
            caller.BtnStartConversation.PerformClick()
            ' Two online messages, the prompt, then the error the callee shows when it accepts the
            ' withdrawn call.
            windows.WaitUntil(Function() windows.Messages.Count = 4)
            Assert.Equal("Invalid IP and Port to Accept this call", windows.Messages.Last())
            ' The caller's hang-up still reached the callee's status.
            Assert.Equal("Conversation closed by the Person [IP: 127.0.0.1]", callee.EditStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AddConversationErrors()
        Using windows As New Windows(licensed:=True)
            Dim first = windows.Open(41322)
            windows.Open(41323)
            ' No call is up yet, so adding is refused.
            first.BtnAddConversation.PerformClick()
            Assert.Equal("Please start the conversation first by clicking 'Start Conversation' button, then you can add more persons into the conversation", windows.Messages.Last())
            windows.StartConversation(first, 41323)
            ' The port still names the window already in the call.
            first.BtnAddConversation.PerformClick()
            Assert.Equal("Already in the conversation", windows.Messages.Last())
            ' Nobody listens on 41324, so the add waits.
            first.TxtRemotPort.Text = "41324"
            first.BtnAddConversation.PerformClick()
            windows.WaitUntil(Function() first.EditStatus.Text = "Adding Person [IP: 127.0.0.1] in the conversation")
            ' A second add while the first is still pending is refused.
            first.BtnAddConversation.PerformClick()
            Assert.Equal("Already adding into the conference", windows.Messages.Last())
        End Using
    End Sub
End Class
