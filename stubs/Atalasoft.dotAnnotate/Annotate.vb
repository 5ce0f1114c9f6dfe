' Stand-in for the Atalasoft dotAnnotate assembly: annotation objects and the AnnotateViewer
' control, only the members i-Mask calls, written from its callers. Annotations live in page
' pixel coordinates; the viewer maps them to the screen through zoom, view rotation and scroll.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Atalasoft.Imaging
Imports Atalasoft.Imaging.WinControls

Namespace Atalasoft.Annotate
    Public Class AnnotationBrush
        Public Color As Color
        Public Sub New(ByVal color As Color)
            Me.Color = color
        End Sub
    End Class

    Public Class AnnotationPen
        Public Color As Color
        Public Width As Single = 1
        Public Sub New(ByVal color As Color)
            Me.Color = color
        End Sub
        Public Sub New(ByVal color As Color, ByVal width As Single)
            Me.Color = color
            Me.Width = width
        End Sub
    End Class

    ''' <summary>A font; Size is in page pixels, like every other annotation measure.</summary>
    Public Class AnnotationFont
        Public Name As String
        Public Size As Single
        Public Sub New(ByVal name As String, ByVal size As Single)
            Me.Name = name
            Me.Size = size
        End Sub
    End Class

    ''' <summary>Quarter turns clockwise.</summary>
    Public Enum DocumentRotation
        Rotate90 = 0
        Rotate180 = 1
        Rotate270 = 2
    End Enum

    Public Class AnnotationEventArgs
        Inherits EventArgs
        Public ReadOnly Annotation As UI.AnnotationUI
        Public Sub New(ByVal annotation As UI.AnnotationUI)
            Me.Annotation = annotation
        End Sub
    End Class

    Public Delegate Sub AnnotationEventHandler(ByVal sender As Object, ByVal e As AnnotationEventArgs)
End Namespace

