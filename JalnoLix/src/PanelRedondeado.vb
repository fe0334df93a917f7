' Provides a Panel that clips itself to a rounded rectangle and draws a border. On each paint,
' OnBeforePaint builds a path from four corner arcs joined by straight edges and sets it as the
' control's Region. Then make_Rounded_Border draws the corner arcs and an outer rectangle with
' penBorder. Edge sets the diameter of each corner arc, and BorderColor rebuilds the shared pen;
' both setters trigger a repaint.
Imports System.ComponentModel

Public Class PanelRedondeado
    Inherits Panel

    ''' <summary>
    ''' Instance fields are initialised in declaration order, and this pen is built before
    ''' BorderColorField's own initialiser runs.
    ''' </summary>
    Private penBorder As New Pen(BorderColorField, WidthBorder)
    Private [BorderColorField] As Color = Color.Transparent
    Private [EdgeSize] As Integer = 50
    Private Shared ReadOnly [WidthBorder] As Single = 2

    <Browsable(True)>
    Public Property BorderColor() As Color
        Get
            Return BorderColorField
        End Get
        Set(ByVal value As Color)
            BorderColorField = value
            ' The old pen is disposed before it is replaced, so only one pen is held at a time.
            penBorder.Dispose()
            penBorder = New Pen(BorderColorField, WidthBorder)
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The Region is rebuilt on every paint so that it follows the current Width, Height and
        ' Edge.
        OnBeforePaint(e)
        On_Paint(e.Graphics)
    End Sub
    <Browsable(True)>
    Public Property Edge() As Integer
        Get
            Return EdgeSize
        End Get
        Set(ByVal value As Integer)
            ' Values below 1 are clamped, so setting 0 or -5 gives an Edge of 1.
            EdgeSize = Math.Max(1, value)
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Each helper returns the s-by-s bounding square of one corner arc, so Edge is the arc's
    ''' diameter, not its radius.
    ''' </summary>
    Private Function GetArcRectTopLeft(ByVal s As Integer) As Rectangle
        Return New Rectangle(0, 0, s, s)
    End Function
    Private Function GetArcRectTopRight(ByVal s As Integer) As Rectangle

        Return New Rectangle(Width - s, 0, s, s)
    End Function
    Private Function GetArcRectBottomRight(ByVal s As Integer) As Rectangle

        Return New Rectangle(Width - s, Height - s, s, s)
    End Function
    Private Function GetArcRectBottomLeft(ByVal s As Integer) As Rectangle

        Return New Rectangle(0, Height - s, s, s)
    End Function
    Private Sub OnBeforePaint(ByVal e As PaintEventArgs)

        e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Dim path As New System.Drawing.Drawing2D.GraphicsPath()
        path.StartFigure()
        path.StartFigure()
        ' The arcs run clockwise from the top-left corner at 180°, and each added line joins one
        ' arc to the next.
        path.AddArc(GetArcRectTopLeft(Edge), 180, 90)
        path.AddLine(Edge, 0, Width - Edge, 0)
        path.AddArc(GetArcRectTopRight(Edge), 270, 90)
        path.AddLine(Width, Edge, Width, Height - Edge)
        path.AddArc(GetArcRectBottomRight(Edge), 0, 90)
        path.AddLine(Width - Edge, Height, Edge, Height)
        path.AddArc(GetArcRectBottomLeft(Edge), 90, 90)
        path.AddLine(0, Height - Edge, 0, Edge)
        path.CloseFigure()
        Region = New Region(path)
        path.Dispose()

    End Sub
    Private Sub On_Paint(ByVal g As System.Drawing.Graphics)
        make_Rounded_Border(g)
    End Sub
    Private Sub make_Rounded_Border(ByVal g As Graphics)
        g.DrawArc(penBorder, New Rectangle(0, 0, Edge, Edge), 180, 90)
        ' The right and bottom arcs are shifted one pixel inward so that they fall on the same
        ' last pixel column and row as the rectangle drawn below.
        g.DrawArc(penBorder, New Rectangle(Width - Edge - 1, 0, Edge, Edge), 270, 90)
        g.DrawArc(penBorder, New Rectangle(Width - Edge - 1, Height - Edge - 1, Edge, Edge), 0, 90)
        g.DrawArc(penBorder, New Rectangle(0, Height - Edge - 1, Edge, Edge), 90, 90)
        ' This rectangle's corners fall outside the rounded Region set in OnBeforePaint.
        g.DrawRectangle(penBorder, 0.0F, 0.0F, CSng(Width - 1), CSng(Height - 1))
    End Sub
    Private Sub make_rounded_Corners(ByVal g As Graphics)

    End Sub

End Class
