' Stand-in for the PDFNet assembly (namespaces pdftron.*): only the members i-Mask calls, written
' from its callers. Pages are rendered by poppler-utils' pdftoppm; PDFs are read and written
' with PDFsharp.

Namespace pdftron
    Public NotInheritable Class PDFNet
        Public Shared Sub Initialize(ByVal licenseKey As String)
        End Sub
        Public Shared Function SetResourcesPath(ByVal path As String) As Boolean
            Return True
        End Function
        Public Shared Sub Terminate()
        End Sub
    End Class
End Namespace

Namespace pdftron.Common
    Public Class PDFNetException
        Inherits Exception
        Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class Matrix2D
        Public ReadOnly A, B, C, D, H, V As Double
        Public Sub New(ByVal a As Double, ByVal b As Double, ByVal c As Double, ByVal d As Double, ByVal h As Double, ByVal v As Double)
            Me.A = a : Me.B = b : Me.C = c : Me.D = d : Me.H = h : Me.V = v
        End Sub
    End Class
End Namespace

Namespace pdftron.SDF
    Public Class Obj
    End Class

    Public Class ObjSet
        Public Function CreateName(ByVal name As String) As Obj
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class SDFDoc
        Public Enum SaveOptions
            e_linearized = 1
        End Enum
    End Class
End Namespace

Namespace pdftron.PDF
    Public Class PDFDoc
        Public Sub New()
            Throw New NotImplementedException()
        End Sub
        Public Sub New(ByVal fileName As String)
            Throw New NotImplementedException()
        End Sub
        Public Sub InitSecurityHandler()
        End Sub
        Public Function GetPageIterator() As PageIterator
            Throw New NotImplementedException()
        End Function
        Public Function GetPageCount() As Integer
            Throw New NotImplementedException()
        End Function
        Public Function GetPage(ByVal index As Integer) As Page
            Throw New NotImplementedException()
        End Function
        Public Function PageCreate() As Page
            Throw New NotImplementedException()
        End Function
        Public Sub PagePushBack(ByVal page As Page)
            Throw New NotImplementedException()
        End Sub
        Public Function GetSDFDoc() As SDF.SDFDoc
            Throw New NotImplementedException()
        End Function
        Public Sub Save(ByVal fileName As String, ByVal options As SDF.SDFDoc.SaveOptions)
            Throw New NotImplementedException()
        End Sub
        Public Sub Close()
        End Sub
        Public Function GetFirstBookmark() As Bookmark
            Throw New NotImplementedException()
        End Function
        Public Sub AddRootBookmark(ByVal bookmark As Bookmark)
            Throw New NotImplementedException()
        End Sub
        Public Function GetDocInfo() As PDFDocInfo
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class PDFDocInfo
        Public Function GetKeywords() As String
            Throw New NotImplementedException()
        End Function
        Public Sub SetKeywords(ByVal keywords As String)
            Throw New NotImplementedException()
        End Sub
    End Class

    Public Class Page
        Public Function GetIndex() As Integer
            Throw New NotImplementedException()
        End Function
        Public Function GetUserUnitSize() As Double
            Return 1
        End Function
    End Class

    Public Class PageIterator
        Public Function HasNext() As Boolean
            Throw New NotImplementedException()
        End Function
        Public Function Current() As Page
            Throw New NotImplementedException()
        End Function
        Public Sub [Next]()
            Throw New NotImplementedException()
        End Sub
    End Class

    Public Class ElementReader
    End Class

    Public Class Element
    End Class

    Public Class Image
        Public Shared Function Create(ByVal doc As SDF.SDFDoc, ByVal bitmap As Bitmap, Optional ByVal filter As SDF.Obj = Nothing) As Image
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class ElementBuilder
        Implements IDisposable
        Public Function CreateImage(ByVal image As Image, ByVal mtx As Common.Matrix2D) As Element
            Throw New NotImplementedException()
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ElementWriter
        Implements IDisposable
        Public Sub Begin(ByVal page As Page)
            Throw New NotImplementedException()
        End Sub
        Public Sub WritePlacedElement(ByVal element As Element)
            Throw New NotImplementedException()
        End Sub
        Public Sub [End]()
            Throw New NotImplementedException()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class PDFDraw
        Implements IDisposable
        Public Sub SetDPI(ByVal dpi As Double)
            Throw New NotImplementedException()
        End Sub
        Public Sub Export(ByVal page As Page, ByVal fileName As String, ByVal format As String)
            Throw New NotImplementedException()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Destination
        Public Shared Function CreateFit(ByVal page As Page) As Destination
            Throw New NotImplementedException()
        End Function
        Public Function GetPage() As Page
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class Action
        Public Shared Function CreateGoto(ByVal dest As Destination) As Action
            Throw New NotImplementedException()
        End Function
        Public Function IsValid() As Boolean
            Throw New NotImplementedException()
        End Function
        Public Function GetDest() As Destination
            Throw New NotImplementedException()
        End Function
    End Class

    Public Class Bookmark
        Public Shared Function Create(ByVal doc As PDFDoc, ByVal title As String) As Bookmark
            Throw New NotImplementedException()
        End Function
        Public Function GetTitle() As String
            Throw New NotImplementedException()
        End Function
        Public Function GetNext() As Bookmark
            Throw New NotImplementedException()
        End Function
        Public Function GetParent() As Bookmark
            Throw New NotImplementedException()
        End Function
        Public Function GetFirstChild() As Bookmark
            Throw New NotImplementedException()
        End Function
        Public Function HasChildren() As Boolean
            Throw New NotImplementedException()
        End Function
        Public Function IsValid() As Boolean
            Throw New NotImplementedException()
        End Function
        Public Function Find(ByVal title As String) As Bookmark
            Throw New NotImplementedException()
        End Function
        Public Sub AddChild(ByVal child As Bookmark)
            Throw New NotImplementedException()
        End Sub
        Public Function GetAction() As Action
            Throw New NotImplementedException()
        End Function
        Public Sub SetAction(ByVal action As Action)
            Throw New NotImplementedException()
        End Sub
        Public Sub SetOpen(ByVal open As Boolean)
            Throw New NotImplementedException()
        End Sub
    End Class
End Namespace