Namespace Atalasoft.Annotate.UI
    ''' <summary>Base of every annotation: a named box on the page.</summary>
    Public MustInherit Class AnnotationUI
        Public UserName As String = ""
        Public Selected As Boolean
        Public EditMode As Boolean = True
        Public Location As PointF
        Public Size As SizeF
        Public ReadOnly Property Bounds() As RectangleF
            Get
                Return New RectangleF(Location, Size)
            End Get
        End Property
        ''' <summary>Draws the annotation in page coordinates (the caller sets any view transform).</summary>
        Friend MustOverride Sub Draw(ByVal g As Graphics)
        ''' <summary>What the drawing shows of it, so that the viewer sees when a caller changed it.</summary>
        Friend Overridable Function State() As Integer
            Return Selected.GetHashCode() Xor (Location.GetHashCode() << 3) Xor (Size.GetHashCode() << 7)
        End Function
        Friend Shared Sub DrawOutline(ByVal g As Graphics, ByVal outline As AnnotationPen, ByVal box As RectangleF)
            If outline Is Nothing OrElse outline.Width <= 0 Then Return
            Using pen As New Pen(outline.Color, outline.Width)
                g.DrawRectangle(pen, box.X, box.Y, box.Width, box.Height)
            End Using
        End Sub
    End Class

    Public Class RectangleAnnotation
        Inherits AnnotationUI
        Public Fill As AnnotationBrush = New AnnotationBrush(Color.Khaki)
        Public Outline As AnnotationPen = New AnnotationPen(Color.Black)
        ''' <summary>Fills at half strength, so the page shows through (a highlighter).</summary>
        Public Translucent As Boolean
        Public Sub New()
        End Sub
        Public Sub New(ByVal fill As AnnotationBrush, ByVal outline As AnnotationPen)
            Me.Fill = fill
            Me.Outline = outline
        End Sub
        Public Sub New(ByVal bounds As RectangleF, ByVal fill As AnnotationBrush, ByVal outline As AnnotationPen)
            Me.New(fill, outline)
            Location = bounds.Location
            Size = bounds.Size
        End Sub
        Friend Overrides Sub Draw(ByVal g As Graphics)
            If Fill IsNot Nothing Then
                Using brush As New SolidBrush(Color.FromArgb(If(Translucent, 128, 255), Fill.Color))
                    g.FillRectangle(brush, Bounds)
                End Using
            End If
            DrawOutline(g, Outline, Bounds)
        End Sub
        Friend Overrides Function State() As Integer
            Return MyBase.State() Xor If(Fill Is Nothing, 0, Fill.Color.ToArgb() << 11)
        End Function
    End Class

    ''' <summary>Text in a box: the box is filled with Fill (opaque) and the text clipped to it.</summary>
    Public Class TextAnnotation
        Inherits AnnotationUI
        Public Text As String = ""
        Public Font As AnnotationFont = New AnnotationFont("Arial", 12)
        Public FontBrush As AnnotationBrush = New AnnotationBrush(Color.Black)
        Public Fill As AnnotationBrush
        Public Outline As AnnotationPen
        Public Alignment As StringAlignment = StringAlignment.Near
        Public Sub New()
        End Sub
        Public Sub New(ByVal text As String, ByVal font As AnnotationFont, ByVal fontBrush As AnnotationBrush, ByVal fill As AnnotationBrush, ByVal outline As AnnotationPen)
            Me.Text = text
            Me.Font = font
            Me.FontBrush = fontBrush
            Me.Fill = fill
            Me.Outline = outline
        End Sub
        Friend Overrides Sub Draw(ByVal g As Graphics)
            If Fill IsNot Nothing Then
                Using brush As New SolidBrush(Fill.Color)
                    g.FillRectangle(brush, Bounds)
                End Using
            End If
            If Text <> "" AndAlso Font IsNot Nothing AndAlso Font.Size > 0 AndAlso FontBrush IsNot Nothing Then
                ' DrawString clips to the layout box (no NoClip flag).
                Using f As New Font(Font.Name, Font.Size, GraphicsUnit.Pixel), brush As New SolidBrush(FontBrush.Color),
                      format As New StringFormat(StringFormatFlags.NoWrap) With {.Alignment = Alignment, .Trimming = StringTrimming.None}
                    g.DrawString(Text, f, brush, Bounds, format)
                End Using
            End If
            DrawOutline(g, Outline, Bounds)
        End Sub
        Friend Overrides Function State() As Integer
            Return MyBase.State() Xor (Text.GetHashCode() << 11)
        End Function
    End Class

    Public Class AnnotationUICollection
        Implements IEnumerable(Of AnnotationUI)
        Private ReadOnly _items As New List(Of AnnotationUI)
        Public Sub Add(ByVal item As AnnotationUI)
            _items.Add(item)
        End Sub
        Public Sub Remove(ByVal item As AnnotationUI)
            _items.Remove(item)
        End Sub
        Public Sub Clear()
            _items.Clear()
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As AnnotationUI
            Get
                Return _items(index)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of AnnotationUI) Implements IEnumerable(Of AnnotationUI).GetEnumerator
            Return _items.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
        ''' <summary>A copy of the items, safe to walk while handlers change the collection.</summary>
        Friend Function Snapshot() As AnnotationUI()
            Return _items.ToArray()
        End Function
    End Class

    Public Class LayerAnnotation
        Inherits AnnotationUI
        Public ReadOnly Items As New AnnotationUICollection
        Friend Overrides Sub Draw(ByVal g As Graphics)
            For Each item As AnnotationUI In Items.Snapshot()
                item.Draw(g)
            Next
        End Sub
    End Class

    Public Class LayerCollection
        Inherits List(Of LayerAnnotation)
    End Class

    ''' <summary>The viewer's annotation state: its layers and the rectangle armed for drawing.</summary>
    Public Class AnnotationController
        Public ReadOnly Layers As New LayerCollection
        Friend Pending As AnnotationUI
        Public ReadOnly Property CurrentLayer() As LayerAnnotation
            Get
                If Layers.Count = 0 Then Layers.Add(New LayerAnnotation)
                Return Layers(Layers.Count - 1)
            End Get
        End Property
        ''' <summary>A snapshot: callers remove the selected items from the layer while walking it.</summary>
        Public ReadOnly Property SelectedAnnotations() As AnnotationUICollection
            Get
                Dim selected As New AnnotationUICollection
                For Each a As AnnotationUI In CurrentLayer.Items
                    If a.Selected Then selected.Add(a)
                Next
                Return selected
            End Get
        End Property
        ''' <summary>Arms the annotation: the next drag on empty page space draws it.</summary>
        Public Sub CreateAnnotation(ByVal annotation As AnnotationUI)
            Pending = annotation
        End Sub
        ''' <summary>
        ''' Leaves the layer as it is. Annotations stay in page coordinates and turn with the page
        ''' view (AnnotateViewer.RotateDocument), so no coordinates need changing; the program
        ''' calls this only with values outside DocumentRotation (-1, -2) before turning the view.
        ''' </summary>
        Public Sub RotateDocument(ByVal rotation As DocumentRotation, ByVal layer As LayerAnnotation)
        End Sub
    End Class

    Public Class Magnifier
        Public BackColor As Color
        Public BorderColor As Color
        Public Size As Size
    End Class

    Public Class UndoManager
        Public Levels As Integer
    End Class

    ''' <summary>
    ''' Shows one page of a TIFF with its annotation layers. A left drag on empty page space draws
    ''' the armed rectangle; a click selects a box; dragging a selected box moves it and dragging
    ''' one of its corner grips resizes it.
    ''' </summary>
    Public Class AnnotateViewer
        Inherits UserControl
        Public Event AnnotationCreated As AnnotationEventHandler
        Public Event AnnotationClicked As AnnotationEventHandler
        Public Event AnnotationMoving As AnnotationEventHandler
        Public Event AnnotationMoved As AnnotationEventHandler
        Public Event AnnotationResized As AnnotationEventHandler
        Public ReadOnly Annotations As New AnnotationController
        Public ReadOnly Images As New ImageCollection
        Public ReadOnly Magnifier As New Magnifier
        Public ReadOnly UndoManager As New UndoManager
        Public AntialiasDisplay As AntialiasDisplayMode
        Public DefaultSecurity As Object
        Public DisplayProfile As Object
        Public OutputProfile As Object
        Public Selection As Object
        Public ToolTip As Object
        Public RotationSnapInterval As Single
        Public RotationSnapThreshold As Single
        Public SmoothingMode As Drawing2D.SmoothingMode
        Private Const Grip As Integer = 4   ' half the side of a corner grip, in screen pixels
        Private _zoom As Double = 1
        Private _autoZoom As AutoZoomMode
        Private _turns As Integer           ' view rotation, quarter turns clockwise
        Private Enum Gesture
            None
            Drawing
            Moving
            Resizing
        End Enum
        Private _gesture As Gesture
        Private _target As AnnotationUI
        Private _anchor As PointF           ' drawing: start; resizing: the fixed corner; moving: grab point
        Private _startLocation As PointF
        Private _startMouse As Point
        Private _moved As Boolean
        Private _drawnState As Integer
        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            AutoScroll = True
            BackColor = SystemColors.AppWorkspace
            AddHandler Application.Idle, AddressOf RepaintChanges
        End Sub
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            RemoveHandler Application.Idle, AddressOf RepaintChanges
            MyBase.Dispose(disposing)
        End Sub
        ''' <summary>
        ''' The forms change annotations directly (selection, colour, text, place, removal) without
        ''' always calling Refresh, so the view repaints when what it last drew has changed.
        ''' </summary>
        Private Sub RepaintChanges(ByVal sender As Object, ByVal e As EventArgs)
            If LayerState() <> _drawnState Then Invalidate()
        End Sub
        Private Function LayerState() As Integer
            Dim intState As Integer = Annotations.CurrentLayer.Items.Count
            For Each item As AnnotationUI In Annotations.CurrentLayer.Items
                intState = (intState << 5) Xor item.State()
            Next
            Return intState
        End Function
        ''' <summary>The page shown: the Images collection's current page. Another page resets the view rotation.</summary>
        Public Property Image() As AtalaImage
            Get
                Return Images.Current
            End Get
            Set(ByVal value As AtalaImage)
                If value IsNot Images.Current Then _turns = 0
                Images.Current = value
                _gesture = Gesture.None
                UpdateLayout()
            End Set
        End Property
        ''' <summary>Screen pixels per page pixel. Setting it switches AutoZoom off.</summary>
        Public Property Zoom() As Double
            Get
                Return _zoom
            End Get
            Set(ByVal value As Double)
                _autoZoom = AutoZoomMode.None
                If value > 0 Then _zoom = value
                UpdateLayout()
            End Set
        End Property
        ''' <summary>Makes the zoom follow the control's size.</summary>
        Public Property AutoZoom() As AutoZoomMode
            Get
                Return _autoZoom
            End Get
            Set(ByVal value As AutoZoomMode)
                _autoZoom = value
                UpdateLayout()
            End Set
        End Property
        ''' <summary>Where the page's top-left corner sits in the control: (0,0), or negative when scrolled.</summary>
        Public Property ScrollPosition() As Point
            Get
                Return AutoScrollPosition
            End Get
            Set(ByVal value As Point)
                AutoScrollPosition = New Point(-value.X, -value.Y)
                Invalidate()
            End Set
        End Property
        ''' <summary>Loads every page of the file into Images and shows the first.</summary>
        Public Sub Open(ByVal fileName As String)
            Dim pages As List(Of AtalaImage) = AtalaImage.LoadPages(fileName)
            Images.Clear()
            pages.ForEach(AddressOf Images.Add)
            Image = Images(0)
        End Sub
        ''' <summary>Turns the view of the page and its annotations; page pixels and coordinates are untouched.</summary>
        Public Sub RotateDocument(ByVal rotation As DocumentRotation)
            If rotation >= DocumentRotation.Rotate90 AndAlso rotation <= DocumentRotation.Rotate270 Then _turns = (_turns + rotation + 1) Mod 4
            UpdateLayout()
        End Sub
        ''' <summary>Draws the current layer's annotations into the page's pixels.</summary>
        Public Sub Burn(ByVal image As AtalaImage)
            Dim page As Bitmap = image.Pixels
            Dim canvas As New Bitmap(page.Width, page.Height, PixelFormat.Format24bppRgb)
            If page.HorizontalResolution > 0 Then canvas.SetResolution(page.HorizontalResolution, page.VerticalResolution)
            Using g As Graphics = Graphics.FromImage(canvas)
                ' 1 bpp pages cannot be drawn on, so they are drawn onto a colour copy first.
                g.DrawImage(page, New Rectangle(0, 0, page.Width, page.Height))
                Annotations.CurrentLayer.Draw(g)
            End Using
            image.Pixels = canvas
            page.Dispose()
            Invalidate()
        End Sub
        ' ---- Layout and painting ----
        ''' <summary>The page's size as shown (after the view rotation), in page pixels.</summary>
        Private Function TurnedSize() As SizeF
            If Image Is Nothing OrElse Image.Pixels Is Nothing Then Return SizeF.Empty
            Dim s As Size = Image.Pixels.Size
            Return If(_turns Mod 2 = 0, New SizeF(s.Width, s.Height), New SizeF(s.Height, s.Width))
        End Function
        Private Sub UpdateLayout()
            Dim s As SizeF = TurnedSize()
            If Not s.IsEmpty Then
                Select Case _autoZoom
                    Case AutoZoomMode.FitToWidth
                        ' Leaves room for the vertical scroll bar, so it cannot change the fit.
                        _zoom = Math.Max(1, Width - SystemInformation.VerticalScrollBarWidth - 2) / s.Width
                    Case AutoZoomMode.BestFit
                        _zoom = Math.Max(1, Math.Min(Width, Height * s.Width / s.Height) - 2) / s.Width
                End Select
            End If
            AutoScrollMinSize = New Size(CInt(Math.Floor(s.Width * _zoom)), CInt(Math.Floor(s.Height * _zoom)))
            Invalidate()
        End Sub
        ''' <summary>Page coordinates to control coordinates: zoom, view rotation, then scroll (or centring).</summary>
        Private Function ViewMatrix() As Matrix
            Dim s As SizeF = TurnedSize()
            Dim w As Single = CSng(s.Width * _zoom), h As Single = CSng(s.Height * _zoom)
            Dim m As New Matrix()
            m.Scale(CSng(_zoom), CSng(_zoom))
            Select Case _turns
                Case 1 : m.Multiply(New Matrix(0, 1, -1, 0, w, 0), MatrixOrder.Append)
                Case 2 : m.Multiply(New Matrix(-1, 0, 0, -1, w, h), MatrixOrder.Append)
                Case 3 : m.Multiply(New Matrix(0, -1, 1, 0, 0, h), MatrixOrder.Append)
            End Select
            m.Translate(If(w < ClientSize.Width, (ClientSize.Width - w) / 2, AutoScrollPosition.X),
                        If(h < ClientSize.Height, (ClientSize.Height - h) / 2, AutoScrollPosition.Y), MatrixOrder.Append)
            Return m
        End Function
        Private Function ToPage(ByVal p As Point) As PointF
            Dim m As Matrix = ViewMatrix()
            m.Invert()
            Dim pts() As PointF = {New PointF(p.X, p.Y)}
            m.TransformPoints(pts)
            Return pts(0)
        End Function
        ''' <summary>A box's corners: top-left, top-right, bottom-right, bottom-left; on screen if asked.</summary>
        Private Function Corners(ByVal box As RectangleF, ByVal onScreen As Boolean) As PointF()
            Dim pts() As PointF = {box.Location, New PointF(box.Right, box.Top), New PointF(box.Right, box.Bottom), New PointF(box.Left, box.Bottom)}
            If onScreen Then ViewMatrix().TransformPoints(pts)
            Return pts
        End Function
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            _drawnState = LayerState()
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            If Image IsNot Nothing AndAlso Image.Pixels IsNot Nothing Then
                Dim page As Bitmap = Image.Pixels
                g.Transform = ViewMatrix()
                g.InterpolationMode = If(_zoom < 1 AndAlso AntialiasDisplay <> AntialiasDisplayMode.None, InterpolationMode.HighQualityBilinear, InterpolationMode.NearestNeighbor)
                g.PixelOffsetMode = PixelOffsetMode.Half
                g.DrawImage(page, New RectangleF(0, 0, page.Width, page.Height), New RectangleF(0, 0, page.Width, page.Height), GraphicsUnit.Pixel)
                g.SmoothingMode = SmoothingMode
                For Each layer As LayerAnnotation In Annotations.Layers.ToArray()
                    layer.Draw(g)
                Next
                If _gesture = Gesture.Drawing Then _target.Draw(g)
                g.ResetTransform()
                ' Selection: a dashed outline and a grip at each corner, in screen pixels.
                Using dash As New Pen(Color.Blue, 1) With {.DashStyle = DashStyle.Dash}
                    For Each item As AnnotationUI In Annotations.SelectedAnnotations
                        Dim c() As PointF = Corners(item.Bounds, True)
                        g.DrawPolygon(dash, c)
                        For Each p As PointF In If(item.EditMode, c, {})
                            g.FillRectangle(Brushes.White, p.X - Grip, p.Y - Grip, 2 * Grip, 2 * Grip)
                            g.DrawRectangle(Pens.Blue, p.X - Grip, p.Y - Grip, 2 * Grip, 2 * Grip)
                        Next
                    Next
                End Using
            End If
            MyBase.OnPaint(e)
        End Sub
        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If _autoZoom <> AutoZoomMode.None Then UpdateLayout()
        End Sub
        ' ---- Mouse and keys ----
        ''' <summary>The corner grip (0-3, as Corners) of a selected, editable item under the mouse, or -1.</summary>
        Private Function GripAt(ByVal p As Point, ByRef item As AnnotationUI) As Integer
            For Each a As AnnotationUI In Annotations.SelectedAnnotations
                Dim c() As PointF = Corners(a.Bounds, True)
                For i As Integer = 0 To 3
                    If a.EditMode AndAlso Math.Abs(c(i).X - p.X) <= Grip + 1 AndAlso Math.Abs(c(i).Y - p.Y) <= Grip + 1 Then
                        item = a
                        Return i
                    End If
                Next
            Next
            Return -1
        End Function
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Focus()
            If e.Button = MouseButtons.Left AndAlso Image IsNot Nothing Then
                Dim pt As PointF = ToPage(e.Location)
                Dim item As AnnotationUI = Nothing
                Dim corner As Integer = GripAt(e.Location, item)
                _startMouse = e.Location
                _moved = False
                _target = item
                _anchor = pt
                _gesture = Gesture.None
                If corner >= 0 Then
                    _gesture = Gesture.Resizing
                    _anchor = Corners(item.Bounds, False)((corner + 2) Mod 4)
                Else
                    ' A click selects the topmost item under the mouse and deselects the others.
                    item = Annotations.CurrentLayer.Items.Snapshot().LastOrDefault(Function(a) a.Bounds.Contains(pt))
                    For Each a As AnnotationUI In Annotations.CurrentLayer.Items
                        a.Selected = (a Is item)
                    Next
                    _target = item
                    If item IsNot Nothing Then
                        RaiseEvent AnnotationClicked(Me, New AnnotationEventArgs(item))
                        If item.EditMode AndAlso item.Selected Then _gesture = Gesture.Moving
                        _startLocation = item.Location
                    ElseIf Annotations.Pending IsNot Nothing AndAlso New RectangleF(PointF.Empty, Image.Pixels.Size).Contains(pt) Then
                        _gesture = Gesture.Drawing
                        _target = Annotations.Pending
                        _target.Location = pt
                        _target.Size = SizeF.Empty
                    End If
                End If
                Invalidate()
            End If
            MyBase.OnMouseDown(e)
        End Sub
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If _gesture <> Gesture.None AndAlso e.Button = MouseButtons.Left Then
                Dim pt As PointF = ToPage(e.Location)
                ' A move shorter than the system drag size is still a click.
                _moved = _moved OrElse Math.Abs(e.X - _startMouse.X) >= SystemInformation.DragSize.Width OrElse Math.Abs(e.Y - _startMouse.Y) >= SystemInformation.DragSize.Height
                If _gesture = Gesture.Moving AndAlso _moved Then
                    _target.Location = New PointF(_startLocation.X + pt.X - _anchor.X, _startLocation.Y + pt.Y - _anchor.Y)
                    RaiseEvent AnnotationMoving(Me, New AnnotationEventArgs(_target))
                ElseIf _moved Then
                    ' Drawing or resizing: the box spans the anchor and the mouse, kept on the page.
                    Dim s As Size = Image.Pixels.Size
                    pt = New PointF(Math.Max(0, Math.Min(s.Width, pt.X)), Math.Max(0, Math.Min(s.Height, pt.Y)))
                    _target.Location = New PointF(Math.Min(_anchor.X, pt.X), Math.Min(_anchor.Y, pt.Y))
                    _target.Size = New SizeF(Math.Abs(pt.X - _anchor.X), Math.Abs(pt.Y - _anchor.Y))
                End If
                Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            Dim done As Gesture = _gesture
            _gesture = Gesture.None
            If e.Button = MouseButtons.Left AndAlso _moved AndAlso done <> Gesture.None Then
                Dim args As New AnnotationEventArgs(_target)
                Select Case done
                    Case Gesture.Drawing
                        Annotations.Pending = Nothing
                        Annotations.CurrentLayer.Items.Add(_target)
                        RaiseEvent AnnotationCreated(Me, args)
                    Case Gesture.Moving
                        RaiseEvent AnnotationMoved(Me, args)
                    Case Gesture.Resizing
                        RaiseEvent AnnotationResized(Me, args)
                End Select
            End If
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            ' The handlers remove annotations without repainting.
            Invalidate()
        End Sub
    End Class
End Namespace
