''' <summary>
''' Checks the Online button in the plain and licensed modes through Stubs.VelveRoEngine.Licensed,
''' which the Windows helper sets. It also checks a port already taken, the Offline button, and how
''' the volume sliders map to the engine's volumes at 25 per slider step.
''' </summary>
Public Class OnlineTests

    <Fact>
    Public Sub OnlineInAPlainRunShowsInvalidLicenseKey()
        ' Without the licence, going online yields only the licence box and no online message.
        Using windows As New Windows(licensed:=False)
            windows.Open(41201)
            Assert.Equal({"Invalid License Key"}, windows.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub OnlineBehindTheLicenceSetsTheSlidersFromTheEngine()
        Using windows As New Windows(licensed:=True)
            Dim window = windows.Open(41202)
            Assert.Equal({"You are online now!"}, windows.Messages)
            ' Slider value is the engine volume integer-divided by 25; for example, 200 gives 8.
            Assert.Equal(window.VelveRoExV2.GetSpkVolume() \ 25, window.SliderSpkVol.Value)
            Assert.Equal(window.VelveRoExV2.GetMicVolume() \ 25, window.SliderMicVol.Value)
            ' Rules out both sides being zero, which would pass the two equalities trivially.
            Assert.NotEqual(0, window.SliderSpkVol.Value)
        End Using
    End Sub

    <Fact>
    Public Sub OnlineOnATakenPortShowsThePortMessage()
        Using windows As New Windows(licensed:=True)
            windows.Open(41203)
            ' A second window on the same listen port cannot open it.
            windows.Open(41203)
            Assert.Equal({"You are online now!", "Local communication port could not be opened or Port is already in use"}, windows.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub OfflineThenACallShowsNotOnline()
        Using windows As New Windows(licensed:=True)
            Dim window = windows.Open(41204)
            window.BtnOffline.PerformClick()
            ' After going offline, a call is refused before any address is used.
            window.BtnStartConversation.PerformClick()
            Assert.Equal("You are not Online, please click the 'Online' button first", windows.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub SlidersSetTheEngineVolumesAtTwentyFiveAStep()
        Using windows As New Windows(licensed:=True)
            Dim window = windows.Open(41205)
            ' Each step is 25 engine units: 3 gives 75 and 8 gives 200.
            window.SliderSpkVol.Value = 3
            window.SliderMicVol.Value = 8
            Assert.Equal(75, window.VelveRoExV2.GetSpkVolume())
            Assert.Equal(200, window.VelveRoExV2.GetMicVolume())
        End Using
    End Sub
End Class
