' Drives a single VelveRoExV2 control from form event handlers. Buttons, check boxes and sliders
' call its methods, and its OnText, OnStatus, OnConnection and OnAddConference events write back
' into the message list, the status box and Yes/No prompts. Most calls return a value held as
' Object and compared with False; on failure, ErrorMessages reads GetLastError and shows the
' matching message. Online has to be clicked first: it sets the licence key, calls Initialize with
' the listen port and seeds both volume sliders, and error 10 tells the user this when other calls
' are made before it. Volumes move between the sliders and the control through a fixed factor of
' 25, and a timer switches traffic pictures from the inbound and outbound data rates.
Imports AxBrimeRel

''' <summary>
''' Main window that drives one VelveRo control for calls, conference, text chat, volume and
''' recording. The control's results are kept in Object variables, so the comparisons here rely
''' on Option Strict Off.
''' </summary>
Public Class MainForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ' Main entry point for application
    <STAThread()> Public Shared Sub Main()
        ' STAThread is needed because Windows Forms and ActiveX controls must run on a
        ' single-threaded apartment thread.
        Application.Run(New MainForm)
    End Sub

    ' processing for component error handling
    Private Sub ErrorMessages()
        ' Each code has its own If, so one message appears for each value from 10 through 25, and
        ' none appears for any other value.
        Dim errorVal As Object
        errorVal = VelveRoExV2.GetLastError
        If errorVal = 10 Then MsgBox("You are not Online, please click the 'Online' button first")
        If errorVal = 11 Then MsgBox("You are already in the call, please disconnect it first")
        If errorVal = 12 Then MsgBox("Conversation is alreading connecting, please disconnect it first")
        If errorVal = 13 Then MsgBox("Cann't access Input/Mic device or device is already in use")
        If errorVal = 14 Then MsgBox("Cann't access Output/Speaker device or device is already in use")
        If errorVal = 15 Then MsgBox("Invalid IP and Port to Accept this call")
        If errorVal = 16 Then MsgBox("Local communication port could not be opened or Port is already in use")
        If errorVal = 17 Then MsgBox("Invalid License Key")
        If errorVal = 18 Then MsgBox("Recording Media Initialization Error")
        If errorVal = 19 Then MsgBox("Cannot open the recording channel")
        If errorVal = 20 Then MsgBox("Cannot open the file")
        If errorVal = 21 Then MsgBox("Already adding into the conference")
        If errorVal = 22 Then MsgBox("Already in the conversation")
        If errorVal = 23 Then MsgBox("Please start the conversation first by clicking 'Start Conversation' button, then you can add more persons into the conversation")
        If errorVal = 24 Then MsgBox("Voice compression manager intialization error")
        If errorVal = 25 Then MsgBox("Task manager intialization error")
    End Sub

    Private Sub BtnOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOnline.Click
        Dim returnVal As System.Object

        ' The key is set again before Initialize on every click. A False result from Initialize
        ' stops the handler here and leaves the sliders unchanged.
        VelveRoExV2.SetLicenceKey("EVALUATE")
        ' CInt raises an exception on text that is not a whole number, so in that case Initialize
        ' is never called.
        returnVal = VelveRoExV2.Initialize(CInt(TxtListenPort.Text))
        If returnVal = False Then
            ErrorMessages()
            Exit Sub
        End If

        returnVal = VelveRoExV2.GetSpkVolume
        ' The control's volume is divided by 25 to fit the slider scale, so a reading of 100 puts
        ' the slider at 4.
        SliderSpkVol.Value = returnVal / 25

        returnVal = VelveRoExV2.GetMicVolume
        SliderMicVol.Value = returnVal / 25

        MsgBox("You are online now!")

    End Sub

    Private Sub BtnOffline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOffline.Click
        VelveRoExV2.UnInitialize()
    End Sub

    Private Sub ChkBusyState_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBusyState.CheckedChanged
        ' This runs for clicks and for any code that changes Checked, and it sets the control's
        ' busy state to match the box.
        If ChkBusyState.Checked = True Then
            VelveRoExV2.EnableBusyState()
        Else
            VelveRoExV2.DisableBusyState()
        End If
    End Sub

    Private Sub ChkUnavailable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkUnavailable.CheckedChanged
        ' The not-available state follows the box the same way as the busy state.
        If ChkUnavailable.Checked = True Then
            VelveRoExV2.EnableNotAvailableState()
        Else
            VelveRoExV2.DisableNotAvailableState()
        End If
    End Sub

    Private Sub CheckSpkMute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckSpkMute.CheckedChanged
        Dim returnVal As Object

        ' The box's Checked value is passed straight to the control: ticking the box passes True
        ' and clearing it passes False.
        returnVal = VelveRoExV2.MuteSpk(CheckSpkMute.Checked)
        If returnVal = False Then
            ErrorMessages()
        End If
    End Sub

    Private Sub CheckMuteMic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMuteMic.CheckedChanged
        Dim returnVal As Object

        returnVal = VelveRoExV2.MuteMic(CheckMuteMic.Checked)
        If returnVal = False Then
            ErrorMessages()
        End If
    End Sub

    Private Sub BtnSendText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSendText.Click

        Dim returnVal As System.Object

        ' Empty text is dropped without calling the control.
        If EditTextSend.Text = "" Then Exit Sub

        returnVal = VelveRoExV2.SendTxtMsg(EditTextSend.Text)
        If returnVal = False Then
            ErrorMessages()
        Else
            ' The local echo and the clearing happen only on success, so after a failure the text
            ' stays in the box for another try.
            ListReceiveMsg.Items.Add("You: " & EditTextSend.Text)
            EditTextSend.Text = ""
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim returnVal As System.Object

        returnVal = VelveRoExV2.GetInBoundDataRate()
        ' Each direction swaps a pair of pictures. A zero rate hides PicRx and shows PicRxB, and
        ' any other value does the reverse; the outbound rate does the same with PicTx and PicTxB
        ' below.
        If returnVal = 0 Then
            PicRx.Visible = False
            PicRxB.Visible = True
        Else
            PicRx.Visible = True
            PicRxB.Visible = False
        End If

        returnVal = VelveRoExV2.GetOutBoundDataRate()
        If returnVal = 0 Then
            PicTx.Visible = False
            PicTxB.Visible = True
        Else
            PicTx.Visible = True
            PicTxB.Visible = False
        End If
    End Sub

    Private Sub SliderMicVol_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SliderMicVol.Change
        Dim returnVal As Object

        ' The slider position is multiplied by 25 to get the control's volume, so position 3 sends
        ' 75. This reverses the division in BtnOnline_Click.
        returnVal = VelveRoExV2.SetMicVolume(SliderMicVol.Value * 25)
        If returnVal = False Then
            ErrorMessages()
        End If
    End Sub

    Private Sub SliderSpkVol_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SliderSpkVol.Change
        Dim returnVal As Object

        ' This uses the same scaling as the microphone slider, so position 4 sends 100.
        returnVal = VelveRoExV2.SetSpkVolume(SliderSpkVol.Value * 25)
        If returnVal = False Then
            ErrorMessages()
        End If
    End Sub

    Private Sub BtnStartConversation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStartConversation.Click
        Dim returnVal As Object

        ' The address comes from the combo text and the port from TxtRemotPort. EditStatus is not
        ' set here; it changes only in OnStatusEvent and BtnEndConversation_Click.
        returnVal = VelveRoExV2.Connect(ComboRemoteIP.Text, CInt(TxtRemotPort.Text), 20)
        If returnVal = False Then
            ErrorMessages()
        Else
            ' The typed address is added after each successful call with no duplicate check, so
            ' calling the same address twice lists it twice.
            ComboRemoteIP.Items.Add(ComboRemoteIP.Text)
        End If
    End Sub

    Private Sub BtnEndConversation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEndConversation.Click
        VelveRoExV2.Disconnect()
        ' The status text is cleared right after Disconnect, whatever that call did.
        EditStatus.Text = ""
    End Sub

    Private Sub BtnAddConversation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddConversation.Click
        Dim returnVal As Object

        ' This uses the same address and port fields as Connect. Going by error 23, the control
        ' expects a conversation to be running first.
        returnVal = VelveRoExV2.AddInConf(ComboRemoteIP.Text, CInt(TxtRemotPort.Text), 20)
        If returnVal = False Then
            ErrorMessages()
        Else
            ComboRemoteIP.Items.Add(ComboRemoteIP.Text)
        End If
    End Sub

    Private Sub VelveRoExV2_OnTextEvent(ByVal sender As System.Object, ByVal e As AxBrimeRel._DVelveRoExV2Events_OnTextEventEvent) Handles VelveRoExV2.OnTextEvent
        ' Incoming messages are listed as "address: text", next to the "You: " lines added by
        ' BtnSendText_Click.
        ListReceiveMsg.Items.Add(e.iP & ": " & e.textMsg)
    End Sub

    Private Sub VelveRoExV2_OnStatusEvent(ByVal sender As System.Object, ByVal e As AxBrimeRel._DVelveRoExV2Events_OnStatusEventEvent) Handles VelveRoExV2.OnStatusEvent
        ' Each code has its own If, so any code outside 50 to 62 leaves EditStatus as it was.
        ' Codes 55, 56 and 57 are the only messages that leave out the address.
        If e.statusCode = 50 Then EditStatus.Text = "Failed to connect to Person [IP: " & e.iP & "]"

        If e.statusCode = 51 Then EditStatus.Text = "Connecting to Person [IP: " & e.iP & "]"

        If e.statusCode = 52 Then EditStatus.Text = "Connection lost to Person [IP: " & e.iP & "]"

        If e.statusCode = 53 Then EditStatus.Text = "Successfully connected to Person [IP: " & e.iP & "]" & ", you may start conversation now"

        If e.statusCode = 54 Then EditStatus.Text = "Conversation closed by the Person [IP: " & e.iP & "]"

        If e.statusCode = 55 Then EditStatus.Text = "Person to which you are trying to connect is busy"

        If e.statusCode = 56 Then EditStatus.Text = "Person to which you are trying to connect is not available"

        If e.statusCode = 57 Then EditStatus.Text = "Conversation request cancelled by the other party"

        If e.statusCode = 58 Then EditStatus.Text = "Person [IP: " & e.iP & "]" & " is already having the conversation"

        If e.statusCode = 59 Then EditStatus.Text = "Adding Person [IP: " & e.iP & "]" & " in the conversation"

        If e.statusCode = 60 Then EditStatus.Text = "Successfully Added Person [IP: " & e.iP & "]" & " in the conversation"

        If e.statusCode = 61 Then EditStatus.Text = "Person [IP: " & e.iP & "]" & " has cancelled the add conference request"

        If e.statusCode = 62 Then EditStatus.Text = "Adding Person [IP: " & e.iP & "]" & " in conversation failed"
    End Sub

    Private Sub VelveRoExV2_OnConnectionEvent(ByVal sender As System.Object, ByVal e As AxBrimeRel._DVelveRoExV2Events_OnConnectionEventEvent) Handles VelveRoExV2.OnConnectionEvent
        Dim returnVal As System.Object
        ' MsgBox blocks this handler until the user answers. Its result goes into the same Object
        ' variable that later holds the Accept or Cancel result.
        returnVal = MsgBox("Do you want to accept?", MsgBoxStyle.YesNo, "Internet Call from IP: " & e.iP)

        If returnVal = MsgBoxResult.Yes Then
            ' A failed accept shows the error and exits, so the No branch is skipped.
            returnVal = VelveRoExV2.AcceptIncomingCall(e.iP, e.port, 15)
            If returnVal = False Then
                ErrorMessages()
                Exit Sub
            End If
        End If

        ' returnVal now holds the Accept result when the user chose Yes, a Boolean and never MsgBoxResult.No, so
        ' Cancel runs only after No.
        If returnVal = MsgBoxResult.No Then
            ' This rejects the call, using the address and port carried by the event.
            returnVal = VelveRoExV2.CancelIncomingCall(e.iP, e.port)
            If returnVal = False Then
                ErrorMessages()
            Else
            End If
        Else
        End If
    End Sub

    Private Sub VelveRoExV2_OnAddConferenceEvent(ByVal sender As System.Object, ByVal e As AxBrimeRel._DVelveRoExV2Events_OnAddConferenceEventEvent) Handles VelveRoExV2.OnAddConferenceEvent
        Dim returnVal As System.Object
        ' The prompt title shows the address of the peer asking to add this side to a conference.
        returnVal = MsgBox("Add Conference Request: Do you want to accept?", MsgBoxStyle.YesNo, "Internet Call from IP: " & e.iP)

        ' Same flow as an incoming call. After a Yes, returnVal holds the
        ' Accept result, so Cancel runs only after No.
        If returnVal = MsgBoxResult.Yes Then
            ' A failed accept shows the error and leaves before the No check.
            returnVal = VelveRoExV2.AcceptAddInConf(e.iP, e.port, 15)
            If returnVal = False Then
                ErrorMessages()
                Exit Sub
            End If
        End If

        If returnVal = MsgBoxResult.No Then
            ' This rejects the conference request with the event's address and port.
            returnVal = VelveRoExV2.CancelAddInConf(e.iP, e.port)
            If returnVal = False Then
                ErrorMessages()
            Else
            End If
        Else
        End If
    End Sub

    Private Sub ChkStartRecording_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkStartRecording.CheckedChanged
        ' Recording follows the box: ticking it starts recording and clearing it stops recording.
        If ChkStartRecording.Checked = True Then
            VelveRoExV2.StartRecording()
        Else
            VelveRoExV2.StopRecording()
        End If
    End Sub

    Private Sub BtnResetRecordBuffer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnResetRecordBuffer.Click
        ' Reset does not depend on the check box, so it can run whether recording is on or off.
        VelveRoExV2.ResetRecording()
    End Sub

    Private Sub BtnSaveToWave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveToWave.Click
        Dim returnVal As Object
        ' The file name is passed exactly as typed, so an empty box still reaches the control. A
        ' failure such as error 20 is reported through ErrorMessages.
        returnVal = VelveRoExV2.SaveRecordingToFile(TxtSaveFileName.Text)
        If returnVal = False Then
            ErrorMessages()
        Else
            MsgBox("Saved Successfully!")
        End If
    End Sub
End Class
