' Handles editing of the points grid Grid1 on the main form. It covers keyboard and context-menu
' row editing, tab-separated clipboard paste, a key filter that keeps cell entry numeric, unit
' conversion of the pressure and temperature columns, and a confirmation before closing. Column 0
' holds row labels such as "# 01"; the clear, shift, insert and swap routines touch only columns 1
' onward. The key handlers set the shared flag ReportHelpers.DataChanged, and OnFormClosing reads
' that flag to decide whether to ask before closing. A unit change first stores the display units
' in ReportHelpers.Layout, and ConvertColumnUnits then builds the headers from those stored units.
Imports ACI_Message_Box
Imports System.Threading
Imports System.Text

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When _forceClose is True the user is never asked. Otherwise ReportHelpers.DataChanged works
    ''' as the unsaved-changes flag: it is set by OnCellKeyPress and OnGridKeyDown, and answering No
    ''' cancels the close.
    ''' </summary>
    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Dim MsgBox As New ACIMsgBox
        ' With _forceClose set, the other forms are closed without asking, whatever DataChanged
        ' holds.
        If _forceClose = True Then
            Dim formIndex As Integer
            ' Counting down from the highest index keeps the remaining indices valid as closed
            ' forms leave Application.OpenForms; the form at index 0 is left open.
            For formIndex = Application.OpenForms.Count - 1 To 1 Step -1
                Application.OpenForms(formIndex).Close()
            Next formIndex
        Else
            ' Answering Yes lets the close go on, but this branch does not run the loop that
            ' closes the other open forms; only the unchanged-data branch below does.
            If ReportHelpers.DataChanged Then
                If (MsgBox.Display(ReportHelpers.Resources.GetString("sNotSavedWarning"), MsgBoxStyle.YesNo, ReportHelpers.Resources.GetString("sMsgBoxTitle"), ReportHelpers.Resources.GetString("sYes"), ReportHelpers.Resources.GetString("sNo"), "", Nothing, Nothing)) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                Dim formIndex As Integer
                For formIndex = Application.OpenForms.Count - 1 To 1 Step -1
                    Application.OpenForms(formIndex).Close()
                Next formIndex
            End If
        End If
    End Sub
#Region "Form Components Events"
#Region "Tab# 1 Values"
#Region "Main Form "

#Region "DataGrid Intialization"
    ''' <summary>
    ''' DataGridView can reuse its editing TextBox, so the handler is removed before it is added
    ''' again; this keeps OnCellKeyPress attached only once however often editing starts.
    ''' </summary>
    Private Sub OnEditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles Grid1.EditingControlShowing
        RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf OnCellKeyPress
        If TypeOf (e.Control) Is TextBox Then
            AddHandler CType(e.Control, TextBox).KeyPress, AddressOf OnCellKeyPress
        End If
    End Sub

    ''' <summary>
    ''' Filters keystrokes in the cell editor so only digits and a single decimal separator reach
    ''' the text; Backspace (8) and Escape (27) pass straight through and do not mark the data
    ''' changed.
    ''' </summary>
    Private Sub OnCellKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If e.KeyChar <> ChrW(8) AndAlso e.KeyChar <> ChrW(27) Then
            Dim data_len As Short
            data_len = Len(Grid1.EditingControl.Text)
            Select Case e.KeyChar
                Case "0" To "9"
                ' CChar keeps the first character of the culture's separator, for example ','
                ' under a culture that writes one and a half as 1,5.
                Case CChar(Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                    ' A second separator is dropped: with text "12.5" and "." as the separator,
                    ' InStr returns 3, so the key becomes vbNullChar and is not entered.
                    If InStr(Grid1.EditingControl.Text, System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator) <> 0 Then
                        e.KeyChar = vbNullChar
                    End If
                Case Else
                    ' Setting KeyChar to vbNullChar swallows the key, so letters, minus signs and
                    ' spaces never reach the cell.
                    e.KeyChar = vbNullChar
            End Select
            ' Reached for every key except Backspace and Escape, whether the key was accepted or
            ' swallowed.
            ReportHelpers.DataChanged = True
        End If
    End Sub
#Region "Grid 1"

    ''' <summary>
    ''' Keyboard editing for Grid1: Back/Delete blank the selected cells, Shift+Delete removes the
    ''' current row, Shift+Insert opens a blank row, Ctrl+V pastes, and Alt+Up/Down swap the current
    ''' row with its neighbour.
    ''' </summary>
    Private Sub OnGridKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Grid1.KeyDown
        Dim MsgBox As New ACIMsgBox
        Dim columnIndex, rowIndex, readyToEditIndex As Integer

        ' Slots 1 to 8 hold the current row's values during an Alt+Up/Down swap; slot 0 stays
        ' unused because column 0 is never swapped.
        Dim columnArr(8) As String ' copy & paste activities arrayList

        ' Column 0 is skipped, so the row labels survive. This block also runs for Shift+Delete,
        ' because the key code is still Delete.
        If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
            For rowIndex = 0 To Grid1.RowCount - 1
                For columnIndex = 1 To Grid1.ColumnCount - 1
                    If Grid1(columnIndex, rowIndex).Selected = True Then
                        Grid1(columnIndex, rowIndex).Value = ""
                    End If
                Next columnIndex
            Next rowIndex
        End If

        ' removing the current row 
        If e.KeyCode = Keys.Delete AndAlso e.Modifiers = Keys.Shift Then
            ' The current row is blanked, every row below moves up by one, and the last row is
            ' left blank, so the row count does not change.
            For columnIndex = 1 To Grid1.ColumnCount - 1
                Grid1(columnIndex, Grid1.CurrentCell.RowIndex).Value = ""
            Next columnIndex
            ' With 5 rows and row 1 current: row 1 takes row 2, row 2 takes row 3, row 3 takes row
            ' 4, and row 4 is cleared.
            For rowIndex = Grid1.CurrentCell.RowIndex To Grid1.RowCount - 1
                For columnIndex = 1 To Grid1.ColumnCount - 1
                    If rowIndex = Grid1.RowCount - 1 Then
                        Grid1(columnIndex, rowIndex).Value = ""
                    Else
                        Grid1(columnIndex, rowIndex).Value = Grid1(columnIndex, rowIndex + 1).Value
                    End If
                Next columnIndex
            Next rowIndex
        End If 'end if removing current row 

        ' inseting a row 
        If e.KeyCode = Keys.Insert AndAlso e.Modifiers = Keys.Shift Then
            ' The index is saved before shifting so the opened row can be blanked afterwards.
            readyToEditIndex = Grid1.CurrentRow.Index
            ' Copies from the bottom up so each row is read before it is overwritten, and the last
            ' row's content is dropped. With 5 rows and row 2 current, row 4 takes row 3, row 3
            ' takes row 2, and then row 2 is cleared.
            For rowIndex = Grid1.RowCount - 1 To Grid1.CurrentRow.Index + 1 Step -1
                For columnIndex = 1 To Grid1.ColumnCount - 1
                    Grid1(columnIndex, rowIndex).Value = Grid1(columnIndex, rowIndex - 1).Value
                Next columnIndex
            Next rowIndex
            Dim columnIndex2 As Integer
            For columnIndex2 = 1 To Grid1.ColumnCount - 1
                Grid1(columnIndex2, readyToEditIndex).Value = ""
            Next columnIndex2
        End If ' end if... inseting a row 

        ' pasting action
        If e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control Then
            PasteFromClipboard(Grid1)
        End If ' end if.... pasting action 

        ' On row 0 the handler returns here, so Alt+Up on the first row changes nothing and does
        ' not mark the data changed. A plain Up is left to the grid's own handling.
        If e.KeyCode = Keys.Up Then
            If Grid1.CurrentCell.RowIndex - 1 >= 0 Then
                If e.Modifiers = Keys.Alt Then
                    ' The current row is buffered in columnArr and then overwritten with the row
                    ' above, and the buffered values go into the row above. Only columns 1 to 8
                    ' move, and the column 0 labels stay with their positions.
                    columnArr(1) = Grid1.CurrentRow.Cells(1).Value
                    columnArr(2) = Grid1.CurrentRow.Cells(2).Value
                    columnArr(3) = Grid1.CurrentRow.Cells(3).Value
                    columnArr(4) = Grid1.CurrentRow.Cells(4).Value
                    columnArr(5) = Grid1.CurrentRow.Cells(5).Value
                    columnArr(6) = Grid1.CurrentRow.Cells(6).Value
                    columnArr(7) = Grid1.CurrentRow.Cells(7).Value
                    columnArr(8) = Grid1.CurrentRow.Cells(8).Value
                    Grid1.CurrentRow.Cells(1).Value = Grid1(1, Grid1.CurrentCell.RowIndex - 1).Value
                    Grid1.CurrentRow.Cells(2).Value = Grid1(2, Grid1.CurrentCell.RowIndex - 1).Value
                    Grid1.CurrentRow.Cells(3).Value = Grid1(3, Grid1.CurrentCell.RowIndex - 1).Value
                    Grid1.CurrentRow.Cells(4).Value = Grid1(4, Grid1.CurrentCell.RowIndex - 1).Value
                    Grid1.CurrentRow.Cells(5).Value = Grid1(5, Grid1.CurrentCell.RowIndex - 1).Value
                    Grid1.CurrentRow.Cells(6).Value = Grid1(6, Grid1.CurrentCell.RowIndex - 1).Value
                    Grid1.CurrentRow.Cells(7).Value = Grid1(7, Grid1.CurrentCell.RowIndex - 1).Value
                    Grid1.CurrentRow.Cells(8).Value = Grid1(8, Grid1.CurrentCell.RowIndex - 1).Value

                    Grid1(1, Grid1.CurrentCell.RowIndex - 1).Value = columnArr(1)
                    Grid1(2, Grid1.CurrentCell.RowIndex - 1).Value = columnArr(2)
                    Grid1(3, Grid1.CurrentCell.RowIndex - 1).Value = columnArr(3)
                    Grid1(4, Grid1.CurrentCell.RowIndex - 1).Value = columnArr(4)
                    Grid1(5, Grid1.CurrentCell.RowIndex - 1).Value = columnArr(5)
                    Grid1(6, Grid1.CurrentCell.RowIndex - 1).Value = columnArr(6)
                    Grid1(7, Grid1.CurrentCell.RowIndex - 1).Value = columnArr(7)
                    Grid1(8, Grid1.CurrentCell.RowIndex - 1).Value = columnArr(8)
                End If
            Else
                Exit Sub
            End If
        End If
        If e.KeyCode = Keys.Down Then
            ' Mirrors the Up case: on the last row the handler returns before the data is marked
            ' changed.
            If Grid1.CurrentCell.RowIndex + 1 <= Grid1.RowCount - 1 Then
                If e.Modifiers = Keys.Alt Then
                    columnArr(1) = Grid1.CurrentRow.Cells(1).Value
                    columnArr(2) = Grid1.CurrentRow.Cells(2).Value
                    columnArr(3) = Grid1.CurrentRow.Cells(3).Value
                    columnArr(4) = Grid1.CurrentRow.Cells(4).Value
                    columnArr(5) = Grid1.CurrentRow.Cells(5).Value
                    columnArr(6) = Grid1.CurrentRow.Cells(6).Value
                    columnArr(7) = Grid1.CurrentRow.Cells(7).Value
                    columnArr(8) = Grid1.CurrentRow.Cells(8).Value
                    Grid1.CurrentRow.Cells(1).Value = Grid1(1, Grid1.CurrentCell.RowIndex + 1).Value
                    Grid1.CurrentRow.Cells(2).Value = Grid1(2, Grid1.CurrentCell.RowIndex + 1).Value
                    Grid1.CurrentRow.Cells(3).Value = Grid1(3, Grid1.CurrentCell.RowIndex + 1).Value
                    Grid1.CurrentRow.Cells(4).Value = Grid1(4, Grid1.CurrentCell.RowIndex + 1).Value
                    Grid1.CurrentRow.Cells(5).Value = Grid1(5, Grid1.CurrentCell.RowIndex + 1).Value
                    Grid1.CurrentRow.Cells(6).Value = Grid1(6, Grid1.CurrentCell.RowIndex + 1).Value
                    Grid1.CurrentRow.Cells(7).Value = Grid1(7, Grid1.CurrentCell.RowIndex + 1).Value
                    Grid1.CurrentRow.Cells(8).Value = Grid1(8, Grid1.CurrentCell.RowIndex + 1).Value

                    Grid1(1, Grid1.CurrentCell.RowIndex + 1).Value = columnArr(1)
                    Grid1(2, Grid1.CurrentCell.RowIndex + 1).Value = columnArr(2)
                    Grid1(3, Grid1.CurrentCell.RowIndex + 1).Value = columnArr(3)
                    Grid1(4, Grid1.CurrentCell.RowIndex + 1).Value = columnArr(4)
                    Grid1(5, Grid1.CurrentCell.RowIndex + 1).Value = columnArr(5)
                    Grid1(6, Grid1.CurrentCell.RowIndex + 1).Value = columnArr(6)
                    Grid1(7, Grid1.CurrentCell.RowIndex + 1).Value = columnArr(7)
                    Grid1(8, Grid1.CurrentCell.RowIndex + 1).Value = columnArr(8)
                End If
            Else
                Exit Sub
            End If
        End If
        ' Only the edits above mark the data as changed; moving about the grid does not.
        If e.KeyCode = Keys.Back OrElse e.KeyCode = Keys.Delete OrElse (e.KeyCode = Keys.Insert AndAlso e.Modifiers = Keys.Shift) OrElse (e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control) OrElse ((e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) AndAlso e.Modifiers = Keys.Alt) Then
            ReportHelpers.DataChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Pastes line-per-row, tab-separated text starting at the current cell: each line fills one
    ''' row, and each field goes one column further right.
    ''' </summary>
    Private Sub PasteFromClipboard(ByVal grid As DataGridView)

        Dim lines() As String
        Dim lineIndex As Integer
        Dim colIndex As Integer
        Dim cellIndex As Integer
        Dim cellText As String

        ' Lines are split on CR LF only, so text that uses bare LF breaks arrives as a single
        ' line.
        lines = Split(Clipboard.GetText, vbCrLf)
        Dim lastLine As Integer
        lastLine = lines.GetUpperBound(0)
        ' The line break that closes the last row starts no row of its own.
        If lastLine > 0 AndAlso lines(lastLine) = "" Then lastLine = lastLine - 1

        Dim cells As String()
        With grid
            ' rowIndex advances once per line, while the column returns to the start column for
            ' each line. Example: clipboard "1\t2\r\n3\t4\r\n" splits into three lines and the
            ' empty last one is dropped. Starting from cell (1,0), cells (1,0), (2,0), (1,1) and
            ' (2,1) then get 1, 2, 3 and 4.
            Dim rowIndex As Integer = .CurrentCell.RowIndex
            For lineIndex = 0 To lastLine
                colIndex = .CurrentCell.ColumnIndex

                cells = Split(lines(lineIndex), vbTab)

                For cellIndex = 0 To cells.GetUpperBound(0)
                    cellText = cells(cellIndex)

                    ' A read-only cell takes its field and keeps its own value.
                    If Not .Item(colIndex, rowIndex).ReadOnly Then
                        .Item(colIndex, rowIndex).Value = cellText
                    End If
                    colIndex = colIndex + 1

                    ' Fields past the last column are dropped for this line only.
                    If colIndex > (.ColumnCount - 1) Then
                        Exit For
                    End If

                Next cellIndex
                rowIndex = rowIndex + 1

                ' Lines past the last row are dropped; the grid is not extended.
                If rowIndex > (.RowCount - 1) Then
                    Exit For
                End If

            Next lineIndex
        End With
    End Sub

#End Region
#End Region

#Region "Units Handling"
    ''' <summary>
    ''' The display units are always saved to the layout. The grid values are converted only when
    ''' ReportHelpers.LoadingFile is False. Only pressure (kind 1) and temperature (kind 2) have grid
    ''' columns; flow, load and fuel rate are only stored.
    ''' </summary>
    Private Sub OnUnitConvertChanged(ByVal sender As Object)
        Dim msgBox As New ACI_Message_Box.ACIMsgBox
        ' The units are stored first so that ConvertColumnUnits builds the new column headers from
        ' the units just chosen.
        SaveDisplayUnits()
        If Not ReportHelpers.LoadingFile Then
            ' The sender tells which converter changed. A change from the flow, load or fuel-rate
            ' converter leaves the grid as it is.
            If sender Is UnitConvertPressure Then
                ConvertColumnUnits(1)
            ElseIf sender Is UnitConvertTemperature Then
                ConvertColumnUnits(2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies each converter's current DisplayUnit into ReportHelpers.Layout, where
    ''' ConvertColumnUnits reads the units for the headers.
    ''' </summary>
    Private Sub SaveDisplayUnits()
        ReportHelpers.Layout.FlowUnit = UnitConvertFlow.DisplayUnit
        ReportHelpers.Layout.PowerUnit = UnitConvertLoad.DisplayUnit
        ReportHelpers.Layout.TemperatureUnit = UnitConvertTemperature.DisplayUnit
        ReportHelpers.Layout.PressureUnit = UnitConvertPressure.DisplayUnit
        ReportHelpers.Layout.FuelRateUnit = UnitConvertFuelRate.DisplayUnit
    End Sub

    'handles the unit changes to the grid
    Private Sub ConvertColumnUnits(ByVal unitKind As Integer)
        Dim grid As System.Windows.Forms.DataGridView = Grid1
        Dim colIndex As Integer, rowIndex As Integer

        ' Kind 2 is temperature in columns 3 onward, and kind 1 is pressure in columns 1 and 2;
        ' any other kind changes nothing.
        If unitKind = 2 Then
            'Temperature
            Grid1.Columns(3).HeaderText = "Ts1 (" & ReportHelpers.Layout.TemperatureUnit & ")"
            Grid1.Columns(4).HeaderText = "Ts2 (" & ReportHelpers.Layout.TemperatureUnit & ")"
            Grid1.Columns(5).HeaderText = "Ts3 (" & ReportHelpers.Layout.TemperatureUnit & ")"
            Grid1.Columns(6).HeaderText = "Ts4 (" & ReportHelpers.Layout.TemperatureUnit & ")"
            Grid1.Columns(7).HeaderText = "Ts5 (" & ReportHelpers.Layout.TemperatureUnit & ")"
            Grid1.Columns(8).HeaderText = "Ts6 (" & ReportHelpers.Layout.TemperatureUnit & ")"

            ' Each non-empty cell is parsed and converted from the converter's PreviousUnit to its
            ' DisplayUnit. It is written back as text with two decimals, so 7 becomes "7.00", and
            ' a later unit change converts this rounded text again.
            For colIndex = 3 To grid.ColumnCount - 1
                For rowIndex = 0 To grid.RowCount - 1
                    ' Blank cells are skipped so they stay blank.
                    If grid(colIndex, rowIndex).Value <> "" Then
                        grid(colIndex, rowIndex).Value = Format(UnitConvertTemperature.Convert(ReportHelpers.ParseFloatOrZero(grid(colIndex, rowIndex).Value), UnitConversion.UnitTypeEnum.TypeTemperature, UnitConvertTemperature.PreviousUnit, UnitConvertTemperature.DisplayUnit), "#####0.00")
                    End If
                Next rowIndex
            Next colIndex

        ElseIf unitKind = 1 Then
            'Pressure
            Grid1.Columns(1).HeaderText = "Ps (" & ReportHelpers.Layout.PressureUnit & ")"
            Grid1.Columns(2).HeaderText = "Pd (" & ReportHelpers.Layout.PressureUnit & ")"

            ' Only columns 1 and 2 carry pressure; they use the same parse, convert and
            ' two-decimal format as the temperature columns.
            For colIndex = 1 To 2
                For rowIndex = 0 To grid.RowCount - 1

                    If grid(colIndex, rowIndex).Value <> "" Then
                        grid(colIndex, rowIndex).Value = Format(UnitConvertPressure.Convert(ReportHelpers.ParseFloatOrZero(grid(colIndex, rowIndex).Value), UnitConversion.UnitTypeEnum.TypePressure, UnitConvertPressure.PreviousUnit, UnitConvertPressure.DisplayUnit), "#####0.00")
                    End If

                Next rowIndex
            Next colIndex
        End If
        grid = Nothing
    End Sub
#End Region

#Region "Menu (File)"
    Private Sub OnImportExcelClick(ByVal sender As Object, ByVal e As EventArgs) Handles mnuImportExcel.Click

    End Sub
#End Region

#Region "Tool Bar Buttons"
    Private Sub ShowImportHelp(ByVal sender As Object, ByVal e As EventArgs) Handles mnuImportHelp.Click
        ' A second click does not open another window; the one already shown is brought forward.
        If ImportHelpForm.Visible Then
            ' Setting TopMost on and then off raises the help window above other windows without leaving it
            ' pinned on top.
            ImportHelpForm.TopMost = True
            ImportHelpForm.TopMost = False
        Else
            ImportHelpForm.Show()
        End If
    End Sub
#End Region
#End Region

#Region "ContextMenuStrip"
#Region "Grids Right Click Context menu"
    ''' <summary>
    ''' A right click makes the clicked cell current so the context-menu actions act on that row;
    ''' clicks on headers, which report index -1, are ignored.
    ''' </summary>
    Private Sub OnCellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles Grid1.CellMouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Grid1.CurrentCell = Grid1(e.ColumnIndex, e.RowIndex)
        End If
    End Sub

#Region "1) RemoveRow, ClearTable, & insertEmptyRow"
    ''' <summary>
    ''' Same shift-up removal as Shift+Delete in OnGridKeyDown: the current row is blanked, the rows
    ''' below move up one, and the last row is cleared, so the row count does not change.
    ''' </summary>
    Private Sub DeleteRowShiftUp(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRemoveRow.Click
        Dim icolumnIndex As Integer, irowIndex As Integer
        For icolumnIndex = 1 To Grid1.ColumnCount - 1
            Grid1(icolumnIndex, Grid1.CurrentCell.RowIndex).Value = ""
        Next icolumnIndex
        For irowIndex = Grid1.CurrentCell.RowIndex To Grid1.RowCount - 1
            For icolumnIndex = 1 To Grid1.ColumnCount - 1
                If irowIndex = Grid1.RowCount - 1 Then
                    Grid1(icolumnIndex, irowIndex).Value = ""
                Else
                    Grid1(icolumnIndex, irowIndex).Value = Grid1(icolumnIndex, irowIndex + 1).Value
                End If
            Next icolumnIndex
        Next irowIndex
    End Sub
    ''' <summary>
    ''' Blanks every cell except those in column 0, whose labels stay.
    ''' </summary>
    Private Sub ClearAllCells(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClearTAble.Click
        Dim columnIndex As Integer, rowIndex As Integer
        For columnIndex = 1 To Grid1.ColumnCount - 1
            For rowIndex = 0 To Grid1.RowCount - 1
                Grid1(columnIndex, rowIndex).Value = ""
            Next rowIndex
        Next columnIndex
    End Sub
    ''' <summary>
    ''' Same as Shift+Insert in OnGridKeyDown: the rows from the current one down move one place
    ''' lower, the last row's values are lost, and the current row is left blank.
    ''' </summary>
    Private Sub InsertRowAtCurrent(ByVal sender As Object, ByVal e As EventArgs) Handles mnuInsertRow.Click
        Dim readyToEditIndex As Integer, rowIndex As Integer, columnIndex As Integer
        readyToEditIndex = Grid1.CurrentRow.Index
        For rowIndex = Grid1.RowCount - 1 To Grid1.CurrentRow.Index + 1 Step -1
            For columnIndex = 1 To Grid1.ColumnCount - 1
                Grid1(columnIndex, rowIndex).Value = Grid1(columnIndex, rowIndex - 1).Value
            Next columnIndex
        Next rowIndex
        Dim columnIndex2 As Integer
        For columnIndex2 = 1 To Grid1.ColumnCount - 1
            Grid1(columnIndex2, readyToEditIndex).Value = ""
        Next columnIndex2
    End Sub
#End Region

    ''' <summary>
    ''' Scans from the last row up, so removing a row leaves the indices of the rows still to be
    ''' scanned unchanged.
    ''' </summary>
    Private Sub RemoveEmptyRows(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRemoveEmptyRows.Click
        Dim irowIndex As Integer, icolumnIndex As Integer, irowIsNoEmpty As Boolean, counter As Integer
        Grid1.SuspendLayout()
        For irowIndex = Grid1.RowCount - 1 To 0 Step -1
            counter = 0
            For icolumnIndex = 1 To Grid1.ColumnCount - 1
                ' counter grows only once irowIsNoEmpty has been set by a non-empty cell; the flag
                ' is declared once for the whole method, not per row.
                If irowIsNoEmpty = True Then
                    If Grid1(icolumnIndex, irowIndex).Value = "" Then
                        counter += 1
                    End If
                Else
                    If Grid1(icolumnIndex, irowIndex).Value <> "" Then
                        irowIsNoEmpty = True
                    End If
                End If
                ' The check runs after every cell, so the row at irowIndex is removed as soon as
                ' counter reaches 8, while still inside the column loop.
                If counter = 8 Then
                    Grid1.Rows.RemoveAt(irowIndex)
                    ' A blank row at the bottom keeps the grid's row count, which a saved
                    ' project's layout rests on.
                    Grid1.Rows.Add()
                End If

            Next icolumnIndex
        Next irowIndex
        ' Units are rewritten after removal so the numbering has no gaps. Index 0 becomes "# 01",
        ' 9 becomes "# 10", and 99 becomes "# 100".
        For irowIndex = 0 To Grid1.RowCount - 1
            Grid1(0, irowIndex).Value = "# " & Format(irowIndex + 1, "00")
        Next irowIndex
        ' Layout is resumed only after all removals and the renumbering, so it is recalculated
        ' once rather than once per row.
        Grid1.ResumeLayout()
    End Sub
#End Region

#Region "Points & Freq Lists Handling"
    Private Sub OnListBoxDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ListBox1.MouseDoubleClick
        ' SelectedIndex is -1 when nothing is selected. The viewer gets a 1-based number, so the
        ' first item opens 1.
        If ListBox1.SelectedIndex > -1 Then
            OpenUnitViewer(ListBox1.SelectedIndex + 1)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Copies the screen area whose top-left corner is (x, y) into a new bitmap of width by height
    ''' pixels. The Using block disposes the Graphics, but the caller owns the returned Bitmap and
    ''' should dispose it.
    ''' </summary>
    Public Function CaptureScreenRegion(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) As System.Drawing.Bitmap
        Dim bmp As System.Drawing.Bitmap
        bmp = New System.Drawing.Bitmap(width, height)
        Using graphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
            graphics.CopyFromScreen(x, y, 0, 0, bmp.Size)
        End Using
        Return bmp
    End Function

    Private Sub OnCaptureWindowClick(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCaptureWindow.Click
        CopyWindowToClipboard()
    End Sub

#End Region
#End Region
#End Region

End Class
