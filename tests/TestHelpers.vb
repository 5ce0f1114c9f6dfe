Imports System.IO
Imports System.Reflection
Imports Xunit

' Windows Forms and i-Mask's shared state want one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Reaches the forms' private members and drives them as a user would.</summary>
Public Module TestHelpers
    Private Const AnyMember As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A field of obj; for a WithEvents field, the property VB makes of it.</summary>
    Public Function Field(ByVal obj As Object, ByVal strName As String) As Object
        Dim p As PropertyInfo = obj.GetType().GetProperty(strName, AnyMember)
        If p IsNot Nothing Then Return p.GetValue(obj, Nothing)
        Return obj.GetType().GetField(strName, AnyMember).GetValue(obj)
    End Function

    Public Sub SetField(ByVal obj As Object, ByVal strName As String, ByVal value As Object)
        obj.GetType().GetField(strName, AnyMember).SetValue(obj, value)
    End Sub

    Public Function CallPrivate(ByVal obj As Object, ByVal strName As String, ByVal ParamArray args() As Object) As Object
        Dim types() As Type = Array.ConvertAll(args, Function(a) If(a Is Nothing, GetType(Object), a.GetType()))
        Dim m As MethodInfo = obj.GetType().GetMethod(strName, AnyMember, Nothing, types, Nothing)
        If m Is Nothing Then m = obj.GetType().GetMethod(strName, AnyMember)
        Try
            Return m.Invoke(obj, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Clicks a control (or menu item) the way the mouse does: its Click event fires.</summary>
    Public Sub Click(ByVal control As Object)
        If TypeOf control Is ToolStripItem Then
            CType(control, ToolStripItem).PerformClick()
        Else
            GetType(Control).GetMethod("OnClick", AnyMember).Invoke(control, New Object() {EventArgs.Empty})
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>Lets the message loop run until the condition holds or the time is up.</summary>
    Public Function WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal intSeconds As Integer = 120) As Boolean
        Dim dtEnd As DateTime = DateTime.Now.AddSeconds(intSeconds)
        Do Until condition()
            If DateTime.Now > dtEnd Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Runs act on the first visible form of type T (and of that type name, when given) once it
    ''' opens, e.g. inside a ShowDialog that the code under test calls.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal act As Action(Of T), Optional ByVal strTypeName As String = Nothing)
        Dim objTimer As New Timer With {.Interval = 100}
        AddHandler objTimer.Tick, Sub(sender, e)
                                      For Each f As Form In Application.OpenForms
                                          If TypeOf f Is T AndAlso f.Visible AndAlso (strTypeName Is Nothing OrElse f.GetType().Name = strTypeName) Then
                                              objTimer.Dispose()
                                              act(CType(f, T))
                                              Exit For
                                          End If
                                      Next
                                  End Sub
        objTimer.Start()
    End Sub

    ''' <summary>
    ''' Once a common dialog opens (a folder or file dialog), types strFileName into its file name
    ''' box, when given, and presses the button captioned strButton.
    ''' </summary>
    Public Sub WhenDialogShownPress(ByVal strButton As String, Optional ByVal strFileName As String = Nothing)
        WhenShown(Of Form)(Sub(dlg)
                               If strFileName IsNot Nothing Then dlg.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strFileName
                               dlg.Controls.OfType(Of Button).First(Function(b) b.Text = strButton).PerformClick()
                           End Sub, "DialogForm")
    End Sub

    ''' <summary>A left-button drag between two page points, at the view's zoom and scroll.</summary>
    Public Sub Drag(ByVal view As Atalasoft.Annotate.UI.AnnotateViewer, ByVal x0 As Single, ByVal y0 As Single, ByVal x1 As Single, ByVal y1 As Single)
        Dim a As Point = ToScreen(view, x0, y0), b As Point = ToScreen(view, x1, y1)
        CallPrivate(view, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, a.X, a.Y, 0))
        CallPrivate(view, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, (a.X + b.X) \ 2, (a.Y + b.Y) \ 2, 0))
        CallPrivate(view, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, b.X, b.Y, 0))
        CallPrivate(view, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, b.X, b.Y, 0))
        Application.DoEvents()
    End Sub

    ''' <summary>Where a page point is on the viewer's screen, through its zoom, rotation, centring and scroll.</summary>
    Public Function ToScreen(ByVal view As Atalasoft.Annotate.UI.AnnotateViewer, ByVal x As Single, ByVal y As Single) As Point
        Dim pts() As PointF = {New PointF(x, y)}
        CType(CallPrivate(view, "ViewMatrix"), Drawing2D.Matrix).TransformPoints(pts)
        Return Point.Round(pts(0))
    End Function


    ''' <summary>
    ''' Makes a scanned-looking document with ImageMagick: one page per argument, its lines split
    ''' by "|", 150 DPI; a .tif is bitonal Group 4, a .pdf holds the page images.
    ''' </summary>
    Public Sub MakeDocument(ByVal strFile As String, ByVal ParamArray strPages() As String)
        Dim sb As New Text.StringBuilder
        For Each strPage As String In strPages
            sb.Append(" ( -size 1275x1650 xc:white -fill black -font DejaVu-Sans -pointsize 34")
            Dim intY As Integer = 200
            For Each strLine As String In strPage.Split("|"c)
                sb.AppendFormat(" -annotate +120+{0} ""{1}""", intY, strLine)
                intY += 90
            Next
            sb.Append(" )")
        Next
        ' ImageMagick may not write PDF here, so a PDF's pages are drawn as PNGs and placed with PDFsharp.
        Dim blnPdf As Boolean = strFile.EndsWith(".pdf")
        Dim strOut As String = If(blnPdf, strFile & "-%d.png", strFile)
        If Not blnPdf Then sb.Append(" -type bilevel -compress Group4")
        sb.AppendFormat(" -density 150 -units PixelsPerInch ""{0}""", strOut)
        Process.Start(New ProcessStartInfo("convert", sb.ToString) With {.UseShellExecute = False}).WaitForExit()
        If Not blnPdf Then Exit Sub
        Dim doc As New PdfSharp.Pdf.PdfDocument
        For intPage As Integer = 0 To strPages.Length - 1
            Dim page As PdfSharp.Pdf.PdfPage = doc.AddPage()
            page.Width = PdfSharp.Drawing.XUnit.FromPoint(612)
            page.Height = PdfSharp.Drawing.XUnit.FromPoint(792)
            Using gfx As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
                gfx.DrawImage(PdfSharp.Drawing.XImage.FromFile(strFile & "-" & intPage & ".png"), 0, 0, 612, 792)
            End Using
        Next
        doc.Save(strFile)
        For intPage As Integer = 0 To strPages.Length - 1
            File.Delete(strFile & "-" & intPage & ".png")
        Next
    End Sub

    ''' <summary>A file beside the program.</summary>
    Public Function AppFile(ByVal strName As String) As String
        Return Path.Combine(Application.StartupPath, strName)
    End Function

    ''' <summary>The main window, shown as a try behind the licence gate shows it.</summary>
    Public Function NewMainWindow() As frmIMask_Head
        Dim frm As New frmIMask_Head
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Removes the mail drafts that the Outlook stand-in left beside the program.</summary>
    Public Sub DeleteDrafts()
        For Each strDraft As String In Directory.GetFiles(Application.StartupPath, "Draft *.eml")
            File.Delete(strDraft)
        Next
    End Sub

    ''' <summary>The text of the one mail draft beside the program.</summary>
    Public Function TheDraft() As String
        Return File.ReadAllText(Directory.GetFiles(Application.StartupPath, "Draft *.eml").Single)
    End Function

    ''' <summary>A new empty folder for a test's files.</summary>
    Public Function NewFolder(ByVal strName As String) As String
        Dim strPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "imask-tests", strName)
        If IO.Directory.Exists(strPath) Then IO.Directory.Delete(strPath, True)
        IO.Directory.CreateDirectory(strPath)
        Return strPath
    End Function
End Module

''' <summary>
''' Answers every message box that the code under test shows, with Answer, and keeps their texts.
''' </summary>
Public Class MessageBoxAnswerer
    Implements IDisposable
    Public ReadOnly Texts As New List(Of String)
    Public Answer As DialogResult
    Private WithEvents objTimer As New Timer With {.Interval = 50}

    Public Sub New(Optional ByVal answer As DialogResult = DialogResult.OK)
        Me.Answer = answer
        objTimer.Start()
    End Sub

    Private Sub objTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles objTimer.Tick
        Dim boxes As New List(Of Form)
        For Each f As Form In Application.OpenForms
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then boxes.Add(f)
        Next
        For Each f As Form In boxes
            Texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
            f.DialogResult = Answer
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        objTimer.Stop()
        objTimer.Dispose()
    End Sub
End Class
