Imports System.IO
Imports Xunit

''' <summary>Options, About, Tips, Help and Exit, opened from the main window's buttons.</summary>
Public Class DialogTests
    <Fact>
    Public Sub MainWindowBehindTheGateOpensWithItsTabsAndStartupChecks()
        ' MessageBoxAnswerer collects the text of every message box shown while it is alive in
        ' Texts, and it is disposed last, so no box from the window's disposal goes unanswered.
        ' NewMainWindow gives the main window that the rest of these tests drive through its
        ' picture buttons.
        Using mb As New MessageBoxAnswerer, frm As frmIMask_Head = NewMainWindow()
            Dim tabs As TabControl = Field(frm, "TCTools")
            ' The tab captions are compared in order, so renaming or moving a tab page in the
            ' designer fails this check.
            Assert.Equal(New String() {"Files", "Verification", "Review", "Help"}, tabs.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray)
            ' An empty Texts list means the startup checks raised no message box at all.
            Assert.Empty(mb.Texts)
            Assert.False(ExitApp)
            Assert.Equal("2026", strYear)
            ' Eight is also the number of tip rows that the Tips test later counts in
            ' dgInstruction.
            Assert.Equal(8, clsGlobal.sbInstruction.Count)
            ' Index 3 is the fourth caption above, Help, and pcToolTips must be visible once that
            ' tab is selected.
            tabs.SelectedIndex = 3
            Assert.True(CType(Field(frm, "pcToolTips"), PictureBox).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsSetTheKindsAndOutputsWriteTheYearAndDeactivateFindsNoLicence()
        ' Settings.xml and the kind flags are saved before anything changes, because the dialog
        ' writes both the file and module-level globals that other tests read. The Finally block
        ' puts both back.
        Dim strSettings As String = File.ReadAllText(AppFile("Settings.xml"))
        Dim blnSaved() As Boolean = {blnSSN, blnEmailId, blnCountry, blnSaveAsPDF, blnSaveAsTIFF, blnCruiseMode, blnZip}
        Try
            ' DialogResult.No is the answer given to the cruise-mode question, so cruise mode ends
            ' up off even though its box is ticked below.
            Using mb As New MessageBoxAnswerer(DialogResult.No), frm As frmIMask_Head = NewMainWindow()
                ' The handler is registered before the click on pcOption, since that click is what
                ' shows the dialog.
                WhenShown(Of frmOption)(Sub(dlg)
                                            dlg.ckbEmailId.Checked = True
                                            ' Choosing the UK button clears blnCountry, as the
                                            ' assertions below check.
                                            dlg.radiobtnUK.Checked = True
                                            ' With PDF unticked, TIFF is left as the only output,
                                            ' which the assertions below check.
                                            dlg.chkPdf.Checked = False
                                            dlg.ckbCruise.Checked = True
                                            ' Last year is chosen so that the later write to
                                            ' Settings.xml can be told apart from the default
                                            ' value: it shows up as a Value attribute holding that
                                            ' number.
                                            dlg.drpYear.SelectedItem = (DateTime.Now.Year - 1).ToString
                                            ' Deactivate without a licence shows "Valid license
                                            ' not found" and writes a licence request into
                                            ' SendEmail.
                                            Click(dlg.btnDeactivate)
                                            Click(dlg.btnOk)
                                        End Sub)
                Click(Field(frm, "pcOption"))
                Assert.True(blnEmailId)
                Assert.False(blnCountry)
                Assert.True(blnSaveAsTIFF)
                Assert.False(blnSaveAsPDF)
                Assert.False(blnCruiseMode)
                ' The cruise warning comes before the licence message even though OK is clicked
                ' after Deactivate, so the warning is raised when the box is ticked, not when OK
                ' is pressed.
                Assert.Equal(New String() {"It is advisable to review all pages. This option will only show pages with all the information that is being masked. Do you wish to continue?",
                                           "Valid license not found"}, mb.Texts.ToArray)
                Assert.Contains("<LicenseRequest>", File.ReadAllText(AppFile("SendEmail")))
                Assert.Contains("Value=""" & (DateTime.Now.Year - 1).ToString & """", File.ReadAllText(AppFile("Settings.xml")))
                ' A box ticked and then cancelled shows unticked again, so OK alone leaves it off.
                WhenShown(Of frmOption)(Sub(dlg)
                                            dlg.ckbZipCode.Checked = True
                                            Click(dlg.btnCancel)
                                        End Sub)
                Click(Field(frm, "pcOption"))
                ' The second opening presses only OK, so a ticked state kept from the cancelled
                ' dialog would show up as blnZip being True.
                WhenShown(Of frmOption)(Sub(dlg) Click(dlg.btnOk))
                Click(Field(frm, "pcOption"))
                Assert.False(blnZip)
                ' blnEmailId is still True, so pressing OK alone keeps the choices saved earlier.
                Assert.True(blnEmailId)
            End Using
        Finally
            ' Because the restore runs in Finally, a failed assertion cannot leave the year and
            ' the kinds changed for later tests.
            File.WriteAllText(AppFile("Settings.xml"), strSettings)
            blnSSN = blnSaved(0) : blnEmailId = blnSaved(1) : blnCountry = blnSaved(2)
            blnSaveAsPDF = blnSaved(3) : blnSaveAsTIFF = blnSaved(4) : blnCruiseMode = blnSaved(5) : blnZip = blnSaved(6)
        End Try
    End Sub

    <Fact>
    Public Sub OptionsBrowseWritesPathIniAndTheLicenceMailMakesADraft()
        ' Old drafts are cleared so that TheDraft reads the one made by this test.
        DeleteDrafts()
        Try
            ' frmOption is shown on its own here, not through the main window, so Browse and the
            ' request mail are driven directly.
            Using mb As New MessageBoxAnswerer, frm As New frmOption
                frm.Show()
                Dim strOldPath As String = strTempPath
                ' WhenDialogShownPress sets the button to press on the next common dialog. Cancel
                ' must leave strTempPath as it was and write no Path.ini.
                WhenDialogShownPress("Cancel")
                Click(frm.btnBrowse)
                Assert.False(File.Exists(AppFile("Path.ini")))
                Assert.Equal(strOldPath, strTempPath)
                WhenDialogShownPress("OK")
                Click(frm.btnBrowse)
                ' Browse starts the dialog at D:\, which OK keeps.
                Assert.Equal("D:\", File.ReadAllLines(AppFile("Path.ini"))(0))
                Assert.Equal("D:\", strTempPath)
                ' SendEmail is written here so the request mail has a file to attach, as the
                ' X-Attachment header below shows.
                File.WriteAllText(AppFile("SendEmail"), "request")
                Click(frm.btnRequest_Email)
                Dim strDraft As String = TheDraft()
                Assert.Contains("X-Attachment: SendEmail" & Environment.NewLine, strDraft)
                ' Sending the request sets ExitApp, so the Finally block clears it before other
                ' tests run.
                Assert.True(ExitApp)
            End Using
        Finally
            ExitApp = False
            ' Path.ini is deleted so later runs start from the default temp path.
            File.Delete(AppFile("Path.ini"))
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheSettingsContactsVersionAndCopyrightAndItsLinksFallBack()
        DeleteDrafts()
        ' The label texts are copied inside the handler, because the dialog has already closed by
        ' the time Click returns.
        Dim lstSeen As New List(Of String)
        Using mb As New MessageBoxAnswerer, frm As frmIMask_Head = NewMainWindow()
            WhenShown(Of frmAbout)(Sub(dlg)
                                       lstSeen.AddRange({dlg.lblWebsite.Text, dlg.lblContact.Text, dlg.lblPhone.Text, dlg.lblCopy.Text, dlg.lblIQVersion.Text})
                                       For Each lbl As LinkLabel In {dlg.lblContact, dlg.lblWebsite}
                                           ' OnLinkClicked is called through reflection because a
                                           ' LinkLabel offers no public way to raise a link click.
                                           ' The contact link makes a mail draft, and the website
                                           ' link falls back to a message when no browser opens.
                                           CallPrivate(lbl, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(lbl.Links(0)))
                                       Next
                                       Click(dlg.btnOK)
                                   End Sub)
            Click(Field(frm, "pcAbout"))
            Assert.Equal(New String() {"http://www.example.com/imask", "support@example.com", "1-800-555-0100", "Copyright © Mireno Technologies Inc. " & DateTime.Now.Year}, lstSeen.Take(4).ToArray)
            ' The version label must end in a number followed by two dot-separated two-digit
            ' parts.
            Assert.Matches("\d+\.\d\d\.\d\d$", lstSeen(4))
            Dim strDraft As String = TheDraft()
            Assert.Contains("To: support@example.com", strDraft)
            Assert.Contains("Subject: Query regarding i-Mask", strDraft)
            ' Only the website fallback shows a message: the contact link leaves a draft instead
            ' of a box.
            Assert.Equal(New String() {"Not able to open browser on your machine, please paste the given path in your browser address bar. Thanks."}, mb.Texts.ToArray)
            ' Only1About is True again once the About dialog has closed.
            Assert.True(Only1About)
        End Using
    End Sub

    <Fact>
    Public Sub TipsListTheSettingsTipsAndTheShortcutKeysAndEscCloses()
        Dim intTips, intKeys As Integer
        Using frm As frmIMask_Head = NewMainWindow()
            WhenShown(Of frmInstruction)(Sub(dlg)
                                             ' The IsNewRow filter keeps a grid's blank entry row
                                             ' out of the count.
                                             intTips = dlg.dgInstruction.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
                                             intKeys = dlg.DGSK.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
                                             ' Escape sent through OnKeyDown closes the dialog,
                                             ' which is what lets the Click below return.
                                             CallPrivate(dlg, "OnKeyDown", New KeyEventArgs(Keys.Escape))
                                         End Sub)
            Click(Field(frm, "pcToolTips"))
            Assert.Equal(8, intTips)
            ' Fourteen rows of shortcut keys are expected in DGSK.
            Assert.Equal(14, intKeys)
            Assert.True(Only1Help)
        End Using
    End Sub

    <Fact>
    Public Sub HelpHandsTheHelpFileBesideTheProgramToTheDesktopsOpener()
        ' A script named xdg-open is put in a new folder, and that folder is placed first on PATH,
        ' so it runs instead of the desktop's opener and writes its arguments to opened.txt.
        Dim strBin As String = NewFolder("opener")
        File.WriteAllText(Path.Combine(strBin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & strBin & "/opened.txt""" & vbLf)
        ' WaitForExit makes sure the script is executable before the Help click tries to run it.
        Process.Start("chmod", "+x """ & Path.Combine(strBin, "xdg-open") & """").WaitForExit()
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", strBin & ":" & strPath)
        Try
            Using frm As frmIMask_Head = NewMainWindow()
                Click(Field(frm, "pcHelp"))
                ' The check polls, because the opener runs in a separate process and may finish
                ' after Click returns.
                Assert.True(WaitUntil(Function() File.Exists(Path.Combine(strBin, "opened.txt")), 20))
                ' Trim removes the newline that echo adds, which leaves just the path handed to
                ' the opener.
                Assert.Equal(Application.StartupPath & "/I-MASK.HLP", File.ReadAllText(Path.Combine(strBin, "opened.txt")).Trim)
            End Using
        Finally
            ' PATH is restored in Finally so later tests and processes no longer find the
            ' recording script.
            Environment.SetEnvironmentVariable("PATH", strPath)
        End Try
    End Sub

    <Fact>
    Public Sub ExitAndClosingTheWindowAskAndOnlyYesEndsTheProgram()
        ' With No as the answer, both the exit button and closing the window must ask first and
        ' then leave the window visible.
        Using mb As New MessageBoxAnswerer(DialogResult.No), frm As frmIMask_Head = NewMainWindow()
            Click(Field(frm, "pcExit"))
            frm.Close()
            Assert.True(frm.Visible)
            ' After the answer is changed to Yes, the next exit request hides the window.
            mb.Answer = DialogResult.Yes
            Click(Field(frm, "pcExit"))
            Assert.False(frm.Visible)
            ' Three questions are expected: exit answered No, close answered No, and exit answered
            ' Yes.
            Assert.Equal(Enumerable.Repeat("Are you sure you want to exit i-Mask?", 3).ToArray, mb.Texts.ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub ReviewOpensOnceAndSavesAMaskedTiffAsPdfWithTheSourceBookmarks()
        ' The document sits in its own R1 folder beside an x.pdf, which is where the saved PDF
        ' takes its bookmarks and keywords from.
        Dim strDir As String = NewFolder("review") & "/R1"
        Directory.CreateDirectory(strDir)
        MakeDocument(strDir & "/x.masked.tif", "Review 111-22-3333", "Second page")
        Dim source As New PdfSharp.Pdf.PdfDocument
        source.AddPage() : source.AddPage()
        ' Pages(1) is PdfSharp's zero-based second page, so the bookmark points at page two.
        source.Outlines.Add("Chapter", source.Pages(1), True)
        source.Info.Keywords = "reviewed"
        source.Save(strDir & "/x.pdf")
        Using mb As New MessageBoxAnswerer, frm As frmIMask_Head = NewMainWindow()
            Click(Field(frm, "pcReview"))
            ' A second click must not open a second review window, which the Single check below
            ' confirms.
            Click(Field(frm, "pcReview"))
            Dim reviews() As frmIMask_Reflesh = Application.OpenForms.OfType(Of frmIMask_Reflesh).ToArray
            Assert.Single(reviews)
            ' Only1Review stays False while a review window is open.
            Assert.False(Only1Review)
            WhenDialogShownPress("Open", strDir & "/x.masked.tif")
            Click(Field(reviews(0), "pcSelectFile"))
            Assert.Equal(2, reviews(0).AnnoteView.Images.Count)
            ' Dragging from (300, 150) to (700, 230) draws a masking box before the save.
            Drag(reviews(0).AnnoteView, 300, 150, 700, 230)
            Click(Field(reviews(0), "pcSave"))
            ' The save replaces .masked.tif with .masked.pdf in the reported file name.
            Assert.Equal("File x.masked.pdf has been Saved with Data redaction", mb.Texts.Single)
            Dim saved As New pdftron.PDF.PDFDoc(strDir & "/x.masked.pdf")
            Assert.Equal(2, saved.GetPageCount)
            Assert.Equal("Chapter", saved.GetFirstBookmark.GetTitle)
            ' PDFNet numbers pages from 1, so index 2 is the same second page the source bookmark
            ' used.
            Assert.Equal(2, saved.GetFirstBookmark.GetAction.GetDest.GetPage.GetIndex)
            Assert.Equal("reviewed", saved.GetDocInfo.GetKeywords)
            reviews(0).Close()
            ' Closing the review window sets Only1Review back to True.
            Assert.True(Only1Review)
        End Using
    End Sub

    <Fact>
    Public Sub ReviewSavesADotTiffBesideItAndKeepsOtherDocumentsFiles()
        Dim strDir As String = NewFolder("review-tiff") & "/R2"
        Directory.CreateDirectory(strDir)
        ' The .tiff extension checks that the four-letter form is also swapped for .pdf.
        MakeDocument(strDir & "/y.masked.tiff", "Review 222-33-4444")
        ' The file name looks like a numbered copy of the document, yet it must survive the save
        ' untouched.
        File.WriteAllText(strDir & "/old-y.masked_1.tif", "another document")
        Using mb As New MessageBoxAnswerer, frm As frmIMask_Head = NewMainWindow()
            Click(Field(frm, "pcReview"))
            Dim review As frmIMask_Reflesh = Application.OpenForms.OfType(Of frmIMask_Reflesh).Single
            WhenDialogShownPress("Open", strDir & "/y.masked.tiff")
            Click(Field(review, "pcSelectFile"))
            Click(Field(review, "pcSave"))
            Assert.Equal("File y.masked.pdf has been Saved with Data redaction", mb.Texts.Single)
            Assert.Equal(1, New pdftron.PDF.PDFDoc(strDir & "/y.masked.pdf").GetPageCount)
            ' The ordinal sort fixes the expected order. Exactly three files means the save left
            ' no other files behind and kept the .tiff itself.
            Assert.Equal(New String() {"old-y.masked_1.tif", "y.masked.pdf", "y.masked.tiff"}, Directory.GetFiles(strDir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray)
            review.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReviewOpensReadyToMaskWhenTheLogoCannotBeRead()
        Dim strLogo As String = AppFile(CompanyLogo)
        Using mb As New MessageBoxAnswerer, frm As frmIMask_Head = NewMainWindow()
            ' The logo is moved only after the main window has opened, so only the review window
            ' meets the missing file.
            File.Move(strLogo, strLogo & ".away")
            Try
                Click(Field(frm, "pcReview"))
                Dim review As frmIMask_Reflesh = Application.OpenForms.OfType(Of frmIMask_Reflesh).Single
                ' mylayer is still among the viewer's layers, so the review window set up its
                ' masking layer despite the unreadable logo.
                Assert.Contains(Field(review, "mylayer"), review.AnnoteView.Annotations.Layers)
                ' The visibility of pcTiffSave follows blnSaveAsTIFF.
                Assert.Equal(blnSaveAsTIFF, CType(Field(review, "pcTiffSave"), PictureBox).Visible)
                review.Close()
            Finally
                ' The logo is put back in Finally so that other tests find it.
                File.Move(strLogo & ".away", strLogo)
            End Try
        End Using
    End Sub
End Class
