' Stand-in for the iQDataProvider assembly: reads the .pro files that the IQOCRT32 stand-in
' writes. Only the members i-Mask calls, written from its callers.

''' <summary>One OCR word with its page (from 1) and its box in the page image's pixels.</summary>
Public Class clsCnCWord
    Public Property strWord As String
    Public Property PageNo As Integer
    Public Property Left As Integer
    Public Property Top As Integer
    Public Property Right As Integer
    Public Property Bottom As Integer
    Public Property Confidence As Integer
End Class

Public Class clsCncMetaData
End Class

Public Class ClsCNC
    Public Function LoadPROFile(ByVal strFile As String, ByVal blnFlag As Boolean, ByVal strSource As String) As Integer
        Throw New NotImplementedException()
    End Function
    Public Function GetOreintation(ByVal intPage As Integer) As String
        Throw New NotImplementedException()
    End Function
    Public Function GetMetaData(ByVal intMode As Integer) As clsCncMetaData
        Throw New NotImplementedException()
    End Function
End Class
