Imports System.IO

Public Class RecordingTests

    ''' <summary>Checks the header of a PCM WAV file, 8 kHz 16-bit mono, and gives its samples.</summary>
    Private Shared Function Samples(wave As String) As Short()
        Using reader As New BinaryReader(File.OpenRead(wave))
            Assert.Equal("RIFF", New String(reader.ReadChars(4)))
            Dim riffSize = reader.ReadInt32()
            Assert.Equal("WAVEfmt ", New String(reader.ReadChars(8)))
            ' In WAV order these are the fmt chunk size 16, format 1 (PCM) and 1 channel packed,
            ' 8000 samples per second, 16000 bytes per second, and block align 2 with 16 bits per
            ' sample packed.
            Assert.Equal({16, &H10001, 8000, 16000, &H100002}, Enumerable.Range(0, 5).Select(Function(i) reader.ReadInt32()))
            Assert.Equal("data", New String(reader.ReadChars(4)))
            Dim dataSize = reader.ReadInt32()
            ' The RIFF size counts everything after its own 8 bytes: 36 header bytes plus the
            ' data.
            Assert.Equal(36 + dataSize, riffSize)
            ' The file is the 44-byte header followed by the data, with nothing trailing.
            Assert.Equal(44 + dataSize, reader.BaseStream.Length)
            ' Each 16-bit sample takes 2 bytes, so a data size of 0 gives an empty array.
            Return Enumerable.Range(0, dataSize \ 2).Select(Function(i) reader.ReadInt16()).ToArray()
        End Using
    End Function

    ''' <summary>Records for about a second of a conversation and saves it under a new name.</summary>
    Private Shared Function Record(windows As Windows, window As MainForm) As Short()
        ' The expected length uses the elapsed time, because Pump can overrun its second.
        Dim started = Date.Now
        window.ChkStartRecording.Checked = True
        windows.Pump(1000)
        window.ChkStartRecording.Checked = False
        Dim seconds = (Date.Now - started).TotalSeconds
        Dim recorded = Save(windows, window)
        ' At 8000 samples per second, 1.1 s allows 7040 to 9240 samples.
        Assert.InRange(recorded.Length, seconds * 8000 * 0.8, seconds * 8000 * 1.05)
        Return recorded
    End Function

    ''' <summary>Saves the recording under a new name and gives its samples.</summary>
    Private Shared Function Save(windows As Windows, window As MainForm) As Short()
        ' A fresh name in the temp folder keeps runs from overwriting each other.
        Dim wave = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".wav")
        window.TxtSaveFileName.Text = wave
        window.BtnSaveToWave.PerformClick()
        Assert.Equal("Saved Successfully!", windows.Messages.Last())
        Dim recorded = Samples(wave)
        ' The file is removed once its samples are read.
        File.Delete(wave)
        Return recorded
    End Function

    <Fact>
    Public Sub RecordingSavesTheConversationAsAWavAndResetEmptiesIt()
        Using windows As New Windows(licensed:=True)
            Dim caller = windows.Open(41401)
            windows.Open(41402)
            windows.StartConversation(caller, 41402)
            ' A live call records some non-zero sample.
            Assert.Contains(Record(windows, caller), Function(sample) sample <> 0)
            caller.BtnResetRecordBuffer.PerformClick()
            ' After the reset the saved file has no samples at all.
            Assert.Empty(Save(windows, caller))
        End Using
    End Sub

    <Fact>
    Public Sub MutingMicAndSpeakerLeavesOnlySilenceToRecord()
        Using windows As New Windows(licensed:=True)
            Dim caller = windows.Open(41403)
            windows.Open(41404)
            windows.StartConversation(caller, 41404)
            caller.CheckMuteMic.Checked = True
            caller.CheckSpkMute.Checked = True
            ' Sound played before the mute may still finish its frame.
            windows.Pump(100)
            ' With both directions muted, every recorded sample is zero.
            Assert.DoesNotContain(Record(windows, caller), Function(sample) sample <> 0)
            caller.BtnResetRecordBuffer.PerformClick()
            ' The other side's tone comes through the speaker again.
            caller.CheckSpkMute.Checked = False
            Assert.Contains(Record(windows, caller), Function(sample) sample <> 0)
        End Using
    End Sub

    <Fact>
    Public Sub SavingInAFolderThatDoesNotExistShowsCannotOpenTheFile()
        Using windows As New Windows(licensed:=True)
            Dim window = windows.Open(41405)
            ' The folder is a new GUID under the temp path, so it cannot exist yet.
            window.TxtSaveFileName.Text = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "call.wav")
            window.BtnSaveToWave.PerformClick()
            Assert.Equal("Cannot open the file", windows.Messages.Last())
        End Using
    End Sub
End Class
