' ==============================================================================
'   Panels that fold to their caption, and split containers given to one box
'   (this file serves both TorriTo and TorraLix)
' ==============================================================================
Friend Module Module_Panels

    Friend Const FoldedPanelHeight As Integer = 18

    Friend Function IsFolded(ByVal g As GroupBox) As Boolean
        Return g.Height <= FoldedPanelHeight
    End Function

    ' Folds a panel to its caption, or unfolds it to the given height
    Friend Sub FoldOrUnfold(ByVal g As GroupBox, ByVal UnfoldedHeight As Integer)
        g.Height = If(IsFolded(g), UnfoldedHeight, FoldedPanelHeight)
    End Sub

    ' Gives the whole split container to the panel that holds the clicked box, or gives the other
    ' panel back
    Friend Sub GiveSplitTo(ByVal sc As SplitContainer, ByVal clicked As Control)
        If sc.Panel1Collapsed Or sc.Panel2Collapsed Then
            sc.Panel1Collapsed = False
            sc.Panel2Collapsed = False
        ElseIf sc.Panel1.Contains(clicked) Then
            sc.Panel2Collapsed = True
        Else
            sc.Panel1Collapsed = True
        End If
    End Sub

End Module
