''' <summary>
''' Holds one shared ArrayList, reachable without creating an instance.
''' </summary>
Public Class clsGlobal
    Public Shared sbInstruction As ArrayList
End Class
