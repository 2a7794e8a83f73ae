''' <summary>
''' Stand-in for Microsoft.VisualBasic.PowerPacks, which no package registry serves: only the
''' members that ConfigForm and its designer use. A ShapeContainer paints its rectangle shapes,
''' the first shape of its collection in front, so FullPage shows over its Shadow.
''' </summary>
Namespace Global.Microsoft.VisualBasic.PowerPacks

    Public Enum BackStyle
        Transparent = 0
        Opaque = 1
    End Enum

    Public MustInherit Class Shape
        Friend Container As ShapeContainer
        Private Bounds As New Rectangle(0, 0, 75, 23)
        Private _BackColor As Color = SystemColors.Control
        Private _BackStyle As BackStyle = BackStyle.Transparent
        Private _BorderColor As Color = SystemColors.WindowText

        Public Property Name As String
        Public Property SelectionColor As Color

        Public Property BackColor As Color
            Get
                Return _BackColor
            End Get
            Set(value As Color)
                _BackColor = value
                Changed()
            End Set
        End Property

        Public Property BackStyle As BackStyle
            Get
                Return _BackStyle
            End Get
            Set(value As BackStyle)
                _BackStyle = value
                Changed()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _BorderColor
            End Get
            Set(value As Color)
                _BorderColor = value
                Changed()
            End Set
        End Property

        Public Property Location As Point
            Get
                Return Bounds.Location
            End Get
            Set(value As Point)
                Bounds.Location = value
                Changed()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return Bounds.Size
            End Get
            Set(value As Size)
                Bounds.Size = value
                Changed()
            End Set
        End Property

        ''' <summary>
        ''' Read-only in this stub, unlike PowerPacks, where Left, Top, Width and Height can each be
        ''' set; here only Location and Size move or resize a shape.
        ''' </summary>
        Public ReadOnly Property Left As Integer
            Get
                Return Bounds.Left
            End Get
        End Property

        Public ReadOnly Property Top As Integer
            Get
                Return Bounds.Top
            End Get
        End Property

        Public ReadOnly Property Width As Integer
            Get
                Return Bounds.Width
            End Get
        End Property

        Public ReadOnly Property Height As Integer
            Get
                Return Bounds.Height
            End Get
        End Property

        Private Sub Changed()
            If Container IsNot Nothing Then Container.Invalidate()
        End Sub

        Friend Sub Paint(ByVal g As Graphics)
            If BackStyle = BackStyle.Opaque Then
                Using Fill As New SolidBrush(BackColor)
                    g.FillRectangle(Fill, Bounds)
                End Using
            End If
            Using Border As New Pen(BorderColor)
                g.DrawRectangle(Border, Bounds)
            End Using
        End Sub
    End Class

    Public Class RectangleShape
        Inherits Shape
    End Class

    Public Class ShapeCollection
        Inherits Collections.ObjectModel.Collection(Of Shape)
        Private ReadOnly Owner As ShapeContainer

        Friend Sub New(ByVal Owner As ShapeContainer)
            Me.Owner = Owner
        End Sub

        Public Sub AddRange(ByVal Shapes As Shape())
            For Each S As Shape In Shapes
                ' Only AddRange links a shape to its container here; a shape added through the
                ' inherited Add gets no container, unlike PowerPacks, so its later changes never
                ' repaint.
                S.Container = Owner
                Add(S)
            Next
            Owner.Invalidate()
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits Control
        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' The last shape is painted first, so the first one ends up in front.
            For i As Integer = Shapes.Count - 1 To 0 Step -1
                Shapes(i).Paint(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
