' Holds the application-wide settings, flags and shared objects that forms and workers read and
' set, along with helpers for paths, the status bar, text boxes and error logging. The path
' helpers split a file path on either slash. They join chosen segments with "*" to form a
' batch*file key, which BulidSSNLog and UpdateSSNLog later split on "*". GetTempDir fills
' arryTempDir from strTempPath and sets OnOrOff. The two ErrorLog overloads append timestamped
' entries to one text file per day in the application directory, and share a single module-level
' writer.
Imports System
Imports System.Management
Imports Microsoft.VisualBasic
Imports System.IO
Imports IMaskAutoZone
Imports Atalasoft.dotImage.Lib
Imports Atalasoft.Identity
Imports System.windows.forms
Imports IQDataProvider

Module modCommon
    '*******************************************************************
    'Variables
    '*******************************************************************
    Dim blnError As Boolean
    ''' <summary>
    ''' Both ErrorLog overloads use this one writer. Each overload is Synchronized, and since module
    ''' members are Shared it locks on the type, so the two overloads never write through it at the
    ''' same time.
    ''' </summary>
    Dim objTxtWriter As StreamWriter
    Public strInfo As String
    Public strFileType As String
    Public strSelectedPath As String
    Public strFstPgNo As String
    ''' <summary>
    ''' GetTempDir fills this with the full paths of the subdirectories directly under strTempPath.
    ''' </summary>
    Public arryTempDir() As String
    Public strTempPath As String
    ''' <summary>
    ''' GetTempDir sets this True only when strTempPath exists and objProHash reports a count above
    ''' zero, and sets it False when the path is missing. A zero count leaves it unchanged.
    ''' </summary>
    Public OnOrOff As Boolean
    ''' <summary>
    ''' GetTempDir reads its hash count to decide whether to set OnOrOff.
    ''' </summary>
    Public objProHash As New clsProHash   'Process Checking Hashing
    Public LM As MTManager
    Public mtWorkerIndex As Integer
    Public AllFIndex As Integer
    Public blnLoad As Boolean
    Public isDeskew As Boolean = False
    Public frmHead As frmIMask_Head
    ''' <summary>
    ''' Used only as a counter: udfGethtStarCount returns its item count and udfresetStarCount
    ''' empties it.
    ''' </summary>
    Public lstStarCount As New ListBox
    Public strTIFFNoD As Integer
    Private metaData As clsCncMetaData
    Public blnSSN As Boolean = True
    Public blnFID As Boolean = False
    Public blnNamNAdd As Boolean = False
    Public blnAgeNDOB As Boolean = False
    Public blnCredit As Boolean = False
    Public blnEmailId As Boolean = False
    Public blnWebsite As Boolean = False
    Public blnTelephone As Boolean = False
    Public blnZip As Boolean = False
    ' True searches US forms, False UK forms; US is what Options shows first.
    Public blnCountry As Boolean = True
    Public Only1Review As Boolean = True
    Public Only1About As Boolean = True
    Public Only1Help As Boolean = True
    Public blnDocumentVerify As Boolean = True
    Public blnPageVerify As Boolean = False
    Public blnCruiseMode As Boolean = False
    ''' <summary>
    ''' An upper bound of 10000 gives 10001 slots, indexes 0 through 10000.
    ''' </summary>
    Public arrMTWorker(10000) As MTWorker
    Public bCanncelled As Boolean = False
    Public bAllThreadCompleted As Boolean = False
    Public Load1stFile As Boolean = True
    ''' <summary>
    ''' Sized the same as arrMTWorker, with indexes 0 through 10000.
    ''' </summary>
    Public arryAllF(10000) As String
    Public AddFIndex As Integer = 0
    Public bFirstXmlGenerated As Boolean = False
    Public ExitApp As Boolean = False
    Public AnnotationSelected As Boolean = False
    Public CompanyName As String = "Mireno Technologies Inc."
    Public CR_CompanyName As String = "Mireno Technologies Inc."
    Public CompanyLogo As String = "MirenoINClogo2.ico"
    Public ProductTitle As String = "i-Mask"
    Public HlpFileName As String = "I-MASK.HLP"
    Public blnShowCompanyNameonTitle As Boolean = False
    Public blnSaveAsPDF As Boolean = True
    Public blnSaveAsTIFF As Boolean = False
    Public strYear As String = "2008"
    Private arrSSNKeywords(27) As String
    '*******************************************************************
    'Subroutine: StatusBar Information
    '*******************************************************************
    Public Sub StatusBar(ByVal StatusMessage As String)
        Try
            ' Goes through the default instance of the head form. Any failure, such as the form
            ' not being available, is logged and not raised to the caller.
            frmIMask_Head.tslExtra.Text = StatusMessage
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    '*******************************************************************
    'Function: Function Returns Batch Name and Filename 
    ' Be in  to SSNLog
    '*******************************************************************
    Public Function BatchFileName(ByVal FullFilePath As String) As String
        Dim strBatch() As String
        Try
            ' Empty, Nothing or "*" input skips the body, and the function returns Nothing.
            If Not FullFilePath = "" And Not FullFilePath = Nothing And Not FullFilePath = "*" Then
                ' Example: "C:\in\Batch1\temp\a.tif" has "temp" as its second-last segment, so it
                ' returns "Batch1*a.tif". For "C:\in\Batch1\a.tif" the second-last segment is
                ' "Batch1", so it returns the same key.
                strBatch = FullFilePath.Split("\"c, "/"c)
                ' With no separator, Length - 2 is -1 and this throws. The error is logged and
                ' Nothing is returned.
                If strBatch(strBatch.Length - 2).ToLower = "temp" Then
                    'return string concatenated with batch and file name
                    Return strBatch(strBatch.Length - 3) & "*" & strBatch(strBatch.Length - 1)
                Else
                    'return string concatenated with batch and file name
                    Return strBatch(strBatch.Length - 2) & "*" & strBatch(strBatch.Length - 1)
                End If
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Function
    '*******************************************************************
    'Function: Function Returns Batch Name from the Full File Path
    '*******************************************************************
    Public Function BatchName(ByVal ShortFilePath As String) As String
        Dim strBatch() As String
        Try
            If Not ShortFilePath = Nothing And Not ShortFilePath = "" Then
                ' With no separator, LastIndexOfAny returns -1 and Substring throws. The error is
                ' logged and Nothing is returned.
                ShortFilePath = ShortFilePath.Substring(0, ShortFilePath.LastIndexOfAny("\/".ToCharArray))
                ' With the file name cut off, the last remaining segment is the folder. Example:
                ' "C:\in\Batch1\a.tif" becomes "C:\in\Batch1", which gives "Batch1".
                strBatch = ShortFilePath.Split("\"c, "/"c)
                Return strBatch(strBatch.Length - 1)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Function
    '*******************************************************************
    'Function: Function Returns Batch Name and Filename 
    ' Be in  to SSNLog
    '*******************************************************************
    Public Function BatchFile(ByVal ShortFilePath As String) As String
        Dim strBatch() As String
        Try
            If Not ShortFilePath = Nothing And Not ShortFilePath = "" Then
                strBatch = ShortFilePath.Split("\"c, "/"c)
                ' Skips the second-last segment, so "X\Batch1\sub\a.tif" gives "Batch1*a.tif".
                ' Input with fewer than three segments throws, the error is logged and Nothing is
                ' returned.
                Return strBatch(strBatch.Length - 3) & _
                "*" & strBatch(strBatch.Length - 1)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Function
    Public Function BatchFile2(ByVal ShortFilePath As String) As String
        Dim strBatch() As String
        Try
            If Not ShortFilePath = Nothing And Not ShortFilePath = "" Then
                strBatch = ShortFilePath.Split("\"c, "/"c)
                ' Joins the parent folder and the file name, so "X\Batch1\a.tif" gives
                ' "Batch1*a.tif". A path with no separator throws, the error is logged and Nothing
                ' is returned.
                Return strBatch(strBatch.Length - 2) & _
                "*" & strBatch(strBatch.Length - 1)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Function
    Public Sub GetTempDir()
        Try
            If Directory.Exists(strTempPath) Then
                arryTempDir = Directory.GetDirectories(strTempPath)
                ' The empty string and False are passed straight to clsProHash, and only a count
                ' above zero changes OnOrOff here.
                If objProHash.GetHashCount("", False) > 0 Then
                    OnOrOff = True
                End If
            Else
                ' A missing temp folder is reported on the status bar and does not raise an
                ' exception.
                StatusBar("Inputs Not Found.")
                OnOrOff = False
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Sub
    Public Sub NextLine(ByVal strRTB As String, ByVal control As RichTextBox, ByVal Line As Boolean)
        Try
            ' When Line is False, a blank line goes before the text, which separates it from
            ' earlier output.
            If Not Line Then
                control.AppendText(ControlChars.CrLf)
            End If
            control.AppendText(strRTB)
            control.AppendText(ControlChars.CrLf)
            ' Refresh repaints the box before ScrollToCaret moves the view.
            control.Refresh()
            control.AutoScrollOffset.Offset(500, 200)
            control.ScrollToCaret()
        Catch ex As Exception
            ErrorLog(ex)
        End Try

    End Sub
    Public Function udfGethtStarCount() As Integer
        Return lstStarCount.Items.Count
    End Function
    Public Sub udfresetStarCount()
        lstStarCount.Items.Clear()
    End Sub
    '*******************************************************************
    'Function: Function Returns Input File Name Batch Name and Filename 
    ' Be in  to SSNLog
    '*******************************************************************
    Public Function BatchIPFile(ByVal FullFilePath As String) As String
        Dim strBatch() As String
        Try
            If Not FullFilePath = "" And Not FullFilePath = Nothing And Not FullFilePath = "*" Then
                strBatch = FullFilePath.Split("\"c, "/"c)
                ' Builds the same parent*file key as BatchFileName but with no special case for a
                ' "temp" folder. "C:\in\Batch1\temp\a.tif" gives "temp*a.tif".
                Return strBatch(strBatch.Length - 2) & "*" & strBatch(strBatch.Length - 1)
            End If
        Catch ex As Exception
            ErrorLog(ex)
        End Try
    End Function
    '*******************************************************************
    'Subroutine provided for Error Logging
    'Function will create text file if it's not exists in Application 
    ' Path and it will write Error Description into that file with Timestamp
    '*******************************************************************
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)>
    Public Sub ErrorLog(ByVal ex As Exception, Optional ByVal FunctionName As String = "")
        Try
            Try
                ' The file name comes from today's short date with "/" replaced by ".", so all
                ' errors from one day share a file. The exact name depends on the culture's date
                ' format. AppendText creates the file when it does not exist.
                objTxtWriter = File.AppendText(My.Application.Info.DirectoryPath & "\ErrorLog" & DateTime.Now.ToShortDateString.Replace("/", ".") & ".txt")
                ' The caller's label is written only when one is given, on its own timestamped
                ' line before the stack trace.
                If FunctionName <> "" Then
                    objTxtWriter.WriteLine()
                    objTxtWriter.Write(Now & " : " & FunctionName)
                End If
                objTxtWriter.WriteLine()
                objTxtWriter.Write(Now & " : Error ::   : " & ex.StackTrace)
                objTxtWriter.WriteLine()
                objTxtWriter.Write(Now & " : Error ::   : " & ex.Message)
                objTxtWriter.WriteLine()
                objTxtWriter.Write(ex.Source)
                objTxtWriter.WriteLine()
                objTxtWriter.Write("------------------------------------------------------------------------------------------------------------------------------")
                ' The Finally closes the writer only while this flag is True, and the flag is set
                ' once every line has been written.
                blnError = True
            Catch exp As Exception
                ' When the log file cannot be opened or written, the message is shown in a message
                ' box and nothing is raised to the caller.
                MsgBox(exp.Message)
            End Try
        Finally
            If blnError Then
                objTxtWriter.Close()
            End If
        End Try
    End Sub
    '*******************************************************************
    'Subroutine provided for Error Logging
    'Function will create text file if it's not exists in Application 
    ' Path and it will write Error Description into that file with Timestamp
    '*******************************************************************
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)>
    Public Sub ErrorLog(ByVal msg As String)
        Try
            Try
                ' Uses the same daily file as the exception overload, so entries from both
                ' interleave in time order.
                objTxtWriter = File.AppendText(My.Application.Info.DirectoryPath & "\ErrorLog" & DateTime.Now.ToShortDateString.Replace("/", ".") & ".txt")
                objTxtWriter.WriteLine()
                ' Writes the caller's message as a single timestamped entry, with no stack trace
                ' or source.
                objTxtWriter.Write(Now & " : Error ::   : " & msg)
                objTxtWriter.WriteLine()
                objTxtWriter.Write("------------------------------------------------------------------------------------------------------------------------------")
                blnError = True
            Catch exp As Exception
                MsgBox(exp.Message)
            End Try
        Finally
            If blnError Then
                objTxtWriter.Close()
            End If
        End Try
    End Sub
End Module
