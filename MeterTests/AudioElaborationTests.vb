Imports Audio_Elaboration
Imports Audio_Elaboration.GraphPaperModule

''' <summary>
''' Each test gets a fresh temporary folder. Dispose deletes the folder with its contents and clears
''' the default Form1, so the next test starts with a new form.
''' </summary>
Public Class AudioElaborationTests
    Implements IDisposable

    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "AudioElaborationTests_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting a My.Forms default instance to Nothing disposes that form, so the next access
        ' creates a new one.
        Global.Audio_Elaboration.My.MyProject.Forms.Form1 = Nothing
        Directory.Delete(Folder, True)
    End Sub

    ' What the time graph shows, as the bytes of its picture
    Private Shared Function Picture(ByVal f As Form1) As Byte()
        ' Comparing PNG bytes of the graph's image catches any change in what is drawn.
        Using m As New MemoryStream
            f.pbox_TimeGraph.Image.Save(m, Drawing.Imaging.ImageFormat.Png)
            Return m.ToArray
        End Using
    End Function

    <Fact>
    Public Sub ADragAndAWheelStepChangeWhatTheOlderGraphShows()
        ' Ten minutes of 31 bands, with a loud row every 10 seconds so that moving the graph shows
        Dim file As String = Path.Combine(Folder, "2026-06-01_31_20_20000_log_125_Lido.txt")
        Using w As New StreamWriter(file)
            ' 10 × 60 × 8 = 4800 rows of 125 ms make ten minutes. Every 80th row (one each 10 s)
            ' is at 90 dB against 50 dB, so a shifted graph draws differently.
            For r As Integer = 0 To 10 * 60 * 8 - 1
                Dim t As DateTime = New DateTime(2026, 6, 1, 10, 0, 0).AddMilliseconds(125 * r)
                w.WriteLine(t.ToString("HH:mm:ss fff") & vbTab & String.Join(vbTab, Enumerable.Repeat(If(r Mod 80 = 0, "90", "50"), 31)))
            Next
        End Using
        Dim f As Form1 = Global.Audio_Elaboration.My.MyProject.Forms.Form1
        f.Show()
        f.OpenAndScanFile(file)
        Dim before() As Byte = Picture(f)

        ' Down at x=300 and a move to x=360 give a 60-pixel drag. The up event ends it.
        TestEvents.Raise(f.pbox_TimeGraph, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 300, 100, 0))
        TestEvents.Raise(f.pbox_TimeGraph, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 360, 100, 0))
        TestEvents.Raise(f.pbox_TimeGraph, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 360, 100, 0))
        ' The drag moves the graph by 60 pixels times xScale samples per pixel.
        Assert.Equal(60 * GraphPaper1.xScale, DeltaSamples)
        Dim dragged() As Byte = Picture(f)
        Assert.NotEqual(before, dragged)

        Dim scale As Single = GraphPaper1.xScale
        ' A Delta of 120 is one wheel notch; after it, xScale is expected to be 0.7 of its value
        ' before the notch.
        TestEvents.Raise(f.pbox_TimeGraph, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 300, 100, 120))
        Assert.Equal(scale * 0.7F, GraphPaper1.xScale, 3)
        Assert.NotEqual(dragged, Picture(f))
    End Sub

    <Fact>
    Public Sub TheNewerLoudnessCurveIsDrawnOverA34BandFile()
        Dim file As String = Path.Combine(Folder, "2026-06-01_34_10_20000_log_125_Lido.txt")
        Using w As New StreamWriter(file)
            ' 10 × 8 = 80 rows of 125 ms give ten seconds of 34 bands, all at 50 dB.
            For r As Integer = 0 To 10 * 8 - 1
                w.WriteLine(New DateTime(2026, 6, 1, 10, 0, 0).AddMilliseconds(125 * r).ToString("HH:mm:ss fff") & vbTab & String.Join(vbTab, Enumerable.Repeat("50", 34)))
            Next
        End Using
        Dim f As Form1 = Global.Audio_Elaboration.My.MyProject.Forms.Form1
        f.Show()
        ' The loudness type is changed only for the scan. The Finally block sets it back to ISO_A
        ' even if the scan throws, so other tests start from ISO_A.
        Module_Loudness.LoudnessType = Module_Loudness.LoudnessTypes.ISO_B
        LoudnessSelectedBand = 17
        Try
            f.OpenAndScanFile(file)
        Finally
            Module_Loudness.LoudnessType = Module_Loudness.LoudnessTypes.ISO_A
        End Try
        ' The curve's mark over band 31, the last that it reaches, red or blue
        Dim bmp As New Bitmap(f.pbox_FrequencyGraph.Image)
        ' (Width − 1) / 34 is one band's width in pixels, so 31.5 widths is the middle of band
        ' index 31.
        Dim x As Integer = CInt((bmp.Width - 1) / 34.0F * 31.5F)
        Dim marks() As Integer = {Color.Red.ToArgb, Color.FromArgb(70, 80, 240).ToArgb}
        ' The test passes if any pixel in that column has either mark colour.
        Assert.Contains(Enumerable.Range(0, bmp.Height), Function(y) marks.Contains(bmp.GetPixel(x, y).ToArgb))
    End Sub

End Class
