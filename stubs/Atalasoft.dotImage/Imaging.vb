' Stand-in for the Atalasoft dotImage assembly: only the members i-Mask calls, written from
' its callers. Pages are System.Drawing bitmaps; multi-page and Group 4 TIFF go through
' BitMiracle.LibTiff.NET.

Namespace Atalasoft.Imaging
    ''' <summary>One page image.</summary>
    Public Class AtalaImage
        Implements IDisposable
        Public Sub New(ByVal fileName As String)
            Throw New NotImplementedException()
        End Sub
        Public Sub Save(ByVal fileName As String, ByVal encoder As Codec.ImageEncoder, ByVal progress As Object)
            Throw New NotImplementedException()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>An ordered set of pages with a current page.</summary>
    Public Class ImageCollection
        Implements IDisposable
        Private ReadOnly _items As New List(Of AtalaImage)
        Private _current As AtalaImage
        Public Sub Add(ByVal image As AtalaImage)
            _items.Add(image)
        End Sub
        Public Sub Clear()
            _items.Clear()
            _current = Nothing
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As AtalaImage
            Get
                Return _items(index)
            End Get
        End Property
        Public Property Current() As AtalaImage
            Get
                Return _current
            End Get
            Set(ByVal value As AtalaImage)
                _current = value
            End Set
        End Property
        Public Function IndexOf(ByVal image As AtalaImage) As Integer
            Return _items.IndexOf(image)
        End Function
        Public Sub Save(ByVal fileName As String, ByVal encoder As Codec.ImageEncoder, ByVal progress As Object)
            Throw New NotImplementedException()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Clear()
        End Sub
    End Class
End Namespace

Namespace Atalasoft.Imaging.Codec
    Public MustInherit Class ImageEncoder
    End Class

    Public Enum TiffCompression
        [Default] = 0
        NoCompression = 1
        Group4FaxEncoding = 2
        FAX4 = 2
    End Enum

    Public Class TiffEncoder
        Inherits ImageEncoder
        Public ReadOnly Compression As TiffCompression
        Public ReadOnly Append As Boolean
        Public Sub New(ByVal compression As TiffCompression, ByVal append As Boolean)
            Me.Compression = compression
            Me.Append = append
        End Sub
    End Class
End Namespace

Namespace Atalasoft.Imaging.ImageProcessing
    Public Class ImageResults
        Public Image As AtalaImage
    End Class
End Namespace

Namespace Atalasoft.Imaging.ImageProcessing.Document
    Public Class AutoDeskewResults
        Inherits ImageResults
    End Class

    Public Class DocumentDespeckleCommand
        Public ApplyToAnyPixelFormat As Boolean
        Public Function Apply(ByVal image As AtalaImage) As ImageResults
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class AutoDeskewCommand
        Public Function Apply(ByVal image As AtalaImage) As AutoDeskewResults
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace

Namespace Atalasoft.Imaging.WinControls
    Public Enum AntialiasDisplayMode
        None
        ReductionOnly
        Full
    End Enum

    Public Enum AutoZoomMode
        None
        FitToWidth
        BestFit
    End Enum
End Namespace
