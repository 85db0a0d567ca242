' ==============================================================================
'   Form1's calls to its GraphPaper that the older one lacks: dragging, zooming
'   and scaling the time graph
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

    ' The start point chooses what the drag moves: the dB scale, the time scale or the graph
    Private Sub pbox_TimeGraph_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_TimeGraph.MouseMove
        If Not LeftButtonPressed Then Exit Sub
        GraphPaper1.UpdateWithMousePressed(e.X - oldx, e.Y - oldy, startx, starty)
        oldx = e.X : oldy = e.Y
        GraphPaper1.UpdateTimeGraph()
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

End Class
