' Stand-in for Visual Basic PowerPacks, which can't be had here: only the members RENNENIA calls.
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>
    ''' Shapes are drawn as paths on one see-through container, and each property change invalidates
    ''' it. This FillStyle has only Solid and Transparent, while the PowerPacks enum also has hatch
    ''' patterns such as Cross and DiagonalCross. These shapes take no mouse input, whereas
    ''' PowerPacks shapes raise Click and other mouse events.
    ''' </summary>
    Public Enum FillStyle
        Solid = 0
        Transparent = 1
    End Enum

    ' Holds the shapes of a form or tab page and draws them on a see-through background. It keeps
    ' behind the other controls of its parent, so that it hides none of them.
    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            BackColor = Color.Transparent
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            SendToBack()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' The first shape of the collection lies on top, so the last is drawn first.
            For i As Integer = Shapes.Count - 1 To 0 Step -1
                If Shapes(i).Visible Then Shapes(i).Draw(e.Graphics)
            Next
            MyBase.OnPaint(e)
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits Collection(Of Shape)

        Private ReadOnly Container As ShapeContainer

        Friend Sub New(ByVal owner As ShapeContainer)
            Container = owner
        End Sub

        Public Sub AddRange(ByVal items() As Shape)
            For Each item As Shape In items
                Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            MyBase.InsertItem(index, item)
            item.Parent = Container
            Container.Invalidate()
        End Sub
    End Class

    Public MustInherit Class Shape
        Private _visible As Boolean = True
        Private _borderColor As Color = SystemColors.WindowText
        Private _borderStyle As DashStyle = DashStyle.Solid
        Private _borderWidth As Integer = 1

        Public Property Parent As ShapeContainer
        Public Property Name As String

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                Change(_visible, value)
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Color)
                Change(_borderColor, value)
            End Set
        End Property

        Public Property BorderStyle As DashStyle
            Get
                Return _borderStyle
            End Get
            Set(ByVal value As DashStyle)
                Change(_borderStyle, value)
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return _borderWidth
            End Get
            Set(ByVal value As Integer)
                Change(_borderWidth, value)
            End Set
        End Property

        ' Stores a new value and has the container redraw.
        Protected Sub Change(Of T)(ByRef field As T, ByVal value As T)
            field = value
            If Parent IsNot Nothing Then Parent.Invalidate()
        End Sub

        Protected MustOverride Function Outline() As GraphicsPath

        Protected Overridable Sub Fill(ByVal g As Graphics, ByVal path As GraphicsPath)
        End Sub

        Friend Sub Draw(ByVal g As Graphics)
            Using path As GraphicsPath = Outline(), pen As New Pen(BorderColor, BorderWidth)
                ' A custom dash style without a dash pattern draws solid.
                If BorderStyle <> DashStyle.Custom Then pen.DashStyle = BorderStyle
                Fill(g, path)
                g.DrawPath(pen, path)
            End Using
        End Sub
    End Class

    Public Class LineShape
        Inherits Shape

        Private _x1, _x2, _y1, _y2 As Integer

        Public Property X1 As Integer
            Get
                Return _x1
            End Get
            Set(ByVal value As Integer)
                Change(_x1, value)
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return _x2
            End Get
            Set(ByVal value As Integer)
                Change(_x2, value)
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return _y1
            End Get
            Set(ByVal value As Integer)
                Change(_y1, value)
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return _y2
            End Get
            Set(ByVal value As Integer)
                Change(_y2, value)
            End Set
        End Property

        Protected Overrides Function Outline() As GraphicsPath
            Outline = New GraphicsPath
            Outline.AddLine(X1, Y1, X2, Y2)
        End Function
    End Class

    Public Class RectangleShape
        Inherits Shape

        Private _fillColor As Color = Color.Black
        Private _fillStyle As FillStyle = FillStyle.Transparent
        Private _cornerRadius As Integer
        Private _location As Point
        Private _size As Size

        ' Kept as set; the back colour shows only with an opaque back style, which RENNENIA never sets.
        Public Property BackColor As Color

        Public Property FillColor As Color
            Get
                Return _fillColor
            End Get
            Set(ByVal value As Color)
                Change(_fillColor, value)
            End Set
        End Property

        Public Property FillStyle As FillStyle
            Get
                Return _fillStyle
            End Get
            Set(ByVal value As FillStyle)
                Change(_fillStyle, value)
            End Set
        End Property

        Public Property CornerRadius As Integer
            Get
                Return _cornerRadius
            End Get
            Set(ByVal value As Integer)
                Change(_cornerRadius, value)
            End Set
        End Property

        Public Property Location As Point
            Get
                Return _location
            End Get
            Set(ByVal value As Point)
                Change(_location, value)
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _size
            End Get
            Set(ByVal value As Size)
                Change(_size, value)
            End Set
        End Property

        Protected Overrides Sub Fill(ByVal g As Graphics, ByVal path As GraphicsPath)
            If FillStyle = FillStyle.Transparent Then Exit Sub
            Using brush As New SolidBrush(FillColor)
                g.FillPath(brush, path)
            End Using
        End Sub

        Protected Overrides Function Outline() As GraphicsPath
            Dim r As New Rectangle(Location.X, Location.Y, Size.Width - 1, Size.Height - 1)
            Dim d As Integer = CornerRadius * 2
            Outline = New GraphicsPath
            If d = 0 Then
                Outline.AddRectangle(r)
            Else
                Outline.AddArc(r.X, r.Y, d, d, 180, 90)
                Outline.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                Outline.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                Outline.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                Outline.CloseFigure()
            End If
        End Function
    End Class

End Namespace
