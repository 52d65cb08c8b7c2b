' Shows one point's results for up to ten models side by side in a grid, and lets the user copy
' that table to the clipboard or print it. Load builds the grid through InitGrid, FillColumnLabels
' and FillReport(1) in that order, because FillReport writes into rows that InitGrid must already
' have added. Column 0 holds the row labels, and column 1 holds a check box that decides whether a
' row is copied or printed. Columns 2 to 11 hold models 1 to 10. The point combo drives FillReport
' through its change handler, and currentIndex and lastIndex track the previous selection for the
' back button, while printing builds printText, which the PrintPage handler then uses up page by
' page.
Imports System.Drawing.Printing
Imports ACI_Message_Box
Public Class PointReportForm

    ''' <summary>
    ''' Combo index held while copy-all steps through every point, so the user's selection can be
    ''' chosen again afterwards.
    ''' </summary>
    Private savedIndex As Long
    ''' <summary>
    ''' The 0-based combo index last shown; the change handler moves it into lastIndex before
    ''' updating it, and copy-all drives it by hand upward from -1.
    ''' </summary>
    Private currentIndex As Long

    ''' <summary>
    ''' Combo index shown before the current one, which the back button selects again.
    ''' </summary>
    Private lastIndex As Integer
    ''' <summary>
    ''' Text still to be printed; mnuPrintReport_Click builds it and PrintPage cuts off each page as
    ''' it prints, so it is empty after a finished print job.
    ''' </summary>
    Private printText As String


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The combo lists points 1 to PointCount, so item index i holds point i+1. Setting
    ''' SelectedIndex to 0 throws when PointCount is below 1.
    ''' </summary>
    Private Sub PointReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The handler is detached while the combo is filled and preselected, so setting
        ' SelectedIndex below does not call FillReport before InitGrid has added the rows it
        ' writes to.
        RemoveHandler ComboBox1.SelectedIndexChanged, AddressOf Me.ComboBox1_SelectedIndexChanged

        ReportHelpers.SetDoubleBuffered(Grid1, True)
        ComboBox1.Items.Clear()

        For i As Integer = 1 To ReportHelpers.PointCount
            ComboBox1.Items.Add(i)
        Next

        ComboBox1.SelectedIndex = 0

        ' Only methods 1, 2, 10 and 11 set a title; any other value leaves the label as designed.
        ' Methods 10 and 11 append the flow, so 1234.5 shows as 1234.50 followed by the flow unit.
        Select Case ReportHelpers.CalculationMethod
            Case 1
                lblReportTitle.Text = ReportHelpers.Resources.GetString("sMethod1")
            Case 2
                lblReportTitle.Text = ReportHelpers.Resources.GetString("sMethod2")
            Case 10
                lblReportTitle.Text = ReportHelpers.Resources.GetString("sMethod10") & " = " & Format(ReportHelpers.SpecifiedFlow, "####0.00") & " " & ReportHelpers.Layout.FlowUnit
            Case 11
                lblReportTitle.Text = ReportHelpers.Resources.GetString("sMethod11") & " = " & Format(ReportHelpers.SpecifiedFlow, "####0.00") & " " & ReportHelpers.Layout.FlowUnit
        End Select

        InitGrid()
        FillColumnLabels()
        ' Point 1 matches index 0 chosen above, which filled nothing because the handler was
        ' detached.
        FillReport(1)

        ' Reattached only now, so later selections by the user refill the grid.
        AddHandler ComboBox1.SelectedIndexChanged, AddressOf Me.ComboBox1_SelectedIndexChanged

        ' Both start at index 0, so the back button stays on point 1 until the user picks another
        ' point.
        lastIndex = 0
        currentIndex = 0

    End Sub


    ''' <summary>
    ''' Writes the labels of the 49 data rows into column 0, each with its unit in brackets from the
    ''' layout. The row order here must match the result order FillReport uses, where row r shows
    ''' result r+1.
    ''' </summary>
    Private Sub FillColumnLabels()
        '=================================================================================
        'NAME:          FillColumnLabels
        'INPUTS:        none
        'OUTPUTS:       none
        'PURPOSE:       fill report column labels
        '=================================================================================
        Grid1.Item(0, 0).Value = ReportHelpers.Resources.GetString("sReport00") & " (" & ReportHelpers.Layout.PowerUnit & ")"
        Grid1.Item(0, 1).Value = ReportHelpers.Resources.GetString("sReport01") & " (" & ReportHelpers.Layout.FlowUnit & ")"
        Grid1.Item(0, 2).Value = ReportHelpers.Resources.GetString("sReport02") & " (" & ReportHelpers.Layout.PowerUnit & "/" & ReportHelpers.Layout.FlowUnit & ")"
        Grid1.Item(0, 3).Value = ReportHelpers.Resources.GetString("sReport03") & " (%)"
        Grid1.Item(0, 4).Value = ReportHelpers.Resources.GetString("sReport04") & " (" & ReportHelpers.Layout.FuelRateUnit & ")"
        Grid1.Item(0, 5).Value = ReportHelpers.Resources.GetString("sReport05") & " (RPM)"
        Grid1.Item(0, 6).Value = ReportHelpers.Resources.GetString("sReport06")
        Grid1.Item(0, 7).Value = ReportHelpers.Resources.GetString("sReport07") & " (" & ReportHelpers.Layout.PressureUnit & ")"
        Grid1.Item(0, 8).Value = ReportHelpers.Resources.GetString("sReport08") & " (" & ReportHelpers.Layout.PressureUnit & ")"
        Grid1.Item(0, 9).Value = ReportHelpers.Resources.GetString("sReport09") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 10).Value = ReportHelpers.Resources.GetString("sReport10") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 11).Value = ReportHelpers.Resources.GetString("sReport11") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 12).Value = ReportHelpers.Resources.GetString("sReport12") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 13).Value = ReportHelpers.Resources.GetString("sReport13") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 14).Value = ReportHelpers.Resources.GetString("sReport14") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 15).Value = ReportHelpers.Resources.GetString("sReport15") & " (" & ReportHelpers.Layout.PowerUnit & ")"
        Grid1.Item(0, 16).Value = ReportHelpers.Resources.GetString("sReport16") & " (RPM)"
        Grid1.Item(0, 17).Value = ReportHelpers.Resources.GetString("sReport17") & " (" & ReportHelpers.Layout.PowerUnit & ")"
        Grid1.Item(0, 18).Value = ReportHelpers.Resources.GetString("sReport18") & " (%)"
        Grid1.Item(0, 19).Value = ReportHelpers.Resources.GetString("sReport19") & " (RPM)"
        Grid1.Item(0, 20).Value = ReportHelpers.Resources.GetString("sReport20")
        Grid1.Item(0, 21).Value = ReportHelpers.Resources.GetString("sReport21") & " (" & ReportHelpers.Layout.PowerUnit & ")"
        Grid1.Item(0, 22).Value = ReportHelpers.Resources.GetString("sReport22") & " (%)"
        Grid1.Item(0, 23).Value = ReportHelpers.Resources.GetString("sReport23") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 24).Value = ReportHelpers.Resources.GetString("sReport24")
        Grid1.Item(0, 25).Value = ReportHelpers.Resources.GetString("sReport25") & " (" & ReportHelpers.Layout.PowerUnit & ")"
        Grid1.Item(0, 26).Value = ReportHelpers.Resources.GetString("sReport26") & " (%)"
        Grid1.Item(0, 27).Value = ReportHelpers.Resources.GetString("sReport27") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 28).Value = ReportHelpers.Resources.GetString("sReport28")
        Grid1.Item(0, 29).Value = ReportHelpers.Resources.GetString("sReport29") & " (" & ReportHelpers.Layout.PowerUnit & ")"
        Grid1.Item(0, 30).Value = ReportHelpers.Resources.GetString("sReport30") & " (%)"
        Grid1.Item(0, 31).Value = ReportHelpers.Resources.GetString("sReport31") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 32).Value = ReportHelpers.Resources.GetString("sReport32")
        Grid1.Item(0, 33).Value = ReportHelpers.Resources.GetString("sReport33") & " (" & ReportHelpers.Layout.PowerUnit & ")"
        Grid1.Item(0, 34).Value = ReportHelpers.Resources.GetString("sReport34") & " (%)"
        Grid1.Item(0, 35).Value = ReportHelpers.Resources.GetString("sReport35") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 36).Value = ReportHelpers.Resources.GetString("sReport36")
        Grid1.Item(0, 37).Value = ReportHelpers.Resources.GetString("sReport37") & " (" & ReportHelpers.Layout.PowerUnit & ")"
        Grid1.Item(0, 38).Value = ReportHelpers.Resources.GetString("sReport38") & " (%)"
        Grid1.Item(0, 39).Value = ReportHelpers.Resources.GetString("sReport39") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 40).Value = ReportHelpers.Resources.GetString("sReport40")
        Grid1.Item(0, 41).Value = ReportHelpers.Resources.GetString("sReport41") & " (" & ReportHelpers.Layout.PowerUnit & ")"
        Grid1.Item(0, 42).Value = ReportHelpers.Resources.GetString("sReport42") & " (%)"
        Grid1.Item(0, 43).Value = ReportHelpers.Resources.GetString("sReport43") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 44).Value = ReportHelpers.Resources.GetString("sReport44") & " (" & ReportHelpers.Layout.TemperatureUnit & ")"
        Grid1.Item(0, 45).Value = ReportHelpers.Resources.GetString("sReport45") & " (deg)"
        Grid1.Item(0, 46).Value = ReportHelpers.Resources.GetString("sReport46") & " (%)"
        Grid1.Item(0, 47).Value = ReportHelpers.Resources.GetString("sReport47") & " (%)"
        Grid1.Item(0, 48).Value = ReportHelpers.Resources.GetString("sReport48") & " (Y/N)"

        Dim m As Integer
        Dim modelName As String
        ' Columns 2 to 11 are headed with the names of models 1 to 10; a blank or all-space name
        ' keeps the header the column already has.
        For m = 1 To 10
            modelName = (Trim(ReportHelpers.Layout.Units(m).ModelName))
            If modelName <> "" Then
                Grid1.Columns(m + 1).HeaderText = modelName
            End If
        Next
    End Sub

    ''' <summary>
    ''' pointIndex is the 1-based point number, not the combo's 0-based index. Columns of models
    ''' whose UnitCalculated is False are not written, so they keep whatever they already hold.
    ''' </summary>
    Private Sub FillReport(ByVal pointIndex As Integer)
        '=================================================================================
        'NAME:          FillReport
        'INPUTS:        points file       (integer)
        'OUTPUTS:       none
        'PURPOSE:       fill report data
        '=================================================================================
        Dim modelnr, c As Integer
        With Grid1
            'copy the values
            For modelnr = 1 To 10
                ' Model m fills grid column m+1, and result c fills row c-1, so results 1 to 49
                ' land in rows 0 to 48.
                If ReportHelpers.UnitCalculated(modelnr) Then
                    For c = 1 To 49
                        ' -2000000000 marks a missing result and shows as an empty cell; any other
                        ' value gets three decimals, so 12.3456 becomes 12.346 and 0 becomes
                        ' 0.000.
                        If ReportHelpers.Points(pointIndex).Results(c, modelnr) <> -2000000000 Then
                            .Item(modelnr + 1, c - 1).Value = Format(ReportHelpers.Points(pointIndex).Results(c, modelnr), "#####0.000")
                        Else
                            .Item(modelnr + 1, c - 1).Value = ""
                        End If
                    Next
                    ' Row 48 is then overwritten: result 49 equal to 0 shows Y, and any other
                    ' value, the missing marker included, shows N, to suit the (Y/N) label of that
                    ' row.
                    If ReportHelpers.Points(pointIndex).Results(49, modelnr) = 0 Then
                        .Item(modelnr + 1, 48).Value = "Y"
                    Else
                        .Item(modelnr + 1, 48).Value = "N"
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub InitGrid()
        '=================================================================================
        'NAME:          InitGrid
        'INPUTS:        none
        'OUTPUTS:       none
        'PURPOSE:       initialize/clear the grid (column widths, number of rows, etc.)
        '=================================================================================
        Dim c As Integer
        Dim r As Integer
        With Grid1
            ' Fractions of the grid width: 26% for labels, 7% for the check column and 6.54% for
            ' each of ten model columns, about 98.4% in all. ResizeEnd repeats these so the layout
            ' follows the form's size.
            .Columns(0).Width = .Width * 0.26
            .Columns(1).Width = .Width * 0.07
            .Columns(2).Width = .Width * 0.06 * 1.09
            .Columns(3).Width = .Width * 0.06 * 1.09
            .Columns(4).Width = .Width * 0.06 * 1.09
            .Columns(5).Width = .Width * 0.06 * 1.09
            .Columns(6).Width = .Width * 0.06 * 1.09
            .Columns(7).Width = .Width * 0.06 * 1.09
            .Columns(8).Width = .Width * 0.06 * 1.09
            .Columns(9).Width = .Width * 0.06 * 1.09
            .Columns(10).Width = .Width * 0.06 * 1.09
            .Columns(11).Width = .Width * 0.06 * 1.09

            ' Adds the 49 rows that FillColumnLabels and FillReport address by index 0 to 48;
            ' calling InitGrid a second time would add 49 more.
            .Rows.Add(49)
            ' Every row starts checked, so a fresh report copies and prints all rows.
            For r = 0 To .RowCount - 1
                Grid1.Item(1, r).Value = True
            Next
            ' Model cells start empty, so models that FillReport skips show blank.
            For c = 2 To .ColumnCount - 1
                For r = 0 To .RowCount - 1
                    .Item(c, r).Value = ""
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' Attached in Load rather than by Handles, so Load can fill the combo without this running.
    ''' The combo text is the point number, so it is parsed instead of using the 0-based index.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Moving the old index into lastIndex before reading the new one is what lets the back
        ' button switch between two points.
        lastIndex = currentIndex
        currentIndex = ComboBox1.SelectedIndex
        FillReport(CInt(ReportHelpers.ParseFloatOrZero(ComboBox1.Text)))
    End Sub

    Private Sub cmdLastReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLastReport.Click
        ' Setting the index fires the change handler, which swaps the two indexes. With current 4
        ' and last 1, this shows item 1 and leaves last at 4, so a second click returns. When both
        ' are equal, no change event fires and nothing is refilled.
        ComboBox1.SelectedIndex = lastIndex
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim charactersOnPage As Integer = 0
        Dim linesPerPage As Integer = 0

        ' Courier New is fixed width, so the space padding done in mnuPrintReport_Click lines the
        ' columns up on paper.
        Using printFont As New Font("Courier New", 9.0)
            'Calculate the number of characters per page
            e.Graphics.MeasureString(printText, printFont, e.MarginBounds.Size, StringFormat.GenericTypographic, charactersOnPage, linesPerPage)

            ' Draw the content of the page.
            e.Graphics.DrawString(printText, printFont, Brushes.Black, e.MarginBounds, StringFormat.GenericTypographic)
        End Using

        ' Remove the portion of the report string that has been printed.
        printText = printText.Substring(charactersOnPage)
        ' While text remains, the print framework calls this handler again for another page.
        e.HasMorePages = (printText.Length > 0)

    End Sub

    ''' <summary>
    ''' Repeats InitGrid's width fractions so the columns keep their share of the grid after a
    ''' resize.
    ''' </summary>
    Private Sub PointReportForm_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        With Grid1
            .Columns(0).Width = .Width * 0.26
            .Columns(1).Width = .Width * 0.07
            .Columns(2).Width = .Width * 0.06 * 1.09
            .Columns(3).Width = .Width * 0.06 * 1.09
            .Columns(4).Width = .Width * 0.06 * 1.09
            .Columns(5).Width = .Width * 0.06 * 1.09
            .Columns(6).Width = .Width * 0.06 * 1.09
            .Columns(7).Width = .Width * 0.06 * 1.09
            .Columns(8).Width = .Width * 0.06 * 1.09
            .Columns(9).Width = .Width * 0.06 * 1.09
            .Columns(10).Width = .Width * 0.06 * 1.09
            .Columns(11).Width = .Width * 0.06 * 1.09
        End With
    End Sub

    ''' <summary>
    ''' Column 1 is the check box that decides which rows are copied and printed; this checks every
    ''' row.
    ''' </summary>
    Private Sub mnuCheckAllOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCheckAllOn.Click
        Dim r As Integer
        For r = 0 To Grid1.RowCount - 1
            Grid1.Item(1, r).Value = True
        Next
    End Sub

    ''' <summary>
    ''' Unchecks every row, which leaves the copy commands only the header line and the printout an
    ''' empty table.
    ''' </summary>
    Private Sub mnuCheckAllOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCheckAllOff.Click
        Dim r As Integer
        For r = 0 To Grid1.RowCount - 1
            Grid1.Item(1, r).Value = False
        Next

    End Sub

    Private Sub mnuToggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToggle.Click
        Dim c As Integer
        Dim r As Integer
        Dim selcount As Integer
        With Grid1
            For c = 0 To .ColumnCount - 1
                For r = 0 To .RowCount - 1
                    If .Item(c, r).Selected = True Then
                        selcount += 1
                    End If
                Next
            Next

            'see if only one cell is selected
            If selcount = 1 Then
                For r = 0 To .RowCount - 1
                    For c = 1 To .ColumnCount - 1
                        Select Case .Item(1, r).Value
                            Case True
                                .Item(1, r).Value = False
                                Exit For
                            Case False
                                .Item(1, r).Value = True
                                Exit For
                        End Select

                    Next
                Next
            Else
                ' Each row with a selected cell outside column 0 has its check box flipped once,
                ' as Exit For leaves the column loop after the first match in that row.
                For r = 0 To .RowCount - 1
                    For c = 1 To .ColumnCount - 1
                        If .Item(c, r).Selected = True Then
                            Select Case .Item(1, r).Value
                                Case True
                                    .Item(1, r).Value = False
                                    Exit For
                                Case False
                                    .Item(1, r).Value = True
                                    Exit For
                            End Select
                        End If
                    Next
                Next
            End If
            ' Commits any cell edit in progress so the new check values take effect at once.
            .EndEdit()
        End With
    End Sub

    Private Sub cmdRptOpts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRptOpts.Click
        ' Opens the options menu at the mouse pointer's screen position.
        Me.mnuRptOpts.Show(Cursor.Position)
    End Sub

    ''' <summary>
    ''' Builds tab-separated text from the checked rows, skipping the check column. The last column
    ''' ends each line with a newline instead of a tab.
    ''' </summary>
    Private Sub mnuCopyReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyReport.Click

        Dim MyBox As New ACIMsgBox

        Dim copytext As String
        ' The header carries the point number parsed from the combo text.
        copytext = "Report #" & ReportHelpers.ParseFloatOrZero(ComboBox1.Text) & vbNewLine
        Dim r, c As Integer

        With Grid1
            For r = 0 To .RowCount - 1
                If .Item(1, r).Value <> False Then
                    ' Stops one short of the last column so that column can close the line without
                    ' a trailing tab.
                    For c = 0 To .ColumnCount - 2
                        If c = 1 Then
                            Continue For
                        Else
                            copytext = copytext & .Item(c, r).Value & vbTab
                        End If
                    Next
                    copytext = copytext & (.Item(.ColumnCount - 1, r).Value & vbNewLine)
                End If

            Next
        End With


        Clipboard.SetText(" ")
        ' copytext always begins with the report header, so it is never empty, which
        ' Clipboard.SetText would reject.
        Clipboard.SetText(copytext)

        MyBox.Display(ReportHelpers.Resources.GetString("sReportCopied"), 0, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "", Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Copies every point's table into one text by choosing each combo item in turn, so the change
    ''' handler refills the grid before its rows are read.
    ''' </summary>
    Private Sub mnuCopyAllReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyAllReports.Click

        Dim MyBox As New ACIMsgBox

        ' Starts at -1 so the first increment chooses item 0, which is point 1; item p-1 holds
        ' point p, matching the header written for p.
        currentIndex = -1

        Dim copytext As String = ""

        savedIndex = ComboBox1.SelectedIndex

        For p As Integer = 1 To ReportHelpers.PointCount

            currentIndex = currentIndex + 1
            ' Setting the index fires the change handler, which runs FillReport before the grid is
            ' read below.
            ComboBox1.SelectedIndex = currentIndex

            copytext = copytext & "Report #" & Format(p, "") & vbNewLine

            Dim r, c As Integer

            With Grid1
                For r = 0 To .RowCount - 1
                    If .Item(1, r).Value <> False Then
                        For c = 0 To .ColumnCount - 2
                            If c = 1 Then
                                Continue For
                            Else
                                copytext = copytext & (.Item(c, r).Value & vbTab)
                            End If
                        Next
                        copytext = copytext & (.Item(.ColumnCount - 1, r).Value & vbNewLine)
                    End If
                Next
            End With

            ' Two blank lines separate one point's block from the next.
            copytext = copytext & vbNewLine & vbNewLine

        Next

        Clipboard.SetText(" ")
        Clipboard.SetText(copytext)

        MyBox.Display(ReportHelpers.Resources.GetString("sReportCopied"), 0, ReportHelpers.Resources.GetString("sMsgBoxTitle"), "", ReportHelpers.Resources.GetString("sOk"), "", Nothing, Nothing)

        ' Choosing the saved item again refills the grid for it through the change handler, unless
        ' it is the last item, which is still shown.
        ComboBox1.SelectedIndex = savedIndex

    End Sub

    ''' <summary>
    ''' One handler serves the four size items; the sender's identity picks the Tahoma size applied
    ''' to every grid cell.
    ''' </summary>
    Private Sub mnuFontSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFontSize8.Click, mnuFontSize7.Click, mnuFontSize6.Click, mnuFontSize5.Click

        If sender Is mnuFontSize5 Then
            Grid1.DefaultCellStyle.Font = New Font("Tahoma", 5)

        ElseIf sender Is mnuFontSize6 Then
            Grid1.DefaultCellStyle.Font = New Font("Tahoma", 6)

        ElseIf sender Is mnuFontSize7 Then
            Grid1.DefaultCellStyle.Font = New Font("Tahoma", 7)

        ElseIf sender Is mnuFontSize8 Then
            Grid1.DefaultCellStyle.Font = New Font("Tahoma", 8)

        End If
    End Sub

    ''' <summary>
    ''' Builds the whole report as fixed-width text in printText, then prints it through
    ''' PrintDocument1, whose PrintPage handler splits it into pages.
    ''' </summary>
    Private Sub mnuPrintReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintReport.Click
        ' Five spaces of left margin start each line.
        Dim lm As String = Space(5)
        printText = ""
        printText = lm & "Point Report by eRCM Points Report™, ©2001-2014 Northwind Engineering LLC" & vbNewLine

        '----- Date 
        printText = printText & vbNewLine
        printText = printText & lm & "DATE: " & DateTime.Now & vbNewLine

        '----- calculation method 

        printText = printText & vbNewLine
        printText = printText & lm & "Method used for Optimization: " & vbNewLine
        ' As in Load, only methods 1, 2, 10 and 11 add a line, but here the wording is fixed
        ' English text, not resource strings.
        Select Case ReportHelpers.CalculationMethod
            Case 1
                printText = printText & lm & "Best Load" & vbNewLine
            Case 2
                printText = printText & lm & "Best Flow" & vbNewLine
            Case 10
                printText = printText & lm & "Desired Flow = " & Format(ReportHelpers.SpecifiedFlow, "####0.00") & " " & ReportHelpers.Layout.FlowUnit & vbNewLine
            Case 11
                printText = printText & lm & "Best Load at Flow = " & Format(ReportHelpers.SpecifiedFlow, "####0.00") & " " & ReportHelpers.Layout.FlowUnit & vbNewLine
        End Select

        '----- Point Number
        Dim s As Integer
        printText = printText & vbNewLine
        ' The point number from the combo text picks the point record, so the summary lines
        ' describe the same point as the grid.
        s = CInt(ReportHelpers.ParseFloatOrZero(ComboBox1.Text))
        printText = printText & lm & "Point Number: " & s & vbNewLine

        '----- pressure range

        Dim fmt As String = "####0.00"
        With ReportHelpers.Points(s)
            ' Right(Space(12) & value, 12) right-aligns each value in 12 characters, so 1234.50
            ' gets five leading spaces; a longer value loses its leading characters.
            printText = printText & lm & "Suction Pressure Range    : " & Strings.Right((Space(12) & Format(.SuctionPressure, fmt)), 12) & " " & ReportHelpers.Layout.PressureUnit & vbNewLine
            printText = printText & lm & "Discharge Pressure Range  : " & Strings.Right((Space(12) & Format(.DischargePressure, fmt)), 12) & " " & ReportHelpers.Layout.PressureUnit & vbNewLine
            printText = printText & lm & "Suction Temperature Stg-1 : " & Strings.Right((Space(12) & Format(.SuctionTemperature(1), fmt)), 12) & " " & ReportHelpers.Layout.TemperatureUnit & vbNewLine
            printText = printText & lm & "Suction Temperature Stg-2 : " & Strings.Right((Space(12) & Format(.SuctionTemperature(2), fmt)), 12) & " " & ReportHelpers.Layout.TemperatureUnit & vbNewLine
            printText = printText & lm & "Suction Temperature Stg-3 : " & Strings.Right((Space(12) & Format(.SuctionTemperature(3), fmt)), 12) & " " & ReportHelpers.Layout.TemperatureUnit & vbNewLine
            printText = printText & lm & "Suction Temperature Stg-4 : " & Strings.Right((Space(12) & Format(.SuctionTemperature(4), fmt)), 12) & " " & ReportHelpers.Layout.TemperatureUnit & vbNewLine
            printText = printText & lm & "Suction Temperature Stg-5 : " & Strings.Right((Space(12) & Format(.SuctionTemperature(5), fmt)), 12) & " " & ReportHelpers.Layout.TemperatureUnit & vbNewLine
            printText = printText & lm & "Suction Temperature Stg-6 : " & Strings.Right((Space(12) & Format(.SuctionTemperature(6), fmt)), 12) & " " & ReportHelpers.Layout.TemperatureUnit & vbNewLine
        End With

        printText = printText & lm & vbNewLine & vbNewLine

        printText = printText & lm & "MODEL COMPARSION TABLE:" & vbNewLine

        printText = printText & lm & vbNewLine
        With Grid1
            Dim c, r As Integer
            printText = printText & lm
            For c = 0 To .ColumnCount - 1
                If c = 1 Then Continue For
                ' The label column is right-aligned in 37 characters and each model column in 9,
                ' and column 1, the check box, is skipped as in the copy commands.
                If c = 0 Then printText = printText & Strings.Right(Space(37) & .Columns(c).HeaderText, 37) Else printText = printText & Strings.Right(Space(9) & .Columns(c).HeaderText, 9)
            Next
            printText = printText & vbNewLine
            For r = 0 To .RowCount - 1
                ' Only checked rows print, padded the same way so values sit under their headers;
                ' 12.346 gets three leading spaces in its 9.
                If .Item(1, r).Value <> False Then
                    printText = printText & lm
                    For c = 0 To .ColumnCount - 1
                        If c = 1 Then Continue For
                        If c = 0 Then printText = printText & Strings.Right(Space(37) & .Item(c, r).Value, 37) Else printText = printText & Strings.Right(Space(9) & .Item(c, r).Value, 9)
                    Next
                    printText = printText & vbNewLine
                End If
            Next
        End With

        ' The text is built before the dialog, so a cancelled dialog leaves printText filled but
        ' not printed.
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            'Print -----------------------
            Me.PrintDocument1.DefaultPageSettings.Landscape = True
            ' Margins are in hundredths of an inch, so each side gets a fifth of an inch on the
            ' landscape page.
            Me.PrintDocument1.DefaultPageSettings.Margins = New Printing.Margins(20, 20, 20, 20)
            ' Print raises PrintPage once per page until printText is used up.
            Me.PrintDocument1.Print()
        End If

    End Sub

End Class
