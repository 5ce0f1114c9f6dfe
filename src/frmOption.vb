' A Windows Forms options dialog that copies shared global flags into its controls on load and
' copies them back when OK is clicked. Settings.xml supplies the website and email addresses used
' by the license buttons and stores the chosen year, while Path.ini holds one folder path that is
' read on load and rewritten by Browse. CheckedChanged handlers keep paired check boxes consistent
' by setting each other. The license buttons rebuild the SendEmail file and deactivate through the
' license helpers, or hand off to a browser or Outlook and then exit the application.
Imports PRIVETIX.Imask.Remoting.UnManagedManagerExtended.ManageLicenseExtended
Imports PRIVETIX.Imask.Remoting.UnManagedManager.ManageLicense
Public Class frmOption
    ''' <summary>
    ''' Filled from Settings.xml at the end of Load and read only by the new-license and
    ''' email-request buttons; they stay Nothing if Load throws before reaching them.
    ''' </summary>
    Dim webaddress, emailid As String

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            ' Every option is written to its global before Settings.xml is touched, so the new
            ' values stay in effect even when the XML step below throws.
            blnSSN = ckbSSN.Checked
            blnFID = ckbFedID.Checked
            blnDocumentVerify = chkDoc.Checked
            blnPageVerify = chkPage.Checked
            ' The radio handlers below already write blnCountry on each click, so that flag
            ' changes even if the dialog is later cancelled; this line sets it again from the
            ' final US state.
            blnCountry = radiobtnUS.Checked
            blnNamNAdd = ckbNameNAdd.Checked
            blnAgeNDOB = ckbAgeNDOB.Checked
            blnCredit = ckbCreditCard.Checked
            blnEmailId = ckbEmailId.Checked
            blnWebsite = ckbWebsite.Checked
            blnTelephone = ckbTelephone.Checked
            blnZip = ckbZipCode.Checked
            blnSaveAsPDF = chkPdf.Checked
            blnSaveAsTIFF = chkTiff.Checked
            ' SelectedItem is Nothing when LoadDropDownValues matched no year, and the If then
            ' keeps strYear rather than overwriting it with Nothing.
            strYear = If(drpYear.SelectedItem Is Nothing, strYear, CStr(drpYear.SelectedItem))
            blnCruiseMode = ckbCruise.Checked
            Dim xmldoc As New Xml.XmlDocument
            ' With no resolver, loading cannot fetch external DTDs or entities referenced by the
            ' file.
            xmldoc.XmlResolver = Nothing
            xmldoc.Load(Application.StartupPath + "\Settings.xml")
            Dim nodexml As Xml.XmlNode
            nodexml = xmldoc.SelectSingleNode("//Year")
            ' Only the year is written to Settings.xml, and only when it changed. The other
            ' options live only in the shared globals. If the Year node or its Value attribute is
            ' missing, the Catch below logs it and leaves the dialog open with the globals already
            ' updated.
            If (nodexml.Attributes("Value").Value <> strYear) Then
                nodexml.Attributes("Value").Value = strYear
                xmldoc.Save(Application.StartupPath + "\Settings.xml")
            End If
            Me.Close()
        Catch ex As Exception
            ErrorLog(ex, "frmOption_btnOk_Click")
        End Try
    End Sub

    Private Sub frmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fileReader As System.IO.StreamReader

        Me.Text = "Options  "
        ' Load has no Try, so a missing logo file or Settings.xml node raises out of the form's
        ' load.
        Me.Icon = Icon.ExtractAssociatedIcon(Application.StartupPath + "/" + CompanyLogo)
        ckbSSN.Checked = blnSSN
        ckbFedID.Checked = blnFID
        ' Each assignment fires the chkDoc/chkPage handlers, and the later line wins: chkPage ends
        ' equal to blnPageVerify and chkDoc its opposite. For example, with both globals True,
        ' chkDoc ends unchecked.
        chkDoc.Checked = blnDocumentVerify
        chkPage.Checked = blnPageVerify
        ckbNameNAdd.Checked = blnNamNAdd
        ckbAgeNDOB.Checked = blnAgeNDOB
        ckbCreditCard.Checked = blnCredit
        ckbEmailId.Checked = blnEmailId
        ckbWebsite.Checked = blnWebsite
        ckbTelephone.Checked = blnTelephone
        ckbZipCode.Checked = blnZip
        chkPdf.Checked = blnSaveAsPDF
        chkTiff.Checked = blnSaveAsTIFF
        ' Checking ckbCruise from an unchecked state fires its handler, so the warning prompt
        ' appears while the form loads, and answering No turns cruise mode off in the dialog.
        If (blnCruiseMode = True) Then
            ckbCruise.Checked = True
        Else
            chkPageMode.Checked = True
        End If
        ' Only the first line of Path.ini is used; without the file, strTempPath keeps its earlier
        ' value.
        If System.IO.File.Exists(Application.StartupPath + "\" + "Path.ini") Then
            fileReader = New System.IO.StreamReader(Application.StartupPath + "\" + "Path.ini")
            strTempPath = fileReader.ReadLine
            fileReader.Close()
            fileReader.Dispose()
        End If
        txtPath.Text = strTempPath
        Dim nodexml As Xml.XmlNode
        Dim xmldoc As New Xml.XmlDocument
        xmldoc.XmlResolver = Nothing
        xmldoc.Load(Application.StartupPath + "\Settings.xml")
        nodexml = xmldoc.SelectSingleNode("//Website")
        webaddress = nodexml.Attributes("Value").Value
        nodexml = xmldoc.SelectSingleNode("//EmailId")
        emailid = nodexml.Attributes("Value").Value
        LoadDropDownValues()
    End Sub
    Private Sub LoadDropDownValues()
        drpYear.Items.Clear()
        ' Three items, oldest first: for current year N they are N-2, N-1 and N, so index 2 is the
        ' current year.
        For year As Integer = DateTime.Now.Year - 2 To DateTime.Now.Year
            drpYear.Items.Add(year.ToString)
        Next
        If strYear Is Nothing Then
            drpYear.SelectedIndex = 2
        Else
            ' A saved year outside this three-year range matches no item, so no year is selected
            ' and OK keeps the saved year.
            drpYear.SelectedItem = strYear
        End If

    End Sub
    ''' <summary>
    ''' Appends to the shared strTempPath in place, so a second call adds the suffix twice. It only
    ''' warns when the folder is missing and does not create it.
    ''' </summary>
    Private Sub GetPath()
        Try
            strTempPath = strTempPath + "\outsourc\images\" + Now.Year.ToString
            If (System.IO.Directory.Exists(strTempPath) = False) Then
                MessageBox.Show("Directroy " + strTempPath + " does not exists", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            ErrorLog(ex, "GetPath")
        End Try
    End Sub

    ''' <summary>
    ''' The two handlers force opposite states. The second handler sets this box to the value it
    ''' already has, so no further event fires and they do not loop.
    ''' </summary>
    Private Sub chkPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPage.CheckedChanged
        If chkPage.Checked = False Then
            chkDoc.Checked = True
        Else
            chkDoc.Checked = False
        End If
    End Sub

    Private Sub chkDoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDoc.CheckedChanged
        If chkDoc.Checked = False Then
            chkPage.Checked = True
        Else
            chkPage.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' The chosen folder is saved to Path.ini at once, so Cancel does not undo it, and txtPath is
    ''' not refreshed here.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim SelectPath As New FolderBrowserDialog
        SelectPath.SelectedPath = "D:\"
        If SelectPath.ShowDialog() = DialogResult.OK Then
            strTempPath = SelectPath.SelectedPath
            WritePath(strTempPath)
        End If
    End Sub
    ''' <summary>
    ''' Replaces Path.ini with a single line holding strPath; any failure is only logged.
    ''' </summary>
    Private Sub WritePath(ByVal strPath As String)
        Try
            If System.IO.File.Exists(Application.StartupPath + "\" + "Path.ini") = True Then
                System.IO.File.Delete(Application.StartupPath + "\" + "Path.ini")
            End If
            Dim fileWriter As IO.StreamWriter
            fileWriter = New IO.StreamWriter(Application.StartupPath + "\" + "Path.ini")
            fileWriter.WriteLine(strPath)
            fileWriter.Close()
            fileWriter.Dispose()
        Catch ex As Exception
            ErrorLog(ex, "")
        End Try
    End Sub
    Private Sub ckbSSN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbSSN.CheckedChanged
    End Sub

    Private Sub ckbFedID_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbFedID.CheckedChanged
    End Sub

    Private Sub btnDeactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeactivate.Click
        ' The order matters: stale output is removed, SendEmail.xml is regenerated and extended by
        ' the two helpers, then renamed to the extensionless SendEmail that the email button
        ' attaches. The old SendEmail is deleted only when Settings.xml also exists.
        If System.IO.File.Exists(Application.StartupPath + "\" + "DeActivationCode.txt") Then
            System.IO.File.Delete(Application.StartupPath + "\\" + "DeActivationCode.txt")
        End If
        If System.IO.File.Exists(Application.StartupPath + "\\" + "SendEmail") And System.IO.File.Exists(Application.StartupPath + "\\" + "Settings.xml") Then
            System.IO.File.Delete(Application.StartupPath + "\\" + "SendEmail")
        End If
        generateSendEmailFile()
        appendLicenseCode()
        If System.IO.File.Exists(Application.StartupPath + "\" + "SendEmail.xml") Then
            System.IO.File.Move(Application.StartupPath + "\" + "SendEmail.xml", Application.StartupPath + "\" + "SendEmail")
        End If
        ' Deactivation needs both a valid license and an OK confirmation, and its returned code is
        ' shown in the text box.
        If (IsValidLicense() = True) Then
            If MessageBox.Show("This will deactivate your license ,after deactivating your application will not work .Do you want to deactivate now?", ProductTitle, MessageBoxButtons.OKCancel) = DialogResult.OK Then
                txtDeactivationCode.Text = deactivateLicense()
                MessageBox.Show("Please retain the code mentioned in the box or DeActivationCode.txt file present in your application path, as this will help you to reactivate your license in future. Thanks.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Valid license not found", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' The file was deleted at the start of this click, so this runs only when a step since
        ' then created it again.
        If System.IO.File.Exists(Application.StartupPath + "\" + "DeActivationCode.txt") Then
            appendDeactivationCode()
        End If
    End Sub

    Private Sub btnNewLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewLicense.Click
        Try
            Dim myProcess As New Process()
            ' Whether the browser starts or fails, the application sets ExitApp and exits; on
            ' failure the user is shown the address instead.
            Dim myInfo As New ProcessStartInfo("C:\Program Files\Internet Explorer\IEXPLORE.EXE", webaddress)
            myProcess.StartInfo = myInfo
            myProcess.Start()
            ExitApp = True
            System.Windows.Forms.Application.Exit()
        Catch ex As Exception
            MessageBox.Show("Please go the site " + webaddress + " for requesting new license.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ExitApp = True
            System.Windows.Forms.Application.Exit()
        End Try
    End Sub

    Private Sub btnRequest_Email_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRequest_Email.Click
        Try
            ' Display opens the draft for the user to send and does not send it. The application
            ' exits only on success; on any failure the fallback message is shown and the form
            ' stays open.
            Dim ol As New Outlook.Application
            Dim mail As Outlook.MailItem
            mail = ol.CreateItem(Outlook.OlItemType.olMailItem)
            mail.To = emailid
            mail.Subject = "Request for new License"
            mail.Body = "Dear Sir" & Environment.NewLine & "Please send me the new license for " & ProductTitle & "." & Environment.NewLine & "Attached herewith is the SendEmail file." & Environment.NewLine & "Thanks."
            mail.Attachments.Add(Application.StartupPath + "\SendEmail")
            mail.Display()
            ExitApp = True
            System.Windows.Forms.Application.Exit()
        Catch ex As Exception
            MessageBox.Show("Please send mail to " + emailid + " and attach SendEmail.xml file for new license.", ProductTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking one format checks the other, so at least one of PDF and TIFF stays selected,
    ''' though both may be checked.
    ''' </summary>
    Private Sub chkPdf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPdf.CheckedChanged
        If chkPdf.Checked = False Then
            chkTiff.Checked = True
        End If
    End Sub

    Private Sub chkTiff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTiff.CheckedChanged
        If chkTiff.Checked = False Then
            chkPdf.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps page mode and cruise mode opposite; the ckbCruise handler does the same in the other
    ''' direction.
    ''' </summary>
    Private Sub chkPageMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPageMode.CheckedChanged
        If (chkPageMode.Checked = False) Then
            ckbCruise.Checked = True
        Else
            ckbCruise.Checked = False
        End If
    End Sub

    Private Sub ckbCruise_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbCruise.CheckedChanged
        If ckbCruise.Checked = False Then
            chkPageMode.Checked = True
        Else
            ' Declining sets ckbCruise to False, which re-enters this handler through its
            ' unchecked branch; that branch only sets chkPageMode to True again, so no further
            ' prompt appears.
            If (MessageBox.Show("It is advisable to review all pages. This option will only show pages with all the information that is being masked. Do you wish to continue?", ProductTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes) Then
                chkPageMode.Checked = False
                ckbCruise.Checked = True
            Else
                chkPageMode.Checked = True
                ckbCruise.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching radios fires both handlers, and they agree: US checked gives True, UK checked
    ''' gives False.
    ''' </summary>
    Private Sub radiobtnUS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radiobtnUS.CheckedChanged
        If radiobtnUS.Checked = False Then
            blnCountry = False
        Else
            blnCountry = True
        End If
    End Sub

    Private Sub radiobtnUK_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radiobtnUK.CheckedChanged
        If radiobtnUK.Checked = False Then
            blnCountry = True
        Else
            blnCountry = False
        End If
    End Sub
End Class
