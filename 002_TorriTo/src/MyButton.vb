Imports System.Drawing.Drawing2D

' ==============================================================================
'   MyButton - a button that paints its own rounded, gradient filled face
' ==============================================================================
Friend Class MyButton
    Inherits Button

    ''' <summary>
    ''' OnPaint picks the fill from this value. Solid paints one colour. The two linear kinds paint
    ''' the blend from ColorFillBlend at 0 degrees (left to right) or 90 degrees (top to bottom).
    ''' </summary>
    Friend Enum eFillType
        Solid
        LinearHorizontal
        LinearVertical
    End Enum

    ''' <summary>
    ''' OnPaint never reads Shape; it always builds the rounded outline from Corners.
    ''' </summary>
    Friend Enum eShape
        Rectangle
    End Enum

#Region "Properties"

    Friend Property BorderColor As Color = Color.DarkGray
    ''' <summary>
    ''' Gradient for the unchecked face. If it holds fewer than two colours, OnPaint uses
    ''' ColorFillSolid instead.
    ''' </summary>
    Friend Property ColorFillBlend As New cBlendItems
    ''' <summary>
    ''' Gradient used only while Checked is True, under the same two-colour rule as ColorFillBlend.
    ''' </summary>
    Friend Property ColorFillBlendChecked As New cBlendItems
    Friend Property ColorFillSolid As Color = SystemColors.Control
    Friend Property ColorFillSolidChecked As Color = SystemColors.Control
    Friend Property FillType As eFillType = eFillType.LinearVertical
    Friend Property FillTypeChecked As eFillType = eFillType.LinearVertical
    Friend Property Shape As eShape = eShape.Rectangle
    ''' <summary>
    ''' Added to each of R, G and B of every face colour while the mouse is over the button, then
    ''' clamped. For example, 20 turns (100,150,250) into (120,170,255). A negative value darkens
    ''' instead.
    ''' </summary>
    Friend Property DimFactorOver As Integer
    ''' <summary>
    ''' The default Transparent has alpha 0 and draws no shadow. Any colour with alpha above 0 draws
    ''' the text once more, one pixel right and down, under the real text.
    ''' </summary>
    Friend Property TextShadow As Color = Color.Transparent
    ''' <summary>
    ''' The text rectangle starts at Left/Top and loses the Horizontal/Vertical totals from its
    ''' size. For example, margins of 4 on every side turn an 80x24 button into a 72x16 text area.
    ''' </summary>
    Friend Property TextMargin As Padding
    ''' <summary>
    ''' When True, each click flips Checked before the Click event is raised.
    ''' </summary>
    Friend Property CheckButton As Boolean
    Friend Property CenterPtTracker As New DesignerRectTracker
    Friend Property FocusPtTracker As New DesignerRectTracker
    Friend Property ImageSize As Size
    Friend Property SideImage As Image
    Friend Property SideImageAlign As ContentAlignment
    Friend Property SideImageSize As Size

    ''' <summary>
    ''' The object is held read-only, with Content serialization, so the designer writes the four
    ''' corner values into this instance instead of replacing it.
    ''' </summary>
    Private ReadOnly _Corners As New CornersProperty
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Friend ReadOnly Property Corners As CornersProperty
        Get
            Return _Corners
        End Get
    End Property

    Private ReadOnly _FocalPoints As New cFocalPoints
    Private ReadOnly _FocalPointsChecked As New cFocalPoints
    Friend ReadOnly Property FocalPoints As cFocalPoints
        Get
            Return _FocalPoints
        End Get
    End Property
    Friend ReadOnly Property FocalPointsChecked As cFocalPoints
        Get
            Return _FocalPointsChecked
        End Get
    End Property

    Private _Checked As Boolean
    ''' <summary>
    ''' Setting the value repaints at once, so the face switches between the normal and checked
    ''' fills and fill types.
    ''' </summary>
    Friend Property Checked As Boolean
        Get
            Return _Checked
        End Get
        Set(ByVal value As Boolean)
            _Checked = value
            Invalidate()
        End Set
    End Property

#End Region

#Region "Behaviour"

    ''' <summary>
    ''' Set on mouse enter and cleared on leave. Dim_Color reads it, so only the hovered face gets
    ''' DimFactorOver.
    ''' </summary>
    Private MouseIsOver As Boolean

    ''' <summary>
    ''' The toggle comes before MyBase.OnClick, so Click handlers already see the new Checked value.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        If CheckButton Then Checked = Not Checked
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MouseIsOver = True
        Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MouseIsOver = False
        Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

#End Region

