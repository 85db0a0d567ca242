Imports System.Reflection

' Raises a control's event the way Windows Forms does, through its protected On… method,
' e.g. Raise(box, "OnClick") or Raise(pbox, "OnMouseDown", New MouseEventArgs(…))
Friend Module TestEvents

    Friend Sub Raise(ByVal c As Object, ByVal onEvent As String, Optional ByVal e As EventArgs = Nothing)
        If e Is Nothing Then e = EventArgs.Empty
        c.GetType.GetMethods(BindingFlags.NonPublic Or BindingFlags.Instance).
            First(Function(m) m.Name = onEvent AndAlso m.GetParameters.Length = 1 AndAlso m.GetParameters(0).ParameterType.IsInstanceOfType(e)).
            Invoke(c, {e})
    End Sub

End Module
