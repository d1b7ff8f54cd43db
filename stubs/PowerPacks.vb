' Stand-in for the Visual Basic PowerPacks line shapes, which are not to be had here. The
' container stays hidden and draws its lines on its parent's surface, so the parent keeps the
' mouse.
Namespace Microsoft.VisualBasic.PowerPacks
    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Shapes As New ShapeCollection(Me)

        Public Sub New()
            Visible = False
        End Sub

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            If Parent IsNot Nothing Then AddHandler Parent.Paint, AddressOf DrawShapes
        End Sub

        Private Sub DrawShapes(ByVal sender As Object, ByVal e As PaintEventArgs)
            ' Each item is drawn as a LineShape, and this stub defines no other shape, whereas the
            ' PowerPacks library also offers oval and rectangle shapes.
            For Each line As LineShape In Shapes
                Using pen As New Pen(line.BorderColor, line.BorderWidth)
                    e.Graphics.DrawLine(pen, line.X1, line.Y1, line.X2, line.Y2)
                End Using
            Next
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits List(Of Shape)
        Private ReadOnly Owner As ShapeContainer

        Public Sub New(ByVal owner As ShapeContainer)
            Me.Owner = owner
        End Sub

        Public Overloads Sub AddRange(ByVal shapes As Shape())
            For Each item As Shape In shapes
                item.Parent = Owner
                Add(item)
            Next
        End Sub
    End Class

    Public MustInherit Class Shape
        Public Property Name As String
        Public Property Parent As ShapeContainer
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer = 1

        Protected Sub Redraw()
            If Parent IsNot Nothing AndAlso Parent.Parent IsNot Nothing Then Parent.Parent.Invalidate()
        End Sub
    End Class

    Public Class LineShape
        Inherits Shape
        Private mX1, mY1, mX2, mY2 As Integer

        Public Property X1 As Integer
            Get
                Return mX1
            End Get
            Set(ByVal value As Integer)
                mX1 = value
                Redraw()
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return mY1
            End Get
            Set(ByVal value As Integer)
                mY1 = value
                Redraw()
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return mX2
            End Get
            Set(ByVal value As Integer)
                mX2 = value
                Redraw()
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return mY2
            End Get
            Set(ByVal value As Integer)
                mY2 = value
                Redraw()
            End Set
        End Property
    End Class
End Namespace
