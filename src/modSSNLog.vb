Imports System
Imports Microsoft.VisualBasic
Imports System.IO

''' <summary>
''' Fixed-width log with seven 20-character columns: batch, file, pages, SSN count, start, end,
''' status. A row is found by its first 40 characters, so UpdateSSNLog depends on this exact layout.
''' </summary>
Module modSSNLog
    Dim strSSNLog As String
    Dim objTxtWr As StreamWriter
    Dim objTxtRe As StreamReader

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Date       : Jun7,2007
    'Description: This function is used to Bulid the Log in text file
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub BulidSSNLog(ByVal strFile As String)
        Dim strBatch() As String
        'Check whether the Log file is exist or not,If not exist create a new Log file
        SyncLock IRedact.frmIMask_Head.objBuildLog
            Try
                strBatch = strFile.Split("*")
                objTxtWr = File.AppendText(strSSNLog)
                ' Five blank columns pad the row to 140 characters, so UpdateSSNLog can cut every
                ' column at fixed offsets. The {n,-20} format pads but does not truncate, so names
                ' over 20 characters are cut to 20 first, as UpdateSSNLog's key cuts them.
                objTxtWr.WriteLine("{0,-20}{1,-20}{2,-20}{3,-20}{4,-20}{5,-20}{6,-20}", strBatch(0).PadRight(20).Substring(0, 20), strBatch(1).PadRight(20).Substring(0, 20), "", "", "", "", "")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                objTxtWr.Close()
            End Try
        End SyncLock
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Date       : Jun7,2007
    'Description: This function is used to create the Log in text file
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub CreateSSNLog()
        'Check whether the Log file is exist or not,If not exist create a new Log file
        SyncLock IRedact.frmIMask_Head.objCreateLog
            Try
                ' One log per day. An existing file for the same day is deleted, so each run
                ' starts a fresh log.
                strSSNLog = My.Application.Info.DirectoryPath & "\SSNLog " & DateTime.Now.ToShortDateString.Replace("/", ".") & ".txt"
                If File.Exists(strSSNLog) Then
                    File.Delete(strSSNLog)
                End If
                objTxtWr = File.AppendText(strSSNLog)
                objTxtWr.WriteLine()
                objTxtWr.WriteLine()
                objTxtWr.WriteLine("!!!!!!!!!!!" & Now.ToString)
                objTxtWr.WriteLine("~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~")
                ' The header uses the same {n,-20} layout so column titles line up with the rows.
                objTxtWr.WriteLine("{0,-20}{1,-20}{2,-20}{3,-20}{4,-20}{5,-20}{6,-20}", "Batch Name", "File Name", "NO. Of Pages", "NO. Of SSN", "Start Time", "End Time", "Status")
                objTxtWr.WriteLine("~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~ ~")
                objTxtWr.WriteLine()
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                objTxtWr.Close()
            End Try
        End SyncLock
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Date       : Jun7,2007
    'Description: This function is used to write the log Values in text file
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub UpdateSSNLog(ByVal BatchFile As String, ByVal LogText As String, ByVal AtPosition As Integer)
        Dim strBatch() As String
        Dim objTxtRe As StreamReader
        Dim strReadLine As String
        Dim arlValue As ArrayList
        Dim strSearchString As String
        SyncLock IRedact.frmIMask_Head.objWriterLog
            objTxtRe = New StreamReader(strSSNLog)
            strReadLine = ""
            arlValue = New ArrayList
            strBatch = BatchFile.Split("*")
            strSearchString = strBatch(0).PadRight(20, " ").Substring(0, 20) & _
            strBatch(1).PadRight(20, " ").Substring(0, 20)
            Try
                Do While objTxtRe.Peek <> -1
                    strReadLine = objTxtRe.ReadLine()
                    ' Each matching row must be at least 140 characters, or Substring throws. The
                    ' error is then swallowed, the reader closed and the file left as it was.
                    If strReadLine.StartsWith(strSearchString) Then
                        Select Case AtPosition
                            Case 3
                                arlValue.Add( _
                                strReadLine.Substring(0, 20) & _
                    strReadLine.Substring(20, 20) & _
                    LogText.PadRight(20, " ") & _
                    strReadLine.Substring(60, 20) & _
                    strReadLine.Substring(80, 20) & _
                    strReadLine.Substring(100, 20) & _
                    strReadLine.Substring(120, 20))
                            Case 4
                                arlValue.Add( _
                             strReadLine.Substring(0, 20) & _
                 strReadLine.Substring(20, 20) & _
                 strReadLine.Substring(40, 20) & _
                 LogText.PadRight(20, " ") & _
                 strReadLine.Substring(80, 20) & _
                 strReadLine.Substring(100, 20) & _
                 strReadLine.Substring(120, 20))
                            Case 5
                                arlValue.Add( _
                       strReadLine.Substring(0, 20) & _
           strReadLine.Substring(20, 20) & _
           strReadLine.Substring(40, 20) & _
           strReadLine.Substring(60, 20) & _
           LogText.PadRight(20, " ") & _
           strReadLine.Substring(100, 20) & _
           strReadLine.Substring(120, 20))
                            Case 6
                                arlValue.Add( _
                       strReadLine.Substring(0, 20) & _
           strReadLine.Substring(20, 20) & _
           strReadLine.Substring(40, 20) & _
           strReadLine.Substring(60, 20) & _
           strReadLine.Substring(80, 20) & _
           LogText.PadRight(20, " ") & _
           strReadLine.Substring(120, 20))
                            Case 7
                                arlValue.Add( _
                       strReadLine.Substring(0, 20) & _
           strReadLine.Substring(20, 20) & _
           strReadLine.Substring(40, 20) & _
           strReadLine.Substring(60, 20) & _
           strReadLine.Substring(80, 20) & _
           strReadLine.Substring(100, 20) & _
           LogText.PadRight(20, " "))
                        End Select
                    Else
                        arlValue.Add(strReadLine)
                    End If
                Loop
                ' The reader must be closed before the writer opens the same path. The whole file
                ' is held in arlValue in between.
                objTxtRe.Close()
                ' This StreamWriter constructor overwrites the file rather than appending.
                Dim objTxtRw As New StreamWriter(strSSNLog)
                For Each strReadLine In arlValue
                    objTxtRw.WriteLine(strReadLine)
                Next
                objTxtRw.Close()
            Catch ex As Exception
            Finally
                objTxtRe.Close()
            End Try
        End SyncLock

    End Sub
End Module
