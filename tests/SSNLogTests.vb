Imports System.IO
Imports Xunit

Public Class SSNLogTests
    <Fact>
    Public Sub CreateBuildAndUpdateFillTheDocumentsRow()
        CreateSSNLog()
        BulidSSNLog("B1*doc.tif")
        UpdateSSNLog("B1*doc.tif", "3", 3)
        Dim strLog As String = File.ReadAllText(Directory.GetFiles(My.Application.Info.DirectoryPath, "SSNLog *.txt")(0))
        Assert.Contains("B1".PadRight(20) & "doc.tif".PadRight(20) & "3".PadRight(20), strLog)
    End Sub
End Class
