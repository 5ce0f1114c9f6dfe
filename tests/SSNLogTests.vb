Imports System.IO
Imports Xunit

''' <summary>
''' Both tests write to the same "SSNLog *.txt" file beside the program, which CreateSSNLog sets up.
''' </summary>
Public Class SSNLogTests
    <Fact>
    Public Sub CreateBuildAndUpdateFillTheDocumentsRow()
        CreateSSNLog()
        BulidSSNLog("B1*doc.tif")
        UpdateSSNLog("B1*doc.tif", "3", 3)
        Dim strLog As String = File.ReadAllText(Directory.GetFiles(My.Application.Info.DirectoryPath, "SSNLog *.txt")(0))
        ' The row is laid out in 20-character columns: batch, file name, then the value
        ' UpdateSSNLog wrote.
        Assert.Contains("B1".PadRight(20) & "doc.tif".PadRight(20) & "3".PadRight(20), strLog)
    End Sub

    <Fact>
    Public Sub LongNamesAreCutToTheirColumnsSoLaterUpdatesFindTheRow()
        ' The file name has 36 characters and is cut to its first 20, "statement_of_account", yet
        ' both updates must still find the row.
        Const LongKey As String = "Batch of the month*statement_of_account_0042.tif"
        CreateSSNLog()
        BulidSSNLog(LongKey)
        Dim strLog As String = Directory.GetFiles(My.Application.Info.DirectoryPath, "SSNLog *.txt").Single
        ' The module and the conversion class each update the row.
        UpdateSSNLog(LongKey, "2", 3)
        ' Here the conversion class updates the log it is pointed at through strSSNLog.
        Call New clsThreadConversion With {.strSSNLog = strLog}.UpdateSSNLog(LongKey, "Completed", 7)
        Dim strRow As String = File.ReadAllLines(strLog).Single(Function(l) l.StartsWith("Batch of the month"))
        Assert.Equal("Batch of the month".PadRight(20) & "statement_of_account", strRow.Substring(0, 40))
        Assert.Equal("2", strRow.Substring(40, 20).Trim)
        Assert.Equal("Completed", strRow.Substring(120).Trim)
    End Sub
End Class
