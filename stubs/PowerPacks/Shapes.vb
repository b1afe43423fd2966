' Stand-in for Microsoft.VisualBasic.PowerPacks, which is not to be had here: only the shape members
' that formMain uses. A ShapeContainer stays hidden and draws its lines and rectangles on the panel
' that holds it, over its background and under its other controls; a shape redraws it when it changes.

Namespace Global.Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Inherits System.ComponentModel.Component

        ''' <summary>
        ''' PowerPacks exposes Parent as a public property; here it is a Friend field, set only when
        ''' the shape is inserted into a ShapeCollection.
        ''' </summary>
        Friend Parent As ShapeContainer
        Private _name As String
        Private _visible As Boolean = True
        Private _borderColor As Color = SystemColors.WindowText

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Redraw()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                Redraw()
            End Set
        End Property

        Public Sub BringToFront()
            If Parent Is Nothing Then Return
            Parent.Shapes.Remove(Me)
            Parent.Shapes.Add(Me)
        End Sub

        Protected Sub Redraw()
            If Parent IsNot Nothing Then Parent.Redraw()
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
            Set(value As Integer)
                _x1 = value
                Redraw()
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return _y1
            End Get
            Set(value As Integer)
                _y1 = value
                Redraw()
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return _x2
            End Get
            Set(value As Integer)
                _x2 = value
                Redraw()
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return _y2
            End Get
            Set(value As Integer)
                _y2 = value
                Redraw()
            End Set
        End Property

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using p As New Pen(BorderColor)
                g.DrawLine(p, X1, Y1, X2, Y2)
            End Using
        End Sub

    End Class

    Public Class RectangleShape
        Inherits Shape

        Private _location As Point
        Private _size As Size

        Public Property Location As Point
            Get
                Return _location
            End Get
            Set(value As Point)
                _location = value
                Redraw()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _size
            End Get
            Set(value As Size)
                _size = value
                Redraw()
            End Set
        End Property

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using p As New Pen(BorderColor)
                g.DrawRectangle(p, New Rectangle(Location, Size))
            End Using
        End Sub

    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)

        Private ReadOnly owner As ShapeContainer

        Friend Sub New(ByVal owner As ShapeContainer)
            Me.owner = owner
        End Sub

        Public Sub AddRange(ByVal shapes() As Shape)
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            MyBase.InsertItem(index, item)
            item.Parent = owner
            owner.Redraw()
        End Sub

    End Class

    ''' <summary>
    ''' Unlike the PowerPacks ShapeContainer, which fills its parent and raises mouse events such as
    ''' Click for its shapes, this one does no hit-testing and raises no shape events; shapes only
    ''' appear through the parent's Paint handler.
    ''' </summary>
    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            Visible = False
        End Sub

        Friend Sub Redraw()
            If Parent IsNot Nothing Then Parent.Invalidate()
        End Sub

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            If Parent IsNot Nothing Then AddHandler Parent.Paint, AddressOf PaintShapes
        End Sub

        Private Sub PaintShapes(ByVal sender As Object, ByVal e As PaintEventArgs)
            ' Shape coordinates start where the container would be docked: the parent's display area.
            e.Graphics.TranslateTransform(Parent.DisplayRectangle.X, Parent.DisplayRectangle.Y)
            ' Later shapes are drawn over earlier ones, so BringToFront moves a shape to the end.
            For Each s As Shape In Shapes
                If s.Visible Then s.Draw(e.Graphics)
            Next
            e.Graphics.ResetTransform()
        End Sub

    End Class

End Namespace
