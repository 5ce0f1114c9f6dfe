''' <summary>
''' Help window that lists numbered tips taken from clsGlobal.sbInstruction, a fixed table of
''' shortcut keys, and chat and toll-free values read from Settings.xml in the startup folder. On
''' load it builds the two-column DataTable held in dtInstruction, fills it and binds it to
''' dgInstruction, then adds the shortcut rows straight to DGSK. The table must exist before it is
''' filled, so the load steps run in a set order. Settings.xml must hold ChatAddr and TollFreeNo
''' elements, each with a Value attribute. Escape closes the form, and a cell-painting routine draws
''' grid cells with a FloralWhite fill, borders and plain text.
''' </summary>
Public Class frmInstruction

    ''' <summary>
    ''' Backing table for dgInstruction; CreateDTStructure creates it and LoadDataGrid fills it, so
    ''' it stays Nothing until the form has loaded.
    ''' </summary>
    Private dtInstruction As DataTable


    Private Sub frmInstruction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "Help - " & modCommon.CompanyName
            ' The icon is optional: if the logo file is missing or unreadable, the error is logged
            ' and loading goes on with the default icon.
            Try
                Me.Icon = System.Drawing.Icon.ExtractAssociatedIcon(Application.StartupPath & "/" & CompanyLogo)
            Catch exIcon As Exception
                ErrorLog(exIcon, "frmInstruction_Load")
            End Try

            ' LoadDataGrid adds rows to dtInstruction, so CreateDTStructure must run first.
            CreateDTStructure()
            LoadDataGrid()
            ShowShortcutKeys()

            Dim xN As Xml.XmlNode
            Dim xDoc As New Xml.XmlDocument

            ' If the file or either element is missing, SelectSingleNode gives Nothing and the
            ' error falls to the outer Catch, which does nothing; the labels stay unset, but both
            ' grids are already filled by then.
            xDoc.Load(Application.StartupPath & "\Settings.xml")

            ' The // path matches the first ChatAddr element at any depth in the document.
            xN = xDoc.SelectSingleNode("//ChatAddr")
            Me.lblChat.Text = xN.Attributes("Value").Value

            Dim xNTollfree As Xml.XmlNode
            xNTollfree = xDoc.SelectSingleNode("//TollFreeNo")
            Me.lblTollFree.Text = xNTollfree.Attributes("Value").Value

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmInstruction_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Draws every data cell itself and leaves the header row (RowIndex -1) to the grid: a
    ''' FloralWhite fill, bottom and right lines in the grid color, a black rectangle inset one
    ''' pixel, then the value as text.
    ''' </summary>
    Private Sub dgInstruction_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        If (e.RowIndex >= 0) Then

            ' Each side moves in by one pixel, so the black box sits inside the cell; e.g. a
            ' 100x20 cell at (0,0) gives a rectangle at (1,1) sized 98x18.
            Dim rfRect As New Rectangle(e.CellBounds.X + 1, e.CellBounds.Y + 1, e.CellBounds.Width - 2, e.CellBounds.Height - 2)
            Dim bRowBackground As New SolidBrush(Color.FloralWhite)
            Dim b As New SolidBrush(Me.dgInstruction.GridColor)
            Dim p As New Pen(b)
            Try
                'Clear Cell Background
                e.Graphics.FillRectangle(bRowBackground, e.CellBounds)
                'Draw Bottom Border
                e.Graphics.DrawLine(p, e.CellBounds.Left, e.CellBounds.Bottom - 1, e.CellBounds.Right, e.CellBounds.Bottom - 1)
                'Draw Right Border
                e.Graphics.DrawLine(p, e.CellBounds.Right - 1, e.CellBounds.Top, e.CellBounds.Right - 1, e.CellBounds.Bottom)
                'Draw Rectangular Border
                e.Graphics.DrawRectangle(System.Drawing.Pens.Black, rfRect)
                'Draw Text
                If Not e.Value Is Nothing And Not IsDBNull(e.Value) Then
                    ' Text starts two pixels in from the top-left corner; a null or DBNull value
                    ' leaves only the background and borders.
                    e.Graphics.DrawString(CStr(e.Value), e.CellStyle.Font, Brushes.Black, e.CellBounds.X + 2, e.CellBounds.Y + 2, StringFormat.GenericTypographic)
                End If
                ' Setting Handled stops the grid's default painting, which would otherwise draw
                ' over this output.
                e.Handled = True
            Catch ex As Exception
                ErrorLog(ex, "CellPainting")
            Finally
                ' The brushes and pen made above are released whether drawing worked or not; the
                ' shared Pens.Black is not disposed.
                p.Dispose()
                b.Dispose()
                bRowBackground.Dispose()
            End Try
        End If
    End Sub

    Private Sub btnScriptGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Hides the form instead of closing it, so the instance stays alive and can be shown
            ' again.
            Me.Hide()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CreateDTStructure()
        Try
            ' A fresh table on each call; ID is Int32 so that Max(ID) in LoadDataGrid compares
            ' numbers.
            dtInstruction = New DataTable
            dtInstruction.Columns.Add("ID", Type.GetType("System.Int32"))
            dtInstruction.Columns.Add("Instructions", Type.GetType("System.String"))

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub LoadDataGrid()
        Dim Instructions As String
        Dim drInstructions As DataRow
        ' Each non-empty entry becomes one row, in list order; empty entries are skipped and take
        ' no number.
        For Each Instructions In clsGlobal.sbInstruction
            If Instructions = "" Then
                Continue For
            End If
            drInstructions = dtInstruction.NewRow
            ' IDs run 1, 2, 3 and on: on an empty table Compute returns DBNull, whose string is
            ' empty, so the first row gets 0 + 1 = 1, and after three rows Max is 3, so the next
            ' row gets 4. IIf evaluates both branches, so Compute runs twice for each row.
            drInstructions("ID") = CInt(IIf(dtInstruction.Compute("Max(ID)", "").ToString = "", 0, dtInstruction.Compute("Max(ID)", "")) + 1)
            drInstructions("Instructions") = Instructions
            dtInstruction.Rows.Add(drInstructions)

        Next
        ' Binding happens once all rows exist; columns 0 and 1 are ID and Instructions, in the
        ' order CreateDTStructure added them.
        dgInstruction.DataSource = dtInstruction
        dgInstruction.Columns.Item(0).ReadOnly = True
        dgInstruction.Columns.Item(1).ReadOnly = True
        dgInstruction.Columns.Item(0).Width = 25
        ' The tip column gets the grid width minus 35, which leaves 10 pixels beyond the 25-pixel
        ' number column; e.g. a 400-pixel grid gives a 365-pixel tip column.
        dgInstruction.Columns.Item(1).Width = dgInstruction.Width - 35
        dgInstruction.Columns.Item(0).SortMode = DataGridViewColumnSortMode.NotSortable
        dgInstruction.Columns.Item(1).SortMode = DataGridViewColumnSortMode.NotSortable
        dgInstruction.Columns.Item(0).HeaderText = "Sr.No"
        dgInstruction.Columns.Item(1).HeaderText = "Tips"
    End Sub

    Private Sub frmInstruction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    ''' <summary>
    ''' Adds fourteen fixed key-and-action rows straight to DGSK without binding, so DGSK must
    ''' already have at least two columns. Calling it again would add the rows a second time.
    ''' </summary>
    Private Sub ShowShortcutKeys()
        Dim row As New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "F1"
        row.Cells(1).Value = "Help"
        DGSK.Rows.Add(row)

        ' Each entry needs a new row object, because a DataGridViewRow already added to a grid
        ' cannot be added again.
        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "Ctrl + O"
        row.Cells(1).Value = "Select Files"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "Ctrl + B"
        row.Cells(1).Value = "Select Batches"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "F3"
        row.Cells(1).Value = "Previous Document"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "F4"
        row.Cells(1).Value = "Next Document"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "F5"
        row.Cells(1).Value = "Previous Page"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "F6"
        row.Cells(1).Value = "Next Page"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "F7"
        row.Cells(1).Value = "Exit"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "F8"
        row.Cells(1).Value = "Review"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "F9"
        row.Cells(1).Value = "Goto Next Eception"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "F10"
        row.Cells(1).Value = "Rotate Right"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "F11"
        row.Cells(1).Value = "Zoom In"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "F12"
        row.Cells(1).Value = "Zoom Out"
        DGSK.Rows.Add(row)

        row = New DataGridViewRow
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells.Add(New DataGridViewTextBoxCell)
        row.Cells(0).Value = "Del"
        row.Cells(1).Value = "Delete Marked SSN."
        DGSK.Rows.Add(row)
    End Sub


End Class