#Region "Paint"

    ''' <summary>
    ''' Used on the solid colour and on every gradient stop. Alpha is kept, and each channel is
    ''' clamped to the range 0 to 255.
    ''' </summary>
    Private Function Dim_Color(ByVal c As Color) As Color
        If Not MouseIsOver Then Return c
        ' DimFactorOver lightens (positive) or darkens (negative) the face under the mouse
        Return Color.FromArgb(c.A, Math.Max(0, Math.Min(255, c.R + DimFactorOver)), _
                                   Math.Max(0, Math.Min(255, c.G + DimFactorOver)), _
                                   Math.Max(0, Math.Min(255, c.B + DimFactorOver)))
    End Function

    ''' <summary>
    ''' Each corner value is a radius and is doubled into the side of the arc's bounding square.
    ''' Math.Max(1, …) keeps a zero corner from giving AddArc an empty square. The arcs run
    ''' clockwise from the upper-left one, starting at 180 degrees.
    ''' </summary>
    Private Function RoundedPath(ByVal r As Rectangle) As GraphicsPath
        Dim p As New GraphicsPath
        Dim ul As Integer = Math.Max(1, _Corners.UpperLeft * 2)
        Dim ur As Integer = Math.Max(1, _Corners.UpperRight * 2)
        Dim lr As Integer = Math.Max(1, _Corners.LowerRight * 2)
        Dim ll As Integer = Math.Max(1, _Corners.LowerLeft * 2)
        p.AddArc(r.Left, r.Top, ul, ul, 180, 90)
        p.AddArc(r.Right - ur, r.Top, ur, ur, 270, 90)
        p.AddArc(r.Right - lr, r.Bottom - lr, lr, lr, 0, 90)
        p.AddArc(r.Left, r.Bottom - ll, ll, ll, 90, 90)
        ' Closing the figure joins the arcs with the straight edges and ends the outline where it
        ' began.
        p.CloseFigure()
        Return p
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        ' Clearing to the parent's colour fills the area outside the rounded corners so it blends
        ' with the surroundings.
        If Parent IsNot Nothing Then g.Clear(Parent.BackColor)
        ' Width-1 and Height-1 keep the pen's right and bottom edge inside the drawable area.
        Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
        Using path As GraphicsPath = RoundedPath(r)
            Dim ft As eFillType = If(_Checked, FillTypeChecked, FillType)
            Dim blend As cBlendItems = If(_Checked, ColorFillBlendChecked, ColorFillBlend)
            ' A ColorBlend needs at least two colours, so a shorter blend falls back to the solid
            ' fill.
            If ft = eFillType.Solid OrElse blend.iColor.Length < 2 Then
                Using b As New SolidBrush(Dim_Color(If(_Checked, ColorFillSolidChecked, ColorFillSolid)))
                    g.FillPath(b, path)
                End Using
            Else
                Dim angle As Single = If(ft = eFillType.LinearVertical, 90.0F, 0.0F)
                ' The brush rectangle covers the whole control. The two end colours given here are
                ' overridden once InterpolationColors is set.
                Using b As New LinearGradientBrush(New Rectangle(0, 0, Width, Height), Color.Black, Color.White, angle)
                    Dim cb As New ColorBlend
                    cb.Colors = Array.ConvertAll(blend.iColor, AddressOf Dim_Color)
                    ' ColorBlend requires one position per colour, running from 0.0 to 1.0. So
                    ' iPoint must hold as many entries as iColor.
                    cb.Positions = blend.iPoint
                    b.InterpolationColors = cb
                    g.FillPath(b, path)
                End Using
            End If
            Using p As New Pen(BorderColor)
                g.DrawPath(p, path)
            End Using
        End Using
        Dim tr As New Rectangle(TextMargin.Left, TextMargin.Top, Width - TextMargin.Horizontal, Height - TextMargin.Vertical)
        Dim flags As TextFormatFlags = TextFormatFlags.SingleLine
        ' TextAlign is split into a horizontal flag here and a vertical flag below. For example,
        ' BottomCenter takes HorizontalCenter through Case Else, then Bottom.
        Select Case TextAlign
            Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft : flags = flags Or TextFormatFlags.Left
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight : flags = flags Or TextFormatFlags.Right
            Case Else : flags = flags Or TextFormatFlags.HorizontalCenter
        End Select
        Select Case TextAlign
            Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight : flags = flags Or TextFormatFlags.Top
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight : flags = flags Or TextFormatFlags.Bottom
            Case Else : flags = flags Or TextFormatFlags.VerticalCenter
        End Select
        If TextShadow.A > 0 Then
            ' The shadow is drawn one pixel down-right. The offset is then undone so the real text
            ' lands on the margin rectangle.
            tr.Offset(1, 1)
            TextRenderer.DrawText(g, Text, Font, tr, TextShadow, flags)
            tr.Offset(-1, -1)
        End If
        ' A disabled button shows its text in the system GrayText colour, whatever ForeColor is.
        TextRenderer.DrawText(g, Text, Font, tr, If(Enabled, ForeColor, SystemColors.GrayText), flags)
    End Sub

#End Region

#Region "Sub objects"

    ''' <summary>
    ''' Radii in pixels for each corner, read by RoundedPath. Zero gives a square corner.
    ''' </summary>
    Friend Class CornersProperty
        Friend Property UpperLeft As Short
        Friend Property UpperRight As Short
        Friend Property LowerLeft As Short
        Friend Property LowerRight As Short
        ' Setting All gives the same radius to the four corners
        Friend Property All As Short
            Get
                ' Reading All returns only UpperLeft, so corners that differ read back as that
                ' single value.
                Return UpperLeft
            End Get
            Set(ByVal value As Short)
                UpperLeft = value : UpperRight = value : LowerLeft = value : LowerRight = value
            End Set
        End Property
    End Class

    Friend Class cFocalPoints
        Friend Property CenterPtX As Single
        Friend Property CenterPtY As Single
        Friend Property FocusPtX As Single
        Friend Property FocusPtY As Single
    End Class

#End Region

End Class

' ==============================================================================
'   Colours and positions of a gradient fill
' ==============================================================================
Friend Class cBlendItems
    ''' <summary>
    ''' The arrays start empty, so OnPaint's Length check chooses the solid fill before any gradient
    ''' is assigned.
    ''' </summary>
    Friend iColor() As Color = {}
    Friend iPoint() As Single = {}
End Class

' ==============================================================================
'   Rectangle the designer used to move a focal point
' ==============================================================================
Friend Class DesignerRectTracker
    Friend IsActive As Boolean
    Friend TrackerRectangle As RectangleF
End Class
