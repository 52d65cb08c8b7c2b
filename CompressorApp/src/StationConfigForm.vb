''' <summary>
''' Edits the station layout held in ReportHelpers.Layout: ten unit slots, each with a model name
''' and a viewer file path, plus atmospheric pressure, base pressure and base temperature. On load
''' the grid and three unit-converter controls are filled from Layout, and on Continue SaveGrid
''' writes the grid back and the converter values are copied before the form closes. Paths reach
''' column 3 through a file dialog opened from column 2, by dropping .rvf files, or by pasting
''' tab-separated text. A drop also saves to Layout at once, and the two pressure converters always
''' share one display unit.
''' </summary>
Public Class StationConfigForm

    ''' <summary>
    ''' Grid rows are copied back into Layout.Units before the dialog closes, so nothing typed is
    ''' lost on Continue.
    ''' </summary>
    Private Sub cmdContinue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdContinue.Click
        SaveGrid()

        With ReportHelpers.Layout
            ' These values are read after SaveGrid. AbsPressureUnit is taken from the atmospheric
            ' converter alone, which matches the base-pressure one because
            ' UnitConvert_UnitsChanged keeps the two in step.
            .AtmPressure = UnitConvertAtmPress.ReturnValue
            .BasePressure = UnitConvertBasePress.ReturnValue
            .BaseTemperature = UnitConvertBaseTemp.ReturnValue
            .AbsPressureUnit = UnitConvertAtmPress.DisplayUnit
        End With

        Close()

    End Sub

    Private Sub StationConfigForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReportHelpers.SetDoubleBuffered(Grid1, True)
        ' InitGrid must run before LoadGrid, since LoadGrid writes into the ten rows that InitGrid
        ' adds.
        InitGrid()
        LoadGrid()

        With ReportHelpers.Layout
            ' Both pressure converters take AbsPressureUnit. The temperature converter takes
            ' TemperatureUnit, which this form reads but never writes back.
            UnitConvertAtmPress.DisplayUnit = .AbsPressureUnit
            UnitConvertAtmPress.ReturnValue = .AtmPressure
            UnitConvertBasePress.DisplayUnit = .AbsPressureUnit
            UnitConvertBasePress.ReturnValue = .BasePressure
            UnitConvertBaseTemp.DisplayUnit = .TemperatureUnit
            UnitConvertBaseTemp.ReturnValue = .BaseTemperature
        End With

    End Sub

    Private Sub LoadGrid()
        Dim lcnt As Int32

        ' Units are indexed 1 to 10 and map to grid rows 0 to 9; column 1 holds the name and
        ' column 3 the file path.
        For lcnt = 1 To 10
            With ReportHelpers.Layout.Units(lcnt)
                Grid1.Item(3, lcnt - 1).Value = .FileName
                ' A blank name gets a default such as "Model #3", written back into Units as
                ' well.
                If Trim(.ModelName) = "" Then .ModelName = "Model #" & Format(lcnt, "")
                Grid1.Item(1, lcnt - 1).Value = .ModelName
            End With
        Next
    End Sub

    Private mLoaded As Boolean
    ''' <summary>
    ''' Set by InitGrid so the ten rows are added only once per form instance.
    ''' </summary>
    Private mGridInitialized As Boolean

    Private Sub InitGrid()
        Dim lRow As Integer
        If mGridInitialized Then Exit Sub

        With Grid1
            .Rows.Add(10)

            ' Widths are fractions of the grid's width at this moment. For example, a grid 500
            ' pixels wide gives 50, 70 and 50; column 3's width is left unchanged.
            .Columns(0).Width = CInt(.Width * 0.1)
            .Columns(1).Width = CInt(.Width * 0.14)
            .Columns(2).Width = CInt(.Width * 0.1)

            For lRow = 0 To .RowCount - 1
                ' Row labels run "#1" to "#10", one-based to match the Units index.
                .Item(0, lRow).Value = "#" & CStr(lRow + 1)
            Next
        End With

        mGridInitialized = True
    End Sub

    Private Sub Grid1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick

        ' Only a click in column 2 opens the file dialog, and the cell is found through
        ' CurrentCell rather than the event arguments.
        If Grid1.CurrentCell.ColumnIndex <> 2 Then Exit Sub

        OpenFileDialog1.Filter = "eRCM Viewer File (*.rvf)|*.rvf"
        If OpenFileDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            ' Any result other than Cancel puts the chosen path into column 3 of the same row.
            ' Layout is not updated until SaveGrid runs.
            Grid1.Item(3, Grid1.CurrentCell.RowIndex).Value = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub SaveGrid()
        Dim lcnt As Int32

        For lcnt = 1 To 10
            With ReportHelpers.Layout.Units(lcnt)

                ' Empty cells become "" so FileName and ModelName are never Nothing.
                If Grid1.Item(3, lcnt - 1).Value = Nothing Then Grid1.Item(3, lcnt - 1).Value = ""
                .FileName = Grid1.Item(3, lcnt - 1).Value
                If Grid1.Item(1, lcnt - 1).Value = Nothing Then Grid1.Item(1, lcnt - 1).Value = ""
                .ModelName = Grid1.Item(1, lcnt - 1).Value
            End With
        Next
    End Sub

    Private Sub Grid1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grid1.DragDrop
        Dim cACIMsgBox As New ACI_Message_Box.ACIMsgBox
        Dim lRow As Integer
        Dim lFile As Integer
        Dim dropRow As Integer

        Grid1.EndEdit()
        Grid1.PointToClient(New Point(e.X, e.Y))
        Dim dropArray() As String = e.Data.GetData(DataFormats.FileDrop)

        ' Determine the first empty row
        For lRow = 0 To Grid1.RowCount - 1
            ' A cell counts as empty when it is "" or Nothing. If no row is empty, dropRow stays 0
            ' and the loop below finds no free row, so no file is placed.
            If Grid1.Item(3, lRow).Value = "" Or Grid1.Item(3, lRow).Value = Nothing Then
                dropRow = lRow
                Exit For
            End If
        Next

        Grid1.EndEdit()

        ' Load all the drop files starting at this row
        For lFile = dropArray.GetLowerBound(0) To dropArray.GetUpperBound(0)
            ' Files with any other extension are skipped and do not move dropRow.
            If System.IO.Path.GetExtension(dropArray(lFile)) = ".rvf" Then
                For lRow = dropRow To Grid1.RowCount - 1
                    If Grid1.Item(3, lRow).Value = "" Or Grid1.Item(3, lRow).Value = Nothing Then
                        Grid1.Item(3, lRow).Value = dropArray(lFile)
                        ' Each file goes to the next empty row at or after dropRow, passing over
                        ' filled rows. For example, with rows 0 and 2 filled and two files
                        ' dropped, the first goes to row 1 and the second to row 3. Files beyond
                        ' the last empty row are not placed.
                        dropRow = dropRow + 1
                        Exit For
                    End If
                Next
            End If
        Next

        ' A drop is saved into Units right away.
        SaveGrid()


    End Sub

    Private Sub Grid1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grid1.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub Grid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        Dim cACIMsgBox As New ACI_Message_Box.ACIMsgBox
        Dim lCol As Int32
        Dim lRow As Int32

        ' Backspace or Delete clears each selected cell from column 1 onward, leaving the column 0
        ' labels intact.
        If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
            For lRow = 0 To Grid1.RowCount - 1
                For lCol = 1 To Grid1.ColumnCount - 1
                    If Grid1.Item(lCol, lRow).Selected Then
                        Grid1.Item(lCol, lRow).Value = ""
                    End If
                Next
            Next
        End If


        If e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control Then
            Try
                Dim counter As Integer = 0
                ' Splitting only on tabs leaves copied rows joined by CR LF inside a single field,
                ' which the loop below handles.
                Dim sArr() As String = Split(Clipboard.GetText, vbTab)
                Dim cell2 As String

                ' Pasting starts at the current cell and fills rightward, then downward, with
                ' counter walking the fields until they run out.
                For lRow = Grid1.CurrentRow.Index To Grid1.RowCount - 1
                    For lCol = Grid1.CurrentCell.ColumnIndex To Grid1.ColumnCount - 1
                        If counter > sArr.GetUpperBound(0) Then Exit For
                        ' A field with a line break fills this cell with the text before it and
                        ' column 1 of the next row with the text after, if any, then ends this row.
                        If sArr(counter).Contains(vbCrLf) Then
                            cell2 = sArr(counter)
                            cell2 = cell2.Substring(0, cell2.IndexOf(vbCrLf))
                            Grid1.Item(lCol, lRow).Value = cell2
                            cell2 = sArr(counter)
                            ' cell2 keeps the text from the LF onward, LF included. For the field
                            ' "a" CR LF "b", this cell gets "a", cell2 is LF "b", and the next
                            ' row's column 1 gets "b". A field that ends at the break leaves cell2
                            ' as just LF, so nothing is written.
                            cell2 = cell2.Substring(cell2.IndexOf(vbLf), cell2.Length - cell2.IndexOf(vbLf))

                            ' On the last row, any text after the break is discarded.
                            If lRow + 1 > Grid1.RowCount - 1 Then Exit For
                            If cell2 <> vbLf Then Grid1.Item(1, lRow + 1).Value = cell2.Replace(vbLf, "")

                            counter += 1
                            ' The inner loop's start column is read again for each row, so moving
                            ' CurrentCell to column 2 makes the next row resume at column 2, right
                            ' after the column 1 value just written.
                            Grid1.CurrentCell = Grid1.Item(2, lRow)

                            Exit For

                        Else
                            Grid1.Item(lCol, lRow).Value = sArr(counter)
                            counter += 1
                        End If
                    Next
                Next
            Catch ex As Exception
                Dim errorMsgBox As New ACI_Message_Box.ACIMsgBox
                errorMsgBox.Display("An error occured pasteing data from the clipboard. Make sure values are both numeric and tab separated then try again.", MsgBoxStyle.OkOnly, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "", Nothing, Nothing)
            End Try
        End If

        ' Set after every key press on the grid, including keys that change nothing.
        ReportHelpers.DataChanged = True

    End Sub

    ''' <summary>
    ''' Changing the unit on either pressure converter copies it to the other.
    ''' </summary>
    Private Sub UnitConvert_UnitsChanged(ByVal sender As Object) Handles UnitConvertAtmPress.UnitsChanged, UnitConvertBasePress.UnitsChanged
        If sender Is UnitConvertAtmPress Then
            UnitConvertBasePress.DisplayUnit = UnitConvertAtmPress.DisplayUnit
        Else
            UnitConvertAtmPress.DisplayUnit = UnitConvertBasePress.DisplayUnit
        End If
    End Sub


End Class
