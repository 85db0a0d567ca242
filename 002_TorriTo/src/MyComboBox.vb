' ==============================================================================
'   MyComboBox - a combo box that draws its own items with its DropDown colours
' ==============================================================================
Friend Class MyComboBox
    Inherits ComboBox

#Region "Properties"

    Friend Property ArrowButtonColor As Color = Color.Transparent
    Friend Property ArrowColor As Color = Color.Transparent
    Friend Property BackColor_Focused As Color = Color.Empty
    Friend Property BackColor_Over As Color = Color.Empty
    Friend Property BorderColor As Color = Color.Empty
    Friend Property BorderSize As Integer = 1
    Friend Property ShadowColor As Color = Color.Transparent
    Friend Property TextPosition As Integer
    Friend Property DropDown_BackColor As Color = SystemColors.Window
    Friend Property DropDown_BackSelected As Color = SystemColors.Highlight
    Friend Property DropDown_BorderColor As Color = Color.Gainsboro
    Friend Property DropDown_ForeColor As Color = SystemColors.WindowText
    Friend Property DropDown_ForeSelected As Color = SystemColors.HighlightText

#End Region

#Region "Look"

    ''' <summary>
    ''' Holds the colour from before the hover, so that mouse leave can put it back.
    ''' </summary>
    Private NormalBackColor As Color

    ''' <summary>
    ''' Colours come from e.State. The edit field uses the box's own BackColor and ForeColor. A
    ''' selected list row uses the DropDown selected colours. Every other row uses the DropDown
    ''' colours.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        Dim back As Color = DropDown_BackColor
        Dim fore As Color = DropDown_ForeColor
        If (e.State And DrawItemState.ComboBoxEdit) <> 0 Then
            ' The box's own field shows the chosen item on the box's colours
            back = BackColor
            fore = ForeColor
        ElseIf (e.State And DrawItemState.Selected) <> 0 Then
            back = DropDown_BackSelected
            fore = DropDown_ForeSelected
        End If
        Using b As New SolidBrush(back)
            e.Graphics.FillRectangle(b, e.Bounds)
        End Using
        ' Index -1 (no item, such as an empty edit field) gets only the background fill.
        If e.Index >= 0 Then
            ' TextPosition indents the text from the left of the item and narrows the text area by
            ' the same amount.
            Dim r As New Rectangle(e.Bounds.Left + TextPosition, e.Bounds.Top, e.Bounds.Width - TextPosition, e.Bounds.Height)
            TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), Font, r, fore, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
        End If
        MyBase.OnDrawItem(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        ' The colour is saved on every enter, but restored on leave only when BackColor_Over is
        ' set, so an unset hover colour never changes BackColor.
        NormalBackColor = BackColor
        If BackColor_Over <> Color.Empty Then BackColor = BackColor_Over
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        ' Restoring only when BackColor_Over is set matches the enter handler, which changed the
        ' colour only in that case.
        If BackColor_Over <> Color.Empty Then BackColor = NormalBackColor
        MyBase.OnMouseLeave(e)
    End Sub

#End Region

End Class
