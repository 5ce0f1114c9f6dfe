' Stand-in for the IMaskAutozone assembly: finds the suspects of the chosen kinds among the
' words of a loaded .pro file. Only the members i-Mask calls, written from its callers.
Imports iQDataProvider

Namespace IMaskAutozone
    Public Class Autozone
        Public CNC As ClsCNC

        Public Function GetSuspectFormats(ByVal strFields() As String, ByVal strThreshold As String) As clsStruct.RetStructF3
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
