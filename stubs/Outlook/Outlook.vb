' Stand-in for Outlook (a host program): Display writes the draft, with its attachments named,
' as a mail file beside the program instead of opening Outlook's window. Nothing is sent.
Imports System.IO

Namespace Outlook
    Public Enum OlItemType
        olMailItem = 0
    End Enum

    Public Class Application
        Public Function CreateItem(ByVal itemType As OlItemType) As MailItem
            Return New MailItem
        End Function
    End Class

    Public Class Attachments
        Friend ReadOnly Files As New List(Of String)
        ''' <summary>Like Outlook, a file that is not there can't be attached.</summary>
        Public Sub Add(ByVal source As String)
            If Not File.Exists(source) Then Throw New FileNotFoundException("Cannot find this file.", source)
            Files.Add(source)
        End Sub
    End Class

    Public Class MailItem
        Public [To] As String = ""
        Public Subject As String = ""
        Public Body As String = ""
        Public ReadOnly Attachments As New Attachments

        ''' <summary>Writes the draft as "Draft yyyyMMdd-HHmmss-fff.eml" beside the program.</summary>
        Public Sub Display()
            Dim strDraft As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Draft " & DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") & ".eml")
            Using sw As New StreamWriter(strDraft)
                sw.WriteLine("To: " & [To])
                sw.WriteLine("Subject: " & Subject)
                For Each strFile As String In Attachments.Files
                    sw.WriteLine("X-Attachment: " & Path.GetFileName(strFile))
                Next
                sw.WriteLine()
                sw.WriteLine(Body)
            End Using
        End Sub
    End Class
End Namespace
