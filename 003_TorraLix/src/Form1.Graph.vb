' ==============================================================================
'   Form1's calls to its GraphPaper: dragging, zooming and scaling the time graph,
'   selecting and marking bands, moving to a report line's time
' ==============================================================================
Partial Public Class Form1

    ' After a file's scan: the whole file, or the last seconds of today's file
    Private Sub ShowScannedFile()
        If DataArray1 Is Nothing Then Exit Sub
        If RowDateTime.Date = Now.Date Then
            GraphPaper1.ScaleHorizontal_SetToLastSeconds()
        Else
            GraphPaper1.ScaleHorizontal_SetToBuffer(DataArray1.GetNumEntries)
        End If
        GraphPaper1.UpdateTimeGraph()
    End Sub

    Private Sub pbox_TimeGraph_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_TimeGraph.MouseDown
        If e.Button <> MouseButtons.Left Then Exit Sub
        LeftButtonPressed = True
        startx = e.X : starty = e.Y
        oldx = e.X : oldy = e.Y
    End Sub

    ' The start point chooses what the drag moves: the dB scale, the time scale or the graph
    Private Sub pbox_TimeGraph_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_TimeGraph.MouseMove
        If Not LeftButtonPressed Then Exit Sub
        GraphPaper1.UpdateWithMousePressed(e.X - oldx, e.Y - oldy, startx, starty)
        oldx = e.X : oldy = e.Y
        GraphPaper1.UpdateTimeGraph()
    End Sub

    Private Sub pbox_TimeGraph_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_TimeGraph.MouseUp
        LeftButtonPressed = False
    End Sub

    ' One step a notch of the wheel
    Private Sub pbox_TimeGraph_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_TimeGraph.MouseWheel
        GraphPaper1.UpdateScalesWithMouseWheel(e.X, e.Y, e.Delta \ 120)
        GraphPaper1.UpdateTimeGraph()
    End Sub

    ' ResizeEvent keeps the span that the last scale change showed, so it waits for a file
    Private Sub pbox_TimeGraph_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pbox_TimeGraph.Resize
        If GraphPaper1.PB_TimeGraph Is pbox_TimeGraph AndAlso DataArray1 IsNot Nothing Then GraphPaper1.ResizeEvent()
    End Sub

    Private Sub pbox_FrequencyGraph_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_FrequencyGraph.MouseClick
        GraphPaper1.SelectBand(e.X)
    End Sub

    Private Sub pbox_FrequencyGraph_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_FrequencyGraph.MouseMove
        GraphPaper1.TestBand(e.X)
    End Sub

    Private Sub pbox_FrequencyGraph_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbox_FrequencyGraph.MouseLeave
        GraphPaper1.TestBand(-1)
    End Sub

    ' The line is counted in the text itself: Mono's GetLineFromCharIndex counts a line break as one
    ' character where the text holds two
    Private Sub TextBox_Reports_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TextBox_Reports.MouseClick
        DecodeDateAndMoveGraphPaper(TextBox_Reports.Text.Take(TextBox_Reports.SelectionStart).Count(Function(c) c = ControlChars.Lf))
    End Sub

End Class
