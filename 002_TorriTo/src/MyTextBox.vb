Imports System.Globalization

' ==============================================================================
'   MyTextBox - a text box that holds a number between MinValue and MaxValue
'   (this file serves both TorriTo and TorraLix)
' ==============================================================================
Friend Class MyTextBox
    Inherits TextBox

#Region "Properties"

    ''' <summary>
    ''' By default the range is every Double, so only RoundingStep or explicit limits change a value
    ''' that is entered.
    ''' </summary>
    Friend Property MinValue As Double = Double.MinValue
    Friend Property MaxValue As Double = Double.MaxValue
    Friend Property ArrowsIncrement As Double = 1
    Friend Property Increment As Double = 1
    ''' <summary>
    ''' Zero or less turns rounding off. A positive step snaps values to its multiples; with a step
    ''' of 0.5, 2.3 becomes 2.5, because 2.3 / 0.5 = 4.6 rounds to 5.
    ''' </summary>
    Friend Property RoundingStep As Double
    Friend Property BackColor_Over As Color = Color.Empty
    Friend Property RectangleColor As Color = Color.Empty
    Friend Property RectangleStyle As ButtonBorderStyle = ButtonBorderStyle.Solid
    Friend Property ShadowColor As Color = Color.Empty
    Friend Property DimFactorGray As Integer

    Private _Decimals As Integer
    ''' <summary>
    ''' A new decimal count reformats the shown text at once.
    ''' </summary>
    Friend Property Decimals As Integer
        Get
            Return _Decimals
        End Get
        Set(ByVal value As Integer)
            _Decimals = value
            ShowValue()
        End Set
    End Property

    Private _Value As Double
    ''' <summary>
    ''' Every set passes through LimitValue and then ShowValue, so the stored value is always
    ''' rounded, within range and shown.
    ''' </summary>
    Friend Property NumericValue As Double
        Get
            Return _Value
        End Get
        Set(ByVal value As Double)
            _Value = LimitValue(value)
            ShowValue()
        End Set
    End Property

    Friend Property NumericValueInteger As Integer
        Get
            ' CInt rounds half to even, so a stored 2.5 reads as 2 and 3.5 reads as 4.
            Return CInt(_Value)
        End Get
        Set(ByVal value As Integer)
            ' Going through NumericValue means the integer is rounded, limited and shown like any
            ' other value.
            NumericValue = value
        End Set
    End Property

#End Region

#Region "Value"

    ''' <summary>
    ''' Rounding comes before clamping, so the limits win over the step. With step 5 and range 0–12,
    ''' 11 gives 10, and 13 rounds to 15 and is then clamped to 12. Math.Round uses banker's
    ''' rounding, so a value halfway between steps goes to the even multiple.
    ''' </summary>
    Private Function LimitValue(ByVal v As Double) As Double
        If RoundingStep > 0 Then v = Math.Round(v / RoundingStep) * RoundingStep
        Return Math.Max(MinValue, Math.Min(MaxValue, v))
    End Function

    Private Function ValueString() As String
        ' The fixed-point format uses the invariant culture, so Decimals 2 turns 3.14159 into
        ' "3.14", with a dot whatever the machine's culture.
        Return _Value.ToString("F" & _Decimals.ToString, GCI)
    End Function

    Private Sub ShowValue()
        ' Setting Text runs OnTextChanged again. The comparison keeps an unchanged string from
        ' being assigned and reparsed over and over.
        If Text <> ValueString() Then Text = ValueString()
    End Sub

    ' Typed text that reads as a number becomes the value, anything else leaves the last good one.
    ' While the user types, the text is left as it is; set by code, it shows the limited value.
    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        Dim v As Double
        ' Commas become dots, so "1,5" reads as 1.5. NumberStyles.Float allows a sign, a decimal
        ' point and an exponent, but no thousands separators.
        If Double.TryParse(Text.Replace(",", "."), NumberStyles.Float, GCI, v) Then _Value = LimitValue(v)
        If Not Focused Then ShowValue()
        MyBase.OnTextChanged(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        ' On leaving, the box replaces whatever was typed with the formatted limited value.
        ShowValue()
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        Select Case e.KeyCode
            ' Up and Down step by ArrowsIncrement through NumericValue, so each press is rounded
            ' and clamped.
            Case Keys.Up : NumericValue = _Value + ArrowsIncrement : e.Handled = True
            Case Keys.Down : NumericValue = _Value - ArrowsIncrement : e.Handled = True
            ' Enter reformats the typed text without the focus leaving the box.
            Case Keys.Enter : ShowValue()
        End Select
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        ' Only the sign of Delta is used, so a single wheel event moves one Increment however many
        ' notches it carries.
        NumericValue = _Value + Math.Sign(e.Delta) * Increment
        MyBase.OnMouseWheel(e)
    End Sub

#End Region

#Region "Look"

    Private NormalBackColor As Color

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        NormalBackColor = BackColor
        If BackColor_Over <> Color.Empty Then BackColor = BackColor_Over
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        If BackColor_Over <> Color.Empty Then BackColor = NormalBackColor
        MyBase.OnMouseLeave(e)
    End Sub

    ' A text box paints no border of its own: the rectangle and its shadow are drawn on the parent
    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        ' A handler is added on every parent change, and none is removed. Parent_Paint compares
        ' sender with the current Parent, so a former parent draws nothing for this box.
        If Parent IsNot Nothing Then AddHandler Parent.Paint, AddressOf Parent_Paint
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub Parent_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        If Not Visible OrElse Parent IsNot sender Then Exit Sub
        ' Bounds is in the parent's coordinates. Inflating by 2 puts the rectangle two pixels
        ' outside the box on every side.
        Dim r As Rectangle = Bounds
        r.Inflate(2, 2)
        If ShadowColor.A > 0 Then
            Using p As New Pen(ShadowColor)
                ' The shadow is two lines along the bottom and right edges of the inflated
                ' rectangle, each starting one pixel in from the corner.
                e.Graphics.DrawLine(p, r.Left + 1, r.Bottom, r.Right, r.Bottom)
                e.Graphics.DrawLine(p, r.Right, r.Top + 1, r.Right, r.Bottom)
            End Using
        End If
        If RectangleColor.A > 0 Then
            Dim c As Color = RectangleColor
            ' A disabled box has its border dimmed by DimFactorGray
            If Not Enabled Then c = ControlPaint.Dark(c, -DimFactorGray / 100.0F)
            ' Drawn only when RectangleColor has alpha above 0. The default Color.Empty has alpha
            ' 0 and so draws no border.
            ControlPaint.DrawBorder(e.Graphics, r, c, RectangleStyle)
        End If
    End Sub

#End Region

End Class
