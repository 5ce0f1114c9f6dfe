Imports System.IO
Imports Atalasoft.Annotate.UI
Imports Xunit

''' <summary>One processed batch that each verification test copies and loads through Pending Verifications.</summary>
Public Class ProcessedBatch
    ''' <summary>
    ''' xUnit builds the fixture once for the class, so NewFolder empties verify-source a single
    ''' time and every test copies the same output.
    ''' </summary>
    Public ReadOnly Folder As String = NewFolder("verify-source")

    Public Sub New()
        Directory.CreateDirectory(Folder & "/B1/temp")
        ' a.tif has three pages: the first holds three numbers, the second none and the third one.
        ' Tests depend on page 1's three boxes and on page 2 having no boxes.
        MakeDocument(Folder & "/B1/a.tif", "SSN 123-45-6789|Old number 123-00-4567|Spouse 234-00-5678", "Nothing to mask here", "Page three 345-67-8901")
        MakeDocument(Folder & "/B1/b.tif", "Employee 456-78-9012")
        For Each strName As String In {"a", "b"}
            Call New clsThreadConversion().ConvertFiles(Folder & "/B1/" & strName & ".tif", Folder & "/B1/temp")
        Next
        ' The hash is emptied so each test loads suspects only from the copied XML files.
        objProHash.ProHashClear()
    End Sub
End Class

''' <summary>Verify, edit and save masked documents on the main window's Verification tab.</summary>
Public Class VerificationTests
    Implements IClassFixture(Of ProcessedBatch), IDisposable
    Private ReadOnly strRoot As String = NewFolder("verify")
    Private ReadOnly mb As New MessageBoxAnswerer
    Private ReadOnly frm As frmIMask_Head
    Private ReadOnly view As AnnotateViewer

    ''' <summary>
    ''' xUnit builds this class anew for each test, so every test gets a fresh copy, Path.ini and
    ''' window, and Dispose removes them.
    ''' </summary>
    Public Sub New(ByVal batch As ProcessedBatch)
        Directory.CreateDirectory(strRoot & "/B1/temp")
        For Each strFile As String In Directory.GetFiles(batch.Folder & "/B1", "*", SearchOption.AllDirectories)
            ' Cutting off the fixture's folder keeps the relative path; for example
            ' ".../verify-source/B1/temp/a.xml" becomes strRoot & "/B1/temp/a.xml".
            File.Copy(strFile, strRoot & strFile.Substring(batch.Folder.Length))
        Next
        objProHash.ProHashClear()
        File.WriteAllText(AppFile("Path.ini"), strRoot)
        frm = NewMainWindow()
        Click(Field(frm, "pcPending"))
        view = frm.AnnoteView
        ' With two documents pending, a single Next Doc is relied on to reach a.tif when b.tif
        ' opens first.
        If frm.tsslTIFFNameD.Text <> "a.tif" Then Click(Field(frm, "pcNextDoc"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        mb.Dispose()
        File.Delete(AppFile("Path.ini"))
        objProHash.ProHashClear()
    End Sub

    Private Function Boxes() As List(Of RectangleAnnotation)
        Return view.Annotations.CurrentLayer.Items.OfType(Of RectangleAnnotation).ToList
    End Function

    Private Function Label(ByVal box As AnnotationUI) As TextAnnotation
        ' The label is the text annotation whose UserName is the box's UserName plus "Confid".
        ' Single fails if there is none or more than one.
        Return view.Annotations.CurrentLayer.Items.OfType(Of TextAnnotation).Single(Function(t) t.UserName = box.UserName & "Confid")
    End Function

    Private Function PageIndex() As Integer
        Return view.Images.IndexOf(view.Images.Current)
    End Function

    <Fact>
    Public Sub EachSuspectShowsItsConfidencePinkAtOrBelowTheLevelKhakiAbove()
        ' The level is read from the window and not fixed, so the test holds at whatever level the
        ' program starts with.
        Dim intLevel As Integer = CInt(frm.txtConfidence.Text)
        Assert.Equal(3, Boxes.Count)
        ' At least one suspect must lie on each side of the level, so both colours are exercised.
        Assert.Contains(Boxes, Function(b) objProHash.GetConfid(b.UserName) <= intLevel)
        Assert.Contains(Boxes, Function(b) objProHash.GetConfid(b.UserName) > intLevel)
        ' Item 0 is selected as the first exception; the others show the level's colours.
        For Each box As RectangleAnnotation In Boxes.Skip(1)
            Dim intConfid As Integer = objProHash.GetConfid(box.UserName)
            Assert.Equal(intConfid.ToString, Label(box).Text)
            ' For example, at a level of 80 a box at 80 must be LightPink and one at 81 Khaki.
            Assert.Equal(If(intConfid <= intLevel, Color.LightPink, Color.Khaki).ToArgb, box.Fill.Color.ToArgb)
        Next
    End Sub

    <Fact>
    Public Sub NextExceptionWalksTheLowSuspectsMarksThemReviewedAndGoesToTheNextPage()
        Dim intLevel As Integer = CInt(frm.txtConfidence.Text)
        Dim lstLow As List(Of String) = Boxes.Where(Function(b) objProHash.GetConfid(b.UserName) <= intLevel).Select(Function(b) b.UserName).ToList
        Assert.Equal(2, lstLow.Count)
        ' The first two clicks pass the two low suspects, and the third leaves page 1 for page 2,
        ' which is index 1.
        For intStep As Integer = 1 To 3
            Click(Field(frm, "pcNextExp"))
        Next
        Assert.Equal(1, PageIndex())
        For Each strKey As String In lstLow
            ' Each low suspect walked past is marked reviewed with confidence 100.
            Assert.Equal(100, objProHash.GetConfid(strKey))
        Next
        ' Page 2 of a.tif holds no numbers, so it has no boxes and a further click only shows the
        ' message.
        Assert.Empty(Boxes)
        Click(Field(frm, "pcNextExp"))
        Assert.Equal("No exceptions on this page. Please verify this page carefully and then go to next page.", mb.Texts.Last)
        ' Cruise mode passes the page without suspects.
        blnCruiseMode = True
        Try
            Click(Field(frm, "pcFirstPage"))
            Click(Field(frm, "pcNextExp"))
            ' In cruise mode, Next Exception from page 1 ends on index 2, the third page.
            Assert.Equal(2, PageIndex())
        Finally
            blnCruiseMode = False
        End Try
    End Sub

    <Fact>
    Public Sub ADrawnBoxIsKeptAndADeletedBoxAndItsLabelAreGone()
        Click(Field(frm, "pcSelect"))
        ' The coordinates are page points. Drag turns them into screen points through the viewer's
        ' view matrix.
        Drag(view, 900, 1200, 1100, 1260)
        ' The drag lands within a screen pixel of those page points.
        Dim drawn As RectangleAnnotation = Boxes.Single(Function(b) Math.Abs(b.Bounds.Left - 900) < 1 / view.Zoom + 1 And Math.Abs(b.Bounds.Bottom - 1260) < 1 / view.Zoom + 1)
        ' The table stores left*top*right*bottom, then 90 and ManuallySelected for a box the user
        ' drew.
        Assert.Equal(drawn.Bounds.Left & "*" & drawn.Bounds.Top & "*" & drawn.Bounds.Right & "*" & drawn.Bounds.Bottom & "*90*ManuallySelected", objProHash.GetCoordies(drawn.UserName))
        Assert.Equal("90", Label(drawn).Text)
        ' Dragging the box moves it, and the table follows.
        Drag(view, drawn.Bounds.Left + 100, drawn.Bounds.Top + 30, drawn.Bounds.Left + 300, drawn.Bounds.Top + 130)
        Assert.Equal(drawn.Location.X & "*" & drawn.Location.Y & "*" & (drawn.Location.X + drawn.Size.Width) & "*" & (drawn.Location.Y + drawn.Size.Height) & "*90*ManuallySelected", objProHash.GetCoordies(drawn.UserName))
        Assert.True(drawn.Bounds.Left > 1000)
        Dim victim As RectangleAnnotation = Boxes.First(Function(b) b IsNot drawn)
        For Each item As AnnotationUI In view.Annotations.CurrentLayer.Items
            item.Selected = item Is victim
        Next
        ' With only the victim selected, the Delete key must remove its box, its label and its
        ' table entry, which then reads "".
        CallPrivate(view, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Assert.DoesNotContain(victim, Boxes)
        Assert.DoesNotContain(view.Annotations.CurrentLayer.Items, Function(i) i.UserName = victim.UserName & "Confid")
        Assert.Equal("", objProHash.GetCoordies(victim.UserName))
    End Sub

    <Fact>
    Public Sub PagesDocumentsZoomFitAndRotateAct()
        Click(Field(frm, "pcNextPage"))
        Assert.Equal(1, PageIndex())
        Click(Field(frm, "pcFirstPage"))
        Assert.Equal(0, PageIndex())
        Click(Field(frm, "pcLastPage"))
        Assert.Equal("3/3", frm.tsslPageNoD.Text)
        Click(Field(frm, "pcPrevPage"))
        Assert.Equal(1, PageIndex())
        ' Pending Verifications lists the documents in the folder's order.
        Dim blnFirst As Boolean = AllFIndex = 0
        Click(Field(frm, If(blnFirst, "pcNextDoc", "pcPrevDoc")))
        Assert.Equal("b.tif", frm.tsslTIFFNameD.Text)
        Click(Field(frm, If(blnFirst, "pcPrevDoc", "pcNextDoc")))
        Assert.Equal("a.tif", frm.tsslTIFFNameD.Text)
        Dim pcZoomIn As PictureBox = Field(frm, "pcZoomIn")
        CallPrivate(pcZoomIn, "OnMouseHover", EventArgs.Empty)
        Assert.Equal(Color.Goldenrod, pcZoomIn.BackColor)
        CallPrivate(pcZoomIn, "OnMouseLeave", EventArgs.Empty)
        Assert.Equal(Color.WhiteSmoke, pcZoomIn.BackColor)
        Dim dblZoom As Double = view.Zoom
        Click(pcZoomIn)
        ' Zoom in divides by 0.9 and zoom out brings the value back; for example 0.5 becomes about
        ' 0.5556.
        Assert.Equal(dblZoom / 0.9, view.Zoom, 6)
        Click(Field(frm, "pcZoomOut"))
        Assert.Equal(dblZoom, view.Zoom, 6)
        Click(Field(frm, "pcBestFit"))
        Assert.Equal(Atalasoft.Imaging.WinControls.AutoZoomMode.BestFit, view.AutoZoom)
        Click(Field(frm, "pcFit2Width"))
        Assert.Equal(Atalasoft.Imaging.WinControls.AutoZoomMode.FitToWidth, view.AutoZoom)
        Click(Field(frm, "pcRotateRight"))
        ' The viewer's private _turns goes to 1 after Rotate Right and back to 0 after Rotate
        ' Left.
        Assert.Equal(1, CInt(Field(view, "_turns")))
        Click(Field(frm, "pcRotateLeft"))
        Assert.Equal(0, CInt(Field(view, "_turns")))
    End Sub

    <Fact>
    Public Sub SavingTheNinthOfTenDocumentsOpensTheEighth()
        ' The eight copies of b make ten documents: a, b and c1 to c8.
        For n As Integer = 1 To 8
            File.Copy(strRoot & "/B1/temp/b.tif", strRoot & "/B1/temp/c" & n & ".tif")
            File.Copy(strRoot & "/B1/temp/b.xml", strRoot & "/B1/temp/c" & n & ".xml")
        Next
        Click(Field(frm, "pcPending"))
        Dim strNames() As String = arryAllF.Select(Function(f) Path.GetFileName(f)).ToArray
        ' AllFIndex is 0-based, so 8 is the ninth document and the label reads "9/10".
        Do While AllFIndex < 8
            Click(Field(frm, "pcNextDoc"))
        Loop
        Assert.Equal("9/10", frm.tsslTIFFNoD.Text)
        Click(Field(frm, "pcTiffSave"))
        ' Saving the ninth document must open the eighth in the list read before the save.
        Assert.Equal(strNames(7), frm.tsslTIFFNameD.Text)
    End Sub

    <Fact>
    Public Sub SavingHidesTheSuspectsInPdfAndTiffAndOpensTheNextDocument()
        Click(Field(frm, "pcSave"))
        Assert.Equal("b.tif", frm.tsslTIFFNameD.Text)
        Assert.False(File.Exists(strRoot & "/B1/temp/a.xml"))
        Assert.Equal(0, objProHash.GetHashCount("B1*a.tif", False))
        Assert.True(File.Exists(strRoot & "/B1/a.masked.pdf"))
        Dim ocr As New IQOCRT32.clsTro
        ' TResult runs on the saved masked TIFF, and its text is read back from a.masked.pro in
        ' strRoot.
        ocr.TResult(strRoot & "/B1/a.masked.tif", strRoot, False, False, 0, 0)
        Dim strText As String = File.ReadAllText(strRoot & "/a.masked.pro")
        ' The label text "SSN" must remain while the numbers from pages 1 and 3 are gone.
        Assert.Contains("SSN", strText)
        Assert.DoesNotContain("6789", strText)
        Assert.DoesNotContain("8901", strText)
        ' pcTiffSave writes only the masked TIFF for b, with no PDF. With no documents left, the
        ' viewer ends empty.
        Click(Field(frm, "pcTiffSave"))
        Assert.True(File.Exists(strRoot & "/B1/b.masked.tif"))
        Assert.False(File.Exists(strRoot & "/B1/b.masked.pdf"))
        Assert.Null(view.Image)
    End Sub
End Class
