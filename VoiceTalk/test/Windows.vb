Imports System.Reflection

''' <summary>
''' Opens MainForm windows on the test's thread, waits while pumping their messages, and answers
''' each MsgBox through a timer that records its text and clicks a button.
''' </summary>
Friend NotInheritable Class Windows
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The button clicked in a Yes/No box; a box without it gets its first button.</summary>
    Public Answer As DialogResult = DialogResult.Yes
    ''' <summary>Runs once, when the next box is open and before it is answered.</summary>
    Public BeforeAnswer As Action
    Private ReadOnly Opened As New List(Of MainForm)
    Private ReadOnly Answered As New HashSet(Of Form)
    Private WithEvents Answerer As New Timer With {.Interval = 50}

    Public Sub New(licensed As Boolean)
        Stubs.VelveRoEngine.Licensed = licensed
        Answerer.Start()
    End Sub

    Public Function Open(listenPort As Integer, Optional online As Boolean = True) As MainForm
        Dim window As New MainForm
        window.TxtListenPort.Text = listenPort.ToString()
        window.Show()
        Opened.Add(window)
        If online Then window.BtnOnline.PerformClick()
        Return window
    End Function

    ''' <summary>Types the callee's address into the caller's remote settings.</summary>
    Public Shared Sub Address(caller As MainForm, calleePort As Integer)
        caller.ComboRemoteIP.Text = "127.0.0.1"
        caller.TxtRemotPort.Text = calleePort.ToString()
    End Sub

    ''' <summary>Clicks Start Conversation and waits until the call is answered or fails.</summary>
    Public Sub StartConversation(caller As MainForm, calleePort As Integer)
        Dim before = caller.EditStatus.Text
        Address(caller, calleePort)
        caller.BtnStartConversation.PerformClick()
        WaitUntil(Function() caller.EditStatus.Text <> before AndAlso Not caller.EditStatus.Text.StartsWith("Connecting"))
    End Sub

    Public Sub Pump(milliseconds As Integer)
        Dim until = Date.Now.AddMilliseconds(milliseconds)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

    Public Sub WaitUntil(condition As Func(Of Boolean), Optional seconds As Integer = 10)
        Dim deadline = Date.Now.AddSeconds(seconds)
        While Not condition()
            Assert.True(Date.Now < deadline, "timed out; messages: " & String.Join(" | ", Messages))
            Pump(10)
        End While
    End Sub

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso Not TypeOf f Is MainForm).ToList()
            If Not Answered.Add(box) Then Continue For
            Messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
            Dim before = BeforeAnswer
            BeforeAnswer = Nothing
            If before IsNot Nothing Then before()
            Dim buttons = box.Controls.OfType(Of Button)()
            Dim chosen = buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer.ToString())
            If chosen Is Nothing Then chosen = buttons.First()
            chosen.PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Dispose()
        For Each window In Opened
            window.Close()
        Next
    End Sub
End Class
