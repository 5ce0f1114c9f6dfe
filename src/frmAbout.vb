' Fills an About dialog from the product title, Settings.xml entries, the assembly version and the
' company name and logo, and wires two link labels. The contact link opens a draft mail in
' Outlook, and the website link starts Internet Explorer with the site text. On failure, the load
' is logged, the contact link shows the address in a message box, and the website link logs and
' shows a message.
Imports System.Windows.Forms
Imports System.Xml
Public Class frmAbout

#Region "[Form Events]"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception, such as a missing Settings.xml, node or Value attribute, ends the load
        ' with no message, only a line in the error log, and every later label keeps its designer
        ' text.
        Try
            Me.Text = "About " & ProductTitle
            lblVersion.Text = ProductTitle
            Dim objSettings As XmlDocument = New XmlDocument
            ' Settings.xml is read from the executable's folder, and each "//Name" query takes the
            ' first matching element anywhere in the file.
            objSettings.Load(Windows.Forms.Application.StartupPath & "\Settings.xml")
            Dim nodeWebsite As XmlNode = objSettings.SelectSingleNode("//Website")
            lblWebsite.Text = nodeWebsite.Attributes("Value").Value
            ' An empty Website Value hides both the link and Label4 beside it.
            If lblWebsite.Text = "" Then
                lblWebsite.Visible = False
                Label4.Visible = False
            End If
            Dim nodeChat As XmlNode = objSettings.SelectSingleNode("//ChatAddr")
            lblContact.Text = nodeChat.Attributes("Value").Value

            Dim nodeTollFree As XmlNode = objSettings.SelectSingleNode("//TollFreeNo")
            lblPhone.Text = nodeTollFree.Attributes("Value").Value
            lblIQVersion.Text = lblIQVersion.Text & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString.PadLeft(2, "0") & "." & My.Application.Info.Version.Revision.ToString.PadLeft(2, "0")
            ' The year comes from the machine clock at load time, not from the build.
            lblCopy.Text = "Copyright © " & CR_CompanyName & " " & Now.Year.ToString
            lblCompanyName.Text = modCommon.CompanyName
            CompanyLogo.Image = Image.FromFile(Windows.Forms.Application.StartupPath & "/" & modCommon.CompanyLogo)
            ' Contains is case-sensitive, so only the exact spelling "Mireno" hides the panel.
            If modCommon.CompanyName.Contains("Mireno") Then
                pnlPRIVETIX.Visible = False
            Else
                pnlPRIVETIX.Visible = True
            End If
        Catch ex As Exception
            ErrorLog(ex, "frmAbout_Load")
        End Try
    End Sub

    Private Sub lblContact_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblContact.LinkClicked
        Try

            ' Any failure creating or filling the item, such as Outlook being absent, goes to the
            ' catch, which shows the address instead of logging.
            Dim outlookApp As New Outlook.Application
            Dim Message As Outlook.MailItem
            Message = outlookApp.CreateItem(Outlook.OlItemType.olMailItem)

            With Message
                .To = lblContact.Text
                .Subject = "Query regarding " & ProductTitle
                .Body = ""
                ' Display only opens the draft for the user to edit and send.
                .Display()
            End With

        Catch ex As Exception
            MessageBox.Show("Please mail your queries to " & lblContact.Text & ". Thanks", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub lblWebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblWebsite.LinkClicked
        Dim p1 As New Process
        Try
            'Specify file name and arguments to start with process object. 
            p1.StartInfo = New System.Diagnostics.ProcessStartInfo("C:\Program Files\Internet Explorer\IEXPLORE.EXE", lblWebsite.Text)
            ' Start the process. 
            p1.Start()
            ' Close frees this Process object's resources and does not end the browser.
            p1.Close()
        Catch ex As Exception
            ' Also closed here, because Start may have thrown before the try's own Close.
            p1.Close()
            ErrorLog(ex, "About Us- Website")
            MessageBox.Show("Not able to open browser on your machine, please paste the given path in your browser address bar. Thanks.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region

End Class
