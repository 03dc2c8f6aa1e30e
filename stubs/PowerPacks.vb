' Stand-in for Microsoft.VisualBasic.PowerPacks (the Visual Basic Power Packs shapes), which no
' package registry serves. It holds only what fenviza uses: a ShapeContainer that paints its oval
' and line shapes and raises a shape's Click event when the user clicks inside that shape.

Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>How the inside of a shape is filled.</summary>
    Public Enum FillStyle
        ''' <summary>
        ''' Only Transparent and Solid exist in this stub, while the public PowerPacks FillStyle
        ''' also offers hatch patterns such as Percent05, Horizontal and Vertical, so any other fill
        ''' would draw nothing in OvalShape.Paint.
        ''' </summary>
        Transparent
        Solid
    End Enum

    ''' <summary>How the fill blends from FillColor to FillGradientColor.</summary>
    Public Enum FillGradientStyle
        ''' <summary>
        ''' Only None and Central exist in this stub, while the public PowerPacks FillGradientStyle
        ''' also has Horizontal and Vertical, so FillBrush here yields either a plain colour or a
        ''' centre-out gradient.
        ''' </summary>
        None
        Central
    End Enum

    ''' <summary>A control that paints the shapes it holds and passes clicks on to them.</summary>
    Public Class ShapeContainer
        Inherits Control

        Private ReadOnly _shapes As ShapeCollection

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw, True)
            BackColor = Color.Transparent
            _shapes = New ShapeCollection(Me)
        End Sub

        Public ReadOnly Property Shapes As ShapeCollection
            Get
                Return _shapes
            End Get
        End Property

        ''' <summary>
        ''' Mono can leave the first control of a page at the bottom of the page's stacking order,
        ''' under this page-sized container; moving it out of first place and back stacks it over
        ''' its siblings again, as the designer orders them.
        ''' </summary>
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Parent Is Nothing OrElse Parent.Controls(0) Is Me Then Return
            Dim first As Control = Parent.Controls(0)
            Parent.Controls.SetChildIndex(first, 1)
            Parent.Controls.SetChildIndex(first, 0)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            ' The first shape in the collection is the front one, so it is painted last.
            For i As Integer = _shapes.Count - 1 To 0 Step -1
                If _shapes(i).Visible Then _shapes(i).Paint(e.Graphics)
            Next
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            For Each shape As Shape In _shapes
                If shape.Visible AndAlso shape.HitTest(e.Location) Then
                    shape.RaiseClick()
                    Exit For
                End If
            Next
        End Sub

    End Class

    ''' <summary>The shapes of a ShapeContainer, front one first.</summary>
    Public Class ShapeCollection
        Inherits Collection(Of Shape)

        Private ReadOnly _owner As ShapeContainer

        Friend Sub New(owner As ShapeContainer)
            _owner = owner
        End Sub

        Public Sub AddRange(shapes As Shape())
            For Each shape As Shape In shapes
                Add(shape)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Shape)
            MyBase.InsertItem(index, item)
            item.Container = _owner
            _owner.Invalidate()
        End Sub

    End Class

    ''' <summary>What every shape has: a name, a border, visibility and a Click event.</summary>
    Public MustInherit Class Shape

        Private _borderColor As Color = SystemColors.WindowText
        Private _borderWidth As Integer = 1
        Private _borderStyle As DashStyle = DashStyle.Solid
        Private _visible As Boolean = True

        ''' <summary>
        ''' Click is the only event a shape raises in this stub, while the public PowerPacks Shape
        ''' also raises mouse and key events such as MouseClick, DoubleClick and MouseDown.
        ''' </summary>
        Public Event Click As EventHandler

        Public Property Name As String

        Friend Property Container As ShapeContainer

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                Repaint()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return _borderWidth
            End Get
            Set(value As Integer)
                _borderWidth = value
                Repaint()
            End Set
        End Property

        Public Property BorderStyle As DashStyle
            Get
                Return _borderStyle
            End Get
            Set(value As DashStyle)
                _borderStyle = value
                Repaint()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Repaint()
            End Set
        End Property

        Protected Sub Repaint()
            If Container IsNot Nothing Then Container.Invalidate()
        End Sub

        ''' <summary>A pen for the border; a Custom dash style has no pattern here, so it draws solid.</summary>
        Protected Function BorderPen() As Pen
            Dim pen As New Pen(BorderColor, BorderWidth)
            If BorderStyle <> DashStyle.Custom Then pen.DashStyle = BorderStyle
            Return pen
        End Function

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend MustOverride Sub Paint(g As Graphics)

        Friend MustOverride Function HitTest(point As Point) As Boolean

    End Class

    ''' <summary>An ellipse filled in its colours, showing its BackgroundImage clipped to the ellipse.</summary>
    Public Class OvalShape
        Inherits Shape

        Private _location As Point
        Private _size As New Size(75, 75)
        Private _backColor As Color = Color.Transparent
        Private _fillColor As Color = Color.Black
        Private _fillGradientColor As Color = Color.White
        Private _fillStyle As FillStyle = FillStyle.Transparent
        Private _fillGradientStyle As FillGradientStyle = FillGradientStyle.None
        Private _backgroundImage As Image
        Private _backgroundImageLayout As ImageLayout = ImageLayout.Tile

        Public Property Location As Point
            Get
                Return _location
            End Get
            Set(value As Point)
                _location = value
                Repaint()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return _size
            End Get
            Set(value As Size)
                _size = value
                Repaint()
            End Set
        End Property

        ''' <summary>The colour under the fill; it shows where FillStyle is Transparent.</summary>
        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Repaint()
            End Set
        End Property

        Public Property FillColor As Color
            Get
                Return _fillColor
            End Get
            Set(value As Color)
                _fillColor = value
                Repaint()
            End Set
        End Property

        Public Property FillGradientColor As Color
            Get
                Return _fillGradientColor
            End Get
            Set(value As Color)
                _fillGradientColor = value
                Repaint()
            End Set
        End Property

        Public Property FillStyle As FillStyle
            Get
                Return _fillStyle
            End Get
            Set(value As FillStyle)
                _fillStyle = value
                Repaint()
            End Set
        End Property

        Public Property FillGradientStyle As FillGradientStyle
            Get
                Return _fillGradientStyle
            End Get
            Set(value As FillGradientStyle)
                _fillGradientStyle = value
                Repaint()
            End Set
        End Property

        Public Property BackgroundImage As Image
            Get
                Return _backgroundImage
            End Get
            Set(value As Image)
                _backgroundImage = value
                Repaint()
            End Set
        End Property

        Public Property BackgroundImageLayout As ImageLayout
            Get
                Return _backgroundImageLayout
            End Get
            Set(value As ImageLayout)
                _backgroundImageLayout = value
                Repaint()
            End Set
        End Property

        Friend Overrides Sub Paint(g As Graphics)
            Dim bounds As New Rectangle(Location, Size)
            Using path As New GraphicsPath()
                path.AddEllipse(bounds)
                If BackColor.A > 0 Then
                    Using brush As New SolidBrush(BackColor)
                        g.FillPath(brush, path)
                    End Using
                End If
                If FillStyle = FillStyle.Solid Then
                    Using brush As Brush = FillBrush(path)
                        g.FillPath(brush, path)
                    End Using
                End If
                If BackgroundImage IsNot Nothing Then
                    Dim state As GraphicsState = g.Save()
                    g.SetClip(path, CombineMode.Intersect)
                    DrawBackgroundImage(g, bounds)
                    g.Restore(state)
                End If
                If BorderWidth > 0 Then
                    Using pen As Pen = BorderPen()
                        g.DrawEllipse(pen, bounds)
                    End Using
                End If
            End Using
        End Sub

        Private Function FillBrush(path As GraphicsPath) As Brush
            If FillGradientStyle = FillGradientStyle.Central Then
                Dim brush As New PathGradientBrush(path)
                brush.CenterColor = FillGradientColor
                brush.SurroundColors = New Color() {FillColor}
                Return brush
            End If
            Return New SolidBrush(FillColor)
        End Function

        Private Sub DrawBackgroundImage(g As Graphics, bounds As Rectangle)
            Dim image As Image = BackgroundImage
            Select Case BackgroundImageLayout
                Case ImageLayout.Stretch
                    g.DrawImage(image, bounds)
                Case ImageLayout.Zoom
                    Dim scale As Double = Math.Min(bounds.Width / image.Width, bounds.Height / image.Height)
                    Dim width As Integer = CInt(image.Width * scale)
                    Dim height As Integer = CInt(image.Height * scale)
                    g.DrawImage(image, bounds.X + (bounds.Width - width) \ 2, bounds.Y + (bounds.Height - height) \ 2, width, height)
                Case ImageLayout.Center
                    g.DrawImage(image, bounds.X + (bounds.Width - image.Width) \ 2, bounds.Y + (bounds.Height - image.Height) \ 2, image.Width, image.Height)
                Case ImageLayout.Tile
                    Using brush As New TextureBrush(image)
                        brush.TranslateTransform(bounds.X, bounds.Y)
                        g.FillRectangle(brush, bounds)
                    End Using
                Case Else
                    g.DrawImage(image, bounds.X, bounds.Y, image.Width, image.Height)
            End Select
        End Sub

        Friend Overrides Function HitTest(point As Point) As Boolean
            Dim rx As Double = Size.Width / 2
            Dim ry As Double = Size.Height / 2
            If rx <= 0 OrElse ry <= 0 Then Return False
            Dim dx As Double = (point.X - (Location.X + rx)) / rx
            Dim dy As Double = (point.Y - (Location.Y + ry)) / ry
            Return dx * dx + dy * dy <= 1
        End Function

    End Class

    ''' <summary>A straight line from (X1, Y1) to (X2, Y2) in its container's coordinates.</summary>
    Public Class LineShape
        Inherits Shape

        Private _x1 As Integer
        Private _y1 As Integer
        Private _x2 As Integer
        Private _y2 As Integer

        Public Property X1 As Integer
            Get
                Return _x1
            End Get
            Set(value As Integer)
                _x1 = value
                Repaint()
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return _y1
            End Get
            Set(value As Integer)
                _y1 = value
                Repaint()
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return _x2
            End Get
            Set(value As Integer)
                _x2 = value
                Repaint()
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return _y2
            End Get
            Set(value As Integer)
                _y2 = value
                Repaint()
            End Set
        End Property

        Friend Overrides Sub Paint(g As Graphics)
            Using pen As Pen = BorderPen()
                g.DrawLine(pen, X1, Y1, X2, Y2)
            End Using
        End Sub

        Friend Overrides Function HitTest(point As Point) As Boolean
            ' Distance from the point to the segment, against half the line's width.
            Dim dx As Double = X2 - X1
            Dim dy As Double = Y2 - Y1
            Dim lengthSquared As Double = dx * dx + dy * dy
            Dim t As Double = 0
            If lengthSquared > 0 Then t = Math.Max(0, Math.Min(1, ((point.X - X1) * dx + (point.Y - Y1) * dy) / lengthSquared))
            Dim ex As Double = point.X - (X1 + t * dx)
            Dim ey As Double = point.Y - (Y1 + t * dy)
            Return Math.Sqrt(ex * ex + ey * ey) <= Math.Max(BorderWidth / 2, 2)
        End Function

    End Class

End Namespace
