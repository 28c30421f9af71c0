' Stand-in for Microsoft.VisualBasic.PowerPacks (line and shape controls), which cannot be had here.
' Only what the program uses: a ShapeContainer control that paints its visible shapes, and
' LineShape, OvalShape and RectangleShape with Visible and the geometry InitializeComponent sets.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>
    ''' Shapes here raise no Click or mouse events, unlike PowerPacks shapes, which do.
    ''' </summary>
    Public MustInherit Class Shape
        Private _visible As Boolean = True
        Public Property Name As String
        Public Property BorderColor As Color = Color.Black
        Public Property BorderWidth As Integer = 1
        Public Property Parent As ShapeContainer

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Parent IsNot Nothing Then Parent.Invalidate()
            End Set
        End Property

        Protected Friend MustOverride Sub Draw(g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape
        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer

        Protected Friend Overrides Sub Draw(g As Graphics)
            Using p As New Pen(BorderColor, BorderWidth)
                g.DrawLine(p, X1, Y1, X2, Y2)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' No fill here: OvalShape and RectangleShape paint only their outline, unlike PowerPacks,
    ''' where FillColor, FillStyle and BackStyle can fill them.
    ''' </summary>
    Public MustInherit Class SimpleShape
        Inherits Shape
        Public Property Location As Point
        Public Property Size As Size

        Protected Function Bounds() As Rectangle
            Return New Rectangle(Location, Size)
        End Function
    End Class

    Public Class OvalShape
        Inherits SimpleShape
        Protected Friend Overrides Sub Draw(g As Graphics)
            Using p As New Pen(BorderColor, BorderWidth)
                g.DrawEllipse(p, Bounds())
            End Using
        End Sub
    End Class

    Public Class RectangleShape
        Inherits SimpleShape
        Protected Friend Overrides Sub Draw(g As Graphics)
            Using p As New Pen(BorderColor, BorderWidth)
                g.DrawRectangle(p, Bounds())
            End Using
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)
        Private ReadOnly _owner As ShapeContainer

        Public Sub New(owner As ShapeContainer)
            _owner = owner
        End Sub

        Public Sub AddRange(shapes As Shape())
            For Each s In shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Shape)
            item.Parent = _owner
            MyBase.InsertItem(index, item)
            _owner.Invalidate()
        End Sub
    End Class

    ''' <summary>A transparent control laid over its parent that paints its visible shapes.</summary>
    Public Class ShapeContainer
        Inherits UserControl

        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s In Shapes
                If s.Visible Then s.Draw(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
