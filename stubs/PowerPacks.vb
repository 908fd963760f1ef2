' Stand-in for Microsoft.VisualBasic.PowerPacks, which no registry here serves: only the members that
' generaator.Designer.vb and generaator.vb call. The container draws its rectangles itself.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    Public Enum FillStyle
        Transparent
        Solid
    End Enum

    Public MustInherit Class Shape
        Friend Container As ShapeContainer
        Public Property Name As String

        Friend MustOverride Sub Draw(ByVal g As Graphics)

        Protected Sub Redraw()
            If Container IsNot Nothing Then Container.Invalidate()
        End Sub
    End Class

    Public Class RectangleShape
        Inherits Shape
        Private fill As Color = Color.Transparent

        Public Property Location As Point
        Public Property Size As Size
        Public Property FillStyle As FillStyle
        ''' <summary>
        ''' BackColor is kept but never drawn in this stub, and only a FillColor change repaints; in
        ''' PowerPacks, BackColor paints an opaque shape, and moving or resizing a shape repaints
        ''' it.
        ''' </summary>
        Public Property BackColor As Color

        Public Property FillColor As Color
            Get
                Return fill
            End Get
            Set(ByVal value As Color)
                fill = value
                Redraw()
            End Set
        End Property

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Dim r As New Rectangle(Location, Size)
            If FillStyle = FillStyle.Solid Then
                Using b As New SolidBrush(fill)
                    g.FillRectangle(b, r)
                End Using
            End If
            g.DrawRectangle(Pens.Black, r)
        End Sub
    End Class

    Public Class ShapeCollection
        Private ReadOnly owner As ShapeContainer
        Friend ReadOnly Items As New List(Of Shape)

        Friend Sub New(ByVal owner As ShapeContainer)
            Me.owner = owner
        End Sub

        Public Sub AddRange(ByVal shapes As Shape())
            For Each s As Shape In shapes
                s.Container = owner
                Items.Add(s)
            Next
            owner.Invalidate()
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits UserControl

        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s As Shape In Shapes.Items
                s.Draw(e.Graphics)
            Next
        End Sub
    End Class
End Namespace
