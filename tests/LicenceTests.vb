Imports System.IO
Imports Xunit
Imports PRIVETIX.Imask.Remoting.UnManagedManagerExtended

Public Class LicenceTests
    <Fact>
    Public Sub StartWithoutLicenceOpensOnlyLicensingOptionsAndCancelEndsIt()
        Dim lstForms As New List(Of String)
        ' Main does not return until the program ends, so a timer set to 300 ms does the checking
        ' from inside its message loop. It records the name of each open form and then cancels the
        ' licensing window.
        Dim objTimer As New Timer With {.Interval = 300}
        AddHandler objTimer.Tick, Sub(sender, e)
                                      ' Stopping the timer first makes the tick run only once.
                                      objTimer.Stop()
                                      For Each f As Form In Application.OpenForms
                                          lstForms.Add(f.Name)
                                      Next
                                      CType(Application.OpenForms("frmLicensingOptions"), frmLicensingOptions).btnCancel.PerformClick()
                                  End Sub
        objTimer.Start()
        ExitApp = False
        modMain.Main()
        ' frmLicensingOptions must be the only form that was open.
        Assert.Equal(New String() {"frmLicensingOptions"}, lstForms.ToArray)
        Assert.True(ExitApp)
        ExitApp = False
        ' Startup without a licence also writes SendEmail.xml, containing the machine name.
        Assert.Contains("<MachineName>", File.ReadAllText(AppFile("SendEmail.xml")))
    End Sub

    <Fact>
    Public Sub ReactivationRefusesAnEmptyCodeAndAnyCode()
        ' An empty ReactivationCode.txt makes the form show the reactivation group instead of the
        ' licence group.
        File.WriteAllText(AppFile("ReactivationCode.txt"), "")
        Try
            Using mb As New MessageBoxAnswerer, frm As New frmLicensingOptions
                frm.Show()
                Assert.True(frm.grpReactivate2.Visible)
                Assert.False(frm.grpLicense.Visible)
                Click(frm.btnActivate)
                frm.txtActivate.Text = "ABCD-1234"
                Click(frm.btnActivate)
                ' An empty code brings a prompt, and the made-up code is refused with a failure
                ' message.
                Assert.Equal(New String() {"Please enter the reactivation code", "License Reactivation failed"}, mb.Texts.ToArray)
            End Using
        Finally
            ExitApp = False
            File.Delete(AppFile("ReactivationCode.txt"))
        End Try
    End Sub

    <Fact>
    Public Sub LicenceMailLeavesADraftAndMissingFilesOrBrowserFallBackToMessages()
        DeleteDrafts()
        ' SendEmail.xml is generated first so the request mail has it to attach.
        ManageLicenseExtended.generateSendEmailFile()
        Using mb As New MessageBoxAnswerer, frm As New frmLicensingOptions
            frm.Show()
            Assert.True(frm.grpLicense.Visible)
            Click(frm.btnRequest_Email)
            Dim strDraft As String = TheDraft()
            Assert.Contains("To: licensing@example.com", strDraft)
            Assert.Contains("X-Attachment: SendEmail.xml", strDraft)
            ' No DeactivationCode.txt to attach, and no browser at the fixed path.
            Click(frm.btnReactivate_Email)
            Click(frm.btnReactivate_Website)
            ' Both reactivation buttons fall back to messages, in the order they were clicked.
            Assert.Equal(New String() {
                "Please send mail to licensing@example.com and attach DeactivationCode.txt file for reactivate your license.",
                "Please go the site http://www.example.com/imask for reactivating the license."}, mb.Texts.ToArray)
        End Using
        ' The licensing form sets ExitApp, so it is cleared here for later tests.
        ExitApp = False
    End Sub
End Class
