' Stands in for Microsoft.VisualBasic.PowerPacks (Visual Basic Power Packs): ShapeContainer with
' the LineShape and RectangleShape items that the upgraded designers draw.
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D

Namespace Global.Microsoft.VisualBasic.PowerPacks

    Public Enum BackStyle
        Transparent = 0
        Opaque = 1
    End Enum

    ''' <summary>
    ''' Holds shapes in its own coordinates. The designers add it last, at the bottom of the
    ''' z-order, often over the whole form or frame. It therefore has no window of its own: it
    ''' draws its shapes on its parent, under the parent's other controls, and the parent keeps
    ''' every mouse click.
    ''' </summary>
    Public Class ShapeContainer
        Inherits Control

        Private ReadOnly _shapes As ShapeCollection
        Private _host As Control

        Public Sub New()
            _shapes = New ShapeCollection(Me)
            Visible = False
        End Sub

        Public ReadOnly Property Shapes As ShapeCollection
            Get
                Return _shapes
            End Get
        End Property

        ''' <summary>
        ''' Setting Visible to True has no effect here, because every call passes False to the base.
        ''' The PowerPacks ShapeContainer, by contrast, is a shown control whose shapes raise their
        ''' own mouse events.
        ''' </summary>
        Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
            MyBase.SetVisibleCore(False)
        End Sub

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            If _host IsNot Nothing Then RemoveHandler _host.Paint, AddressOf PaintOnHost
            _host = Parent
            If _host IsNot Nothing Then AddHandler _host.Paint, AddressOf PaintOnHost
            Redraw()
        End Sub

        Protected Overrides Sub OnLocationChanged(ByVal e As EventArgs)
            MyBase.OnLocationChanged(e)
            Redraw()
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            Redraw()
        End Sub

        Friend Sub Redraw()
            If _host IsNot Nothing Then _host.Invalidate()
        End Sub

        Private Sub PaintOnHost(ByVal sender As Object, ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim state As GraphicsState = g.Save()
            Try
                g.SetClip(Bounds, CombineMode.Intersect)
                g.TranslateTransform(Left, Top)
                For Each s As Shape In _shapes
                    s.Draw(g)
                Next
            Finally
                g.Restore(state)
            End Try
        End Sub

    End Class

    Public Class ShapeCollection
        Inherits Collection(Of Shape)

        Private ReadOnly _owner As ShapeContainer

        Friend Sub New(ByVal owner As ShapeContainer)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal shapes() As Shape)
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            MyBase.InsertItem(index, item)
            item.Container = _owner
            _owner.Redraw()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).Container = Nothing
            MyBase.RemoveItem(index)
            _owner.Redraw()
        End Sub
    End Class

    Public MustInherit Class Shape
        Private _borderColor As Color = SystemColors.WindowText

        Public Property Name As String = ""

        Friend Property Container As ShapeContainer

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Color)
                _borderColor = value
                Changed()
            End Set
        End Property

        Protected Sub Changed()
            If Container IsNot Nothing Then Container.Redraw()
        End Sub

        Friend MustOverride Sub Draw(ByVal g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape

        Private _x1, _y1, _x2, _y2 As Integer

        Public Property X1 As Integer
            Get
                Return _x1
            End Get
            Set(ByVal value As Integer)
                _x1 = value
                Changed()
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return _y1
            End Get
            Set(ByVal value As Integer)
                _y1 = value
                Changed()
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return _x2
            End Get
            Set(ByVal value As Integer)
                _x2 = value
                Changed()
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return _y2
            End Get
            Set(ByVal value As Integer)
                _y2 = value
                Changed()
            End Set
        End Property

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using p As New Pen(BorderColor)
                g.DrawLine(p, _x1, _y1, _x2, _y2)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' A rectangle, with rounded corners when CornerRadius is set, filled with BackColor when
    ''' BackStyle is Opaque. FillColor is kept; it paints only with a fill style, which no caller sets.
    ''' </summary>
    Public Class RectangleShape
        Inherits Shape

        Private _bounds As New Rectangle(0, 0, 75, 23)
        Private _backColor As Color = SystemColors.Control
        Private _backStyle As BackStyle = BackStyle.Transparent
        Private _cornerRadius As Integer

        Public Property FillColor As Color = Color.Black

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value
                Changed()
            End Set
        End Property

        Public Property BackStyle As BackStyle
            Get
                Return _backStyle
            End Get
            Set(ByVal value As BackStyle)
                _backStyle = value
                Changed()
            End Set
        End Property

        Public Property CornerRadius As Integer
            Get
                Return _cornerRadius
            End Get
            Set(ByVal value As Integer)
                _cornerRadius = Math.Max(0, value)
                Changed()
            End Set
        End Property

        Public Property Location As Point
            Get
                Return _bounds.Location
            End Get
            Set(ByVal value As Point)
                _bounds.Location = value
                Changed()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _bounds.Size
            End Get
            Set(ByVal value As Size)
                _bounds.Size = value
                Changed()
            End Set
        End Property

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Dim r As New Rectangle(_bounds.X, _bounds.Y, _bounds.Width - 1, _bounds.Height - 1)
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            Using path As GraphicsPath = Outline(r)
                If _backStyle = BackStyle.Opaque Then
                    Using b As New SolidBrush(_backColor)
                        g.FillPath(b, path)
                    End Using
                End If
                Using p As New Pen(BorderColor)
                    g.DrawPath(p, path)
                End Using
            End Using
        End Sub

        Private Function Outline(ByVal r As Rectangle) As GraphicsPath
            Dim path As New GraphicsPath()
            Dim d As Integer = Math.Min(_cornerRadius * 2, Math.Min(r.Width, r.Height))
            If d <= 0 Then
                path.AddRectangle(r)
            Else
                path.AddArc(r.X, r.Y, d, d, 180, 90)
                path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                path.CloseFigure()
            End If
            Return path
        End Function
    End Class

End Namespace
