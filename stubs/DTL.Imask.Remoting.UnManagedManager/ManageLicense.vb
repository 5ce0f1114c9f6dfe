' Stand-in for the licence manager (DTL.Imask.Remoting.UnManagedManager.dll). It holds no
' licence and always refuses: no licence is ever valid, reactivated or deactivated. It writes
' the request file (SendEmail.xml) and appends the licence and deactivation codes that exist
' beside the program, as the forms that attach these files expect.
Imports System.IO
Imports System.Xml

Namespace PRIVETIX.Imask.Remoting.UnManagedManager
    Public NotInheritable Class ManageLicense
        Public Shared Function IsValidLicense() As Boolean
            Return False
        End Function

        Public Shared Function reactivateLicense(ByVal strCode As String) As Boolean
            Return False
        End Function

        ''' <summary>With no licence there is nothing to deactivate, so no code is given.</summary>
        Public Shared Function deactivateLicense() As String
            Return ""
        End Function

        Friend Shared Function AppPath(ByVal strFile As String) As String
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, strFile)
        End Function
    End Class
End Namespace

Namespace PRIVETIX.Imask.Remoting.UnManagedManagerExtended
    Public NotInheritable Class ManageLicenseExtended
        ''' <summary>Writes SendEmail.xml: the details of this licence request.</summary>
        Public Shared Sub generateSendEmailFile()
            Dim xw As New XmlTextWriter(UnManagedManager.ManageLicense.AppPath("SendEmail.xml"), Text.Encoding.UTF8)
            xw.Formatting = Formatting.Indented
            xw.WriteStartElement("LicenseRequest")
            xw.WriteElementString("MachineName", Environment.MachineName)
            xw.WriteElementString("UserName", Environment.UserName)
            xw.WriteElementString("OS", Environment.OSVersion.ToString())
            xw.WriteElementString("RequestDate", DateTime.Now.ToString("s"))
            xw.WriteEndElement()
            xw.Close()
        End Sub

        ''' <summary>Adds the code of License.lic, where one stands beside the program.</summary>
        Public Shared Sub appendLicenseCode()
            AppendCode("SendEmail.xml", "License.lic", "LicenseCode")
        End Sub

        ''' <summary>Adds the code of DeActivationCode.txt to the SendEmail file.</summary>
        Public Shared Sub appendDeactivationCode()
            AppendCode("SendEmail", "DeActivationCode.txt", "DeactivationCode")
        End Sub

        Private Shared Sub AppendCode(ByVal strTarget As String, ByVal strCodeFile As String, ByVal strElement As String)
            Dim strCode As String = UnManagedManager.ManageLicense.AppPath(strCodeFile)
            Dim strXml As String = UnManagedManager.ManageLicense.AppPath(strTarget)
            If Not File.Exists(strCode) OrElse Not File.Exists(strXml) Then Return
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.Load(strXml)
            doc.DocumentElement.AppendChild(doc.CreateElement(strElement)).InnerText = File.ReadAllText(strCode).Trim()
            doc.Save(strXml)
        End Sub
    End Class
End Namespace
