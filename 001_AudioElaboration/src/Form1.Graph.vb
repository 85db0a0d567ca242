' ==============================================================================
'   Form1's calls to this part's older GraphPaper: dragging and zooming the time graph
' ==============================================================================
Partial Public Class Form1

    ' After a file's scan the graph is drawn at the newest rows
    Private Sub ShowScannedFile()
        GraphPaper1.UpdateTimeGraph()
    End Sub

    Private Sub pbox_TimeGraph_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_TimeGraph.MouseMove
        If Not LeftButtonPressed Then Exit Sub
        GraphPaper1.UpdateDeltaSamplesBy(e.X - oldx)
        oldx = e.X : oldy = e.Y
        GraphPaper1.UpdateTimeGraph()
    End Sub

    ' One step a notch of the wheel
    Private Sub pbox_TimeGraph_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbox_TimeGraph.MouseWheel
        GraphPaper1.UpdateXscaleBy(e.Delta \ 120)
        GraphPaper1.UpdateTimeGraph()
    End Sub

End Class
