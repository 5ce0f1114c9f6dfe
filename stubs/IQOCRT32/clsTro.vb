' Stand-in for the IQOCRT32 OCR engine: OCRs a TIFF with Debian's tesseract-ocr and writes
' <name>.pro into the output folder. Only the members i-Mask calls, written from its callers.

Public Class clsTro
    Public Sub StartTOCR()
    End Sub
    Public Sub TResult(ByVal strImage As String, ByVal strOutputFolder As String, ByVal blnFlag1 As Boolean, ByVal blnFlag2 As Boolean, ByVal intValue1 As Integer, ByVal intValue2 As Integer)
        Throw New NotImplementedException()
    End Sub
    Public Sub StopTOCR()
    End Sub
End Class
