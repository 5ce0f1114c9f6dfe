' Converts pages of a multi-page TIFF into a PDF saved beside it, using the PDFNet library.
' Creating an instance initialises PDFNet and sets its resource file, which must happen before
' TIFF2PDF2 uses any PDFNet type.
#Region " Imports "
Imports System
Imports System.IO
Imports System.Math
Imports System.Drawing.Color
Imports Microsoft.Win32
Imports pdftron.PDF
Imports pdftron.Filters
Imports pdftron.SDF
Imports pdftron.Common
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Xml.Serialization

#End Region

Public Class clsRevConvPdf
    Public Sub New()
        pdftron.PDFNet.Initialize("YOUR-PDFNET-LICENSE-KEY")
        '' must have this dll in Release folder
        pdftron.PDFNet.SetResourcesPath(System.Windows.Forms.Application.StartupPath & "\pdfnet.res")
        '' Must have this file pdfnet.res in Release folder 

    End Sub

    ''' <summary>
    ''' Writes frames 0 to intPageCnt - 1 as one page each, so "C:\a\scan.tif" is saved linearized
    ''' as "C:\a\scan.pdf". The path needs a "." and intPageCnt must not exceed the frame count.
    ''' Only PDFNetException is caught, so other errors reach the caller.
    ''' </summary>
    Public Sub TIFF2PDF2(ByVal InputTiffFile As String, ByVal intPageCnt As Integer)
        Try
            Dim Doc As PDFDoc = New pdftron.PDF.PDFDoc()
            Dim Builder As New pdftron.PDF.ElementBuilder()
            Dim Writer As pdftron.PDF.ElementWriter = New pdftron.PDF.ElementWriter()
            Dim Page As Page = Doc.PageCreate()
            Dim Element As Element
            Dim TiffImage As Bitmap

            Dim [Set] As New pdftron.SDF.ObjSet()
            If File.Exists(InputTiffFile) Then
                ' System.Drawing opens the file natively, where Mono's MONO_IOMAP doesn't turn \ into /.
                TiffImage = New Bitmap(InputTiffFile.Replace("\"c, Path.DirectorySeparatorChar))
            Else
                ' With no file, the PDFNet objects are released and nothing is written.
                MessageBox.Show("File does not exists.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Builder.Dispose()
                Writer.Dispose()
                Doc.Close()
                Exit Sub
            End If

            For intCntr As Integer = 0 To intPageCnt - 1
                Page = Doc.PageCreate()
                Writer.Begin(Page)
                TiffImage.SelectActiveFrame(FrameDimension.Page, intCntr)


                Dim myBmpImg As pdftron.PDF.Image = pdftron.PDF.Image.Create(Doc.GetSDFDoc(), TiffImage)

                ' Each frame is stretched to 612 by 794 units at the page origin, whatever its own
                ' size or aspect ratio.
                Element = Builder.CreateImage(myBmpImg, New pdftron.Common.Matrix2D(612, 0, 0, 794, 0, 0))
                Writer.WritePlacedElement(Element)

                Writer.End()
                Doc.PagePushBack(Page)
            Next intCntr

            Builder.Dispose()
            Writer.Dispose()
            TiffImage.Dispose()
            TiffImage = Nothing


            Doc.Save(InputTiffFile.Substring(0, InputTiffFile.LastIndexOf(".")) & ".pdf", pdftron.SDF.SDFDoc.SaveOptions.e_linearized)
            Doc.Close()
        Catch pdfex As PDFNetException

            MsgBox("Error In TIFF2PDF : " & pdfex.Message)
            ErrorLog(pdfex, "")

        End Try

    End Sub
 
End Class
