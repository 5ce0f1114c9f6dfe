' Stand-in for the Atalasoft dotAnnotate assembly: annotation objects and the AnnotateViewer
' control, only the members i-Mask calls, written from its callers.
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

    Public Class AnnotationFont
        Public Name As String
        Public Size As Single
        Public Sub New(ByVal name As String, ByVal size As Single)
            Me.Name = name
            Me.Size = size
        End Sub
    End Class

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
    End Class

    Public Class RectangleAnnotation
        Inherits AnnotationUI
        Public Fill As AnnotationBrush = New AnnotationBrush(Color.Khaki)
        Public Outline As AnnotationPen = New AnnotationPen(Color.Black)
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
    End Class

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
    End Class

    Public Class LayerAnnotation
        Inherits AnnotationUI
        Public ReadOnly Items As New AnnotationUICollection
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
        Public ReadOnly Property SelectedAnnotations() As AnnotationUICollection
            Get
                Dim selected As New AnnotationUICollection
                For Each a As AnnotationUI In CurrentLayer.Items
                    If a.Selected Then selected.Add(a)
                Next
                Return selected
            End Get
        End Property
        Public Sub CreateAnnotation(ByVal annotation As AnnotationUI)
            Pending = annotation
        End Sub
        Public Sub RotateDocument(ByVal rotation As DocumentRotation, ByVal layer As LayerAnnotation)
            Throw New NotImplementedException()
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

    ''' <summary>Shows one page of a TIFF with its annotation layer.</summary>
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
        Public Zoom As Double = 1
        Public AutoZoom As AutoZoomMode
        Public ScrollPosition As Point
        Public Image As AtalaImage

        Public Sub Open(ByVal fileName As String)
            Throw New NotImplementedException()
        End Sub
        Public Sub RotateDocument(ByVal rotation As DocumentRotation)
            Throw New NotImplementedException()
        End Sub
        Public Sub Burn(ByVal image As AtalaImage)
            Throw New NotImplementedException()
        End Sub
    End Class
End Namespace
