Imports System.Drawing

Public Class StartTests

    <Fact>
    Public Sub MainOpensTheWindowWithImagesAndSlidersAndEndsWhenItCloses()
        Dim shown As MainForm = Nothing
        Dim controls As Integer
        Dim sizes As String = ""
        Dim active, activeRx, idle, idleRx As Color
        Dim sliders As Integer
        Dim idleShown As Boolean
        ' Once the timer of the window has run, the window is read and closed.
        Dim closer As New Timer With {.Interval = 700}
        AddHandler closer.Tick,
            Sub()
                ' Returns until MainForm is visible, so the timer keeps ticking until then.
                shown = Application.OpenForms.OfType(Of MainForm)().FirstOrDefault(Function(f) f.Visible)
                If shown Is Nothing Then Return
                ' Stopping first makes the reading and closing run only once.
                closer.Stop()
                controls = shown.Controls.Count
                For Each picture In {shown.PicTx, shown.PicRx, shown.PicTxB, shown.PicRxB}
                    sizes &= picture.Image.Size.ToString()
                Next
                ' (16, 16) is the centre of the 32-by-32 images checked below.
                active = CType(shown.PicTx.Image, Bitmap).GetPixel(16, 16)
                activeRx = CType(shown.PicRx.Image, Bitmap).GetPixel(16, 16)
                idle = CType(shown.PicTxB.Image, Bitmap).GetPixel(16, 16)
                idleRx = CType(shown.PicRxB.Image, Bitmap).GetPixel(16, 16)
                sliders = shown.SliderSpkVol.Maximum + shown.SliderMicVol.Maximum
                idleShown = shown.PicTxB.Visible AndAlso shown.PicRxB.Visible AndAlso Not shown.PicTx.Visible AndAlso Not shown.PicRx.Visible
                shown.Close()
            End Sub
        closer.Start()
        ' Main runs the message loop on this thread, the timer fires inside it, and it returns
        ' once the window closes.
        MainForm.Main()
        closer.Dispose()

        Assert.Equal(18, controls)
        ' All four images are 32 by 32.
        Assert.Equal(String.Concat(Enumerable.Repeat(New Size(32, 32).ToString(), 4)), sizes)
        ' Tx and Rx share a colour in each state, and the active colour differs from the idle one.
        Assert.Equal(active, activeRx)
        Assert.Equal(idle, idleRx)
        Assert.NotEqual(idle, active)
        ' The sum of both sliders' maxima.
        Assert.Equal(20, sliders)
        ' A freshly opened window shows only the idle images.
        Assert.True(idleShown)
        ' Closing the window from the timer also disposed it.
        Assert.True(shown.IsDisposed)
    End Sub
End Class
