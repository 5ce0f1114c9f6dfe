' Offers ways to get a new license or reactivate one, then usually ends the whole application. On
' load it reads a website and mail address from Settings.xml and shows one of three group boxes,
' depending on which code files sit beside the executable. The buttons either open a browser at
' that address, prepare a mail with a file attached, or pass a typed code to
' ManageLicense.reactivateLicense. Most paths set the shared ExitApp flag before Application.Exit,
' and FormClosing reads that flag.
Imports PRIVETIX.Imask.Remoting.UnManagedManager
Imports System.IO
Imports System.Xml

Public Class frmLicensingOptions
    ''' <summary>
    ''' Both fields are filled in frmLicensingOptions_Load and read by the button handlers and their
    ''' fallback messages.
    ''' </summary>
    Dim webaddress As String
    Dim emailid As String
    Private Sub btnNewLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewLicense.Click
        Try
            Dim myProcess As New _
                      System.Diagnostics.Process
            ' Runs the browser at a fixed path with the website as its argument; if starting it
            ' throws, the Catch shows the address instead and still exits.
            Dim myProcessStartInfo As New _
               System.Diagnostics.ProcessStartInfo _
               ("C:\Program Files\Internet Explorer\IEXPLORE.EXE", webaddress)
            myProcess.StartInfo = myProcessStartInfo

            myProcess.Start()
            ' The flag is set before Application.Exit so the FormClosing raised by the exit
            ' returns early instead of exiting again.
            ExitApp = True
            Application.Exit()
        Catch ex As Exception
            MessageBox.Show("Please go the site " & webaddress & " for requesting new license.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ExitApp = True
            Application.Exit()
        End Try
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        If txtActivate.Text = "" Then
            MessageBox.Show("Please enter the reactivation code", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Unlike the other handlers, neither outcome sets ExitApp or exits, so the form stays open
        ' after the message.
        If ManageLicense.reactivateLicense(txtActivate.Text) Then
            MessageBox.Show("License Reactivated. Please start the application again.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            MessageBox.Show("License Reactivation failed", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRequest_Email.Click
        Try
            Dim oApp As New Outlook.Application
            Dim MailItem As Outlook.MailItem
            ' The mail is only shown with Display, so sending is left to the user; SendEmail.xml
            ' is taken from the executable's folder.
            MailItem = oApp.CreateItem(Outlook.OlItemType.olMailItem)
            With MailItem
                .To = emailid
                .Subject = "Request for new License"
                .Body = "Dear Sir" + System.Environment.NewLine + _
                "Please send me the new license for " + ProductTitle + "." + System.Environment.NewLine + "Attached herewith is the SendEmail.xml file." + System.Environment.NewLine + "Thanks."
                .Attachments.Add(Application.StartupPath + "\SendEmail.xml")
                .Display()
            End With
            ExitApp = True
            Application.Exit()
        Catch ex As Exception
            MessageBox.Show("Please send mail to " & emailid & " and attach SendEmail.xml file for new license.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ExitApp = True
        Application.Exit()
    End Sub

    Private Sub frmLicensingOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Application.Exit closes this form again; Mono does not stop that second call itself.
        If ExitApp Then Exit Sub
        ' A close from the title bar arrives here with ExitApp False, so closing the form also
        ' ends the application.
        ExitApp = True
        Application.Exit()
    End Sub

    Private Sub btnReactivate_Website_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReactivate_Website.Click
        Try
            Dim myProcess As New _
                      System.Diagnostics.Process
            Dim myProcessStartInfo As New _
               System.Diagnostics.ProcessStartInfo _
               ("C:\Program Files\Internet Explorer\IEXPLORE.EXE", webaddress)
            myProcess.StartInfo = myProcessStartInfo

            myProcess.Start()
            ExitApp = True
            Application.Exit()
        Catch ex As Exception
            MessageBox.Show("Please go the site " & webaddress & " for reactivating the license.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ExitApp = True
            Application.Exit()
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the new-license mail, but attaches DeactivationCode.txt, the file whose
    ''' presence makes Load show grpReactivate.
    ''' </summary>
    Private Sub btnReactivate_Email_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReactivate_Email.Click
        Try
            Dim oApp As New Outlook.Application
            Dim MailItem As Outlook.MailItem
            MailItem = oApp.CreateItem(Outlook.OlItemType.olMailItem)
            With MailItem
                .To = emailid
                .Subject = "Request for Reactivation Code"
                .Body = "Dear Sir" + System.Environment.NewLine + _
                "Please send me the reactivation code for " + ProductTitle + "." + System.Environment.NewLine + "Attached herewith is the DeactivationCode.txt file." + System.Environment.NewLine + "Thanks."
                .Attachments.Add(Application.StartupPath + "\DeactivationCode.txt")
                .Display()
            End With
            ExitApp = True
            Application.Exit()
        Catch ex As Exception
            MessageBox.Show("Please send mail to " & emailid & " and attach DeactivationCode.txt file for reactivate your license.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

    Private Sub frmLicensingOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Licensing Options "
        Dim ipdoc As XmlDocument = New XmlDocument()
        ' Settings.xml must contain Website and EmailId elements, each with a Value attribute; the
        ' // queries take the first match anywhere in the document.
        ipdoc.Load(Application.StartupPath & "\Settings.xml")
        Dim domnode1 As XmlNode = ipdoc.SelectSingleNode("//Website")
        webaddress = domnode1.Attributes("Value").Value
        Dim domnode2 As XmlNode = ipdoc.SelectSingleNode("//EmailId")
        emailid = domnode2.Attributes("Value").Value
        ' Whichever group is shown is moved to (5, 15), so it sits at the top left. Without
        ' DeactivationCode.txt the new-license group is shown; with it, the first reactivation
        ' group.
        If Not System.IO.File.Exists(Application.StartupPath & "\DeactivationCode.txt") Then
            grpLicense.Visible = True
            grpLicense.Left = 5
            grpLicense.Top = 15
            grpReactivate.Visible = False
            grpReactivate2.Visible = False
        Else
            grpLicense.Visible = False
            grpReactivate.Visible = True
            grpReactivate.Left = 5
            grpReactivate.Top = 15
            grpReactivate2.Visible = False
        End If
        ' This test runs after the first one, so it overrides it. For example, with both
        ' DeactivationCode.txt and ReactivationCode.txt present, grpReactivate2 ends up the only
        ' visible group.
        If System.IO.File.Exists(Application.StartupPath & "\ReactivationCode.txt") Then
            grpLicense.Visible = False
            grpReactivate.Visible = False
            grpReactivate2.Visible = True
            grpReactivate2.Left = 5
            grpReactivate2.Top = 15
        End If
        ' Set after every branch, so all three layouts share one form width.
        Me.Width = 350

    End Sub
End Class
