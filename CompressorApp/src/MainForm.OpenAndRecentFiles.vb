' Opens report files and keeps two recent-item menus, one of folders and one of full file paths,
' each held in nine fixed menu items and stored as a multi-string registry value under the current
' user. Each open handler first asks before discarding unsaved changes
' (ReportHelpers.DataChanged). It then calls ResetReport, sets ReportHelpers.ProjectPath, and
' loads the file with LoadBinaryFile for the current format or LoadTextFile for the legacy one,
' then updates the form caption. The Open and Open Legacy menus also push the folder and the path
' into the recent lists, and each push writes the whole list back to the registry.
' LoadRecentPlaces and LoadRecentFiles rebuild the menus from those values.
Imports ACI_Message_Box

Imports System.IO
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the open dialog starting in the folder held as the clicked item's text, and picks the
    ''' loader by the chosen file's lowercased extension. A name with any other extension matches
    ''' neither check, so nothing is reset or loaded. Files opened here are not added to either
    ''' recent list.
    ''' </summary>
    Private Sub OnRecentPlaceClick(ByVal sender As Object, ByVal e As EventArgs) Handles _
        mnuPlaces5.Click, mnuPlaces9.Click, mnuPlaces8.Click, mnuPlaces7.Click, mnuPlaces6.Click, mnuPlaces4.Click, mnuPlaces3.Click, mnuPlaces2.Click, _
        mnuPlaces1.Click

        Dim placeMenu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Created up front so the legacy import prompt near the end has an instance even when no
        ' unsaved-changes prompt was shown.
        Dim msgBox As New ACIMsgBox

        OpenFileDialog1.Filter = "ePointsReport Files (*.epf2)|*.epf2|ePointsReport Legacy Files (*.epf)|*.epf"
        ' Cleared so the dialog does not preselect the file chosen last time.
        OpenFileDialog1.FileName = ""
        ' The item's text is a folder, as stored by AddRecentPlace from an opened file's path.
        OpenFileDialog1.InitialDirectory = placeMenu.Text

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If LCase(Path.GetExtension(OpenFileDialog1.FileName)) = ".epf" Then
                ' DataChanged marks unsaved changes. Answering No jumps to LEGEND with
                ' the report untouched.
                If ReportHelpers.DataChanged = True Then
                    msgBox = New ACI_Message_Box.ACIMsgBox
                    If msgBox.Display(ReportHelpers.Resources.GetString("sNotSavedWarning2"), MsgBoxStyle.YesNo, ReportHelpers.Resources.GetString("sMsgBoxTitle"), ReportHelpers.Resources.GetString("sYes"), ReportHelpers.Resources.GetString("sNo")) = DialogResult.No Then GoTo LEGEND
                End If
                ' Reset comes before ProjectPath is set and the file loads, so no old report
                ' data mixes into the loaded one.
                ResetReport()
                ReportHelpers.ProjectPath = OpenFileDialog1.FileName
                ' LoadTextFile takes no path, so the file name and ProjectPath must be set
                ' before it runs.
                _currentFileName = Path.GetFileNameWithoutExtension(ReportHelpers.ProjectPath)
                LoadTextFile()
                Text = _baseTitle + " File: " + ReportHelpers.ShortenPath(ReportHelpers.ProjectPath, 50)
                ' After a legacy load the user is offered the import prompt. Yes runs the Save As
                ' menu item's Click handlers through PerformClick, as if the user had clicked it.
                If msgBox.Display(ReportHelpers.Resources.GetString("sLegacyImport"), MsgBoxStyle.YesNo, ReportHelpers.Resources.GetString("sMsgBoxTitle"), ReportHelpers.Resources.GetString("sYes"), ReportHelpers.Resources.GetString("sNo")) = DialogResult.Yes Then
                    mnuSaveAs.PerformClick()
                End If
            End If
            ' A separate If rather than ElseIf is harmless, because one extension cannot match
            ' both checks, so at most one branch runs.
            If LCase(Path.GetExtension(OpenFileDialog1.FileName)) = ".epf2" Then
                If ReportHelpers.DataChanged = True Then
                    msgBox = New ACI_Message_Box.ACIMsgBox
                    If msgBox.Display(ReportHelpers.Resources.GetString("sNotSavedWarning2"), MsgBoxStyle.YesNo, ReportHelpers.Resources.GetString("sMsgBoxTitle"), ReportHelpers.Resources.GetString("sYes"), ReportHelpers.Resources.GetString("sNo")) = DialogResult.No Then GoTo LEGEND
                End If
                ResetReport()
                ReportHelpers.ProjectPath = OpenFileDialog1.FileName
                ' Unlike LoadTextFile, the binary loader takes the path as an argument.
                LoadBinaryFile(ReportHelpers.ProjectPath)
                Text = _baseTitle + " File: " + ReportHelpers.ShortenPath(ReportHelpers.ProjectPath, 50)
            End If
        End If
' Target of the GoTo taken when the user declines to discard changes. Reaching it by that jump
' leaves the report as it was.
LEGEND:
    End Sub

    ''' <summary>
    ''' Pushes a folder onto the top of the nine-slot places menu, shifting the others down and
    ''' dropping the ninth, then refreshes visibility and saves the list.
    ''' </summary>
    Private Sub AddRecentPlace(ByVal place As String)

        ' An exact match with any slot leaves the list, its order and the registry unchanged, so
        ' reopening from a listed folder does not move it to the top.
        If place <> mnuPlaces1.Text AndAlso place <> mnuPlaces2.Text AndAlso place <> mnuPlaces3.Text AndAlso _
            place <> mnuPlaces4.Text AndAlso place <> mnuPlaces5.Text AndAlso place <> mnuPlaces6.Text AndAlso _
            place <> mnuPlaces7.Text AndAlso place <> mnuPlaces8.Text AndAlso place <> mnuPlaces9.Text Then
            ' Copying from the bottom up keeps each text before it is overwritten. For example,
            ' slots A,B,C plus six empty ones, after adding D, become D,A,B,C and five empty ones.
            mnuPlaces9.Text = mnuPlaces8.Text
            mnuPlaces8.Text = mnuPlaces7.Text
            mnuPlaces7.Text = mnuPlaces6.Text
            mnuPlaces6.Text = mnuPlaces5.Text
            mnuPlaces5.Text = mnuPlaces4.Text
            mnuPlaces4.Text = mnuPlaces3.Text
            mnuPlaces3.Text = mnuPlaces2.Text
            mnuPlaces2.Text = mnuPlaces1.Text
            mnuPlaces1.Text = place

            ' Assumes DropDownItems 0 to 8 are the nine slots in order. An item is shown only when
            ' its text is non-empty, so in the example above four items show.
            For i As Integer = 0 To 8
                If Len(mnuRecentPlaces.DropDownItems(i).Text) >= 1 Then
                    mnuRecentPlaces.DropDownItems(i).Visible = True
                Else
                    mnuRecentPlaces.DropDownItems(i).Visible = False
                End If
            Next
            ' The list is saved on every successful add, not only on exit.
            SaveRecentPlaces()
        End If
    End Sub

    Private Sub SaveRecentPlaces()
        ' Bound 8 gives nine elements, one per slot.
        Dim values(8) As String

        For i As Integer = 0 To 8
            values(i) = Me.mnuRecentPlaces.DropDownItems(i).Text
        Next

        ' The key is opened writable because SetValue needs write access.
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\NORLETEC's eRCM Points Report\", True)
        ' Empty slots are written too, so the stored array keeps all nine positions.
        key.SetValue("Recent Places", values, RegistryValueKind.MultiString)
        key.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the places menu from the registry, skipping empty entries so the non-empty ones
    ''' fill slots from the top.
    ''' </summary>
    Private Sub LoadRecentPlaces()
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\NORLETEC's eRCM Points Report\", True)
        Dim IValue As Integer
        ' Without a stored value the menu keeps its designer state.
        If key.GetValue("Recent Places") IsNot Nothing Then
            Dim values() As String = DirectCast(key.GetValue("Recent Places", ""), String())
            For i As Integer = 0 To 8
                Dim entry As String = values(i)
                Trim(entry)
                If entry <> "" Then
                    IValue += 1
                    ' IValue counts only non-empty entries, so stored A,"",B fills slot 1 with A
                    ' and slot 2 with B. Slots past the count keep their current text and
                    ' visibility.
                    Select Case IValue
                        Case 1
                            mnuPlaces1.Visible = True
                            mnuPlaces1.Text = entry
                        Case 2
                            mnuPlaces2.Visible = True
                            mnuPlaces2.Text = entry
                        Case 3
                            mnuPlaces3.Visible = True
                            mnuPlaces3.Text = entry
                        Case 4
                            mnuPlaces4.Visible = True
                            mnuPlaces4.Text = entry
                        Case 5
                            mnuPlaces5.Visible = True
                            mnuPlaces5.Text = entry
                        Case 6
                            mnuPlaces6.Visible = True
                            mnuPlaces6.Text = entry
                        Case 7
                            mnuPlaces7.Visible = True
                            mnuPlaces7.Text = entry
                        Case 8
                            mnuPlaces8.Visible = True
                            mnuPlaces8.Text = entry
                        Case 9
                            mnuPlaces9.Visible = True
                            mnuPlaces9.Text = entry
                    End Select
                End If
            Next
        End If
        key.Close()
    End Sub

    ''' <summary>
    ''' Same rebuild as LoadRecentPlaces, applied to the recent files menu.
    ''' </summary>
    Private Sub LoadRecentFiles()
        Dim IValue As Integer
        Dim values(8) As String
        ' Opened read-only, since this method only reads.
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\NORLETEC's eRCM Points Report\", False)
        If key.GetValue("Recent Files") IsNot Nothing Then
            values = DirectCast(key.GetValue("Recent Files"), String())
            For i As Integer = 0 To 8
                Dim entry As String = values(i)
                Trim(entry)
                If entry <> "" Then
                    IValue += 1
                    Select Case IValue
                        Case 1
                            mnuRecentFile1.Visible = True
                            mnuRecentFile1.Text = entry
                        Case 2
                            mnuRecentFile2.Visible = True
                            mnuRecentFile2.Text = entry
                        Case 3
                            mnuRecentFile3.Visible = True
                            mnuRecentFile3.Text = entry
                        Case 4
                            mnuRecentFile4.Visible = True
                            mnuRecentFile4.Text = entry
                        Case 5
                            mnuRecentFile5.Visible = True
                            mnuRecentFile5.Text = entry
                        Case 6
                            mnuRecentFile6.Visible = True
                            mnuRecentFile6.Text = entry
                        Case 7
                            mnuRecentFile7.Visible = True
                            mnuRecentFile7.Text = entry
                        Case 8
                            mnuRecentFile8.Visible = True
                            mnuRecentFile8.Text = entry
                        Case 9
                            mnuRecentFile9.Visible = True
                            mnuRecentFile9.Text = entry
                    End Select
                End If
            Next
        End If
        key.Close()
    End Sub

    ''' <summary>
    ''' Writes the nine recent-file texts, empty ones included, under "Recent Files"; reads
    ''' DropDownItems by index like SaveRecentPlaces.
    ''' </summary>
    Private Sub SaveRecentFiles()
        Dim values(8) As String

        For i As Integer = 0 To 8
            values(i) = Me.mnuRecentFiles.DropDownItems(i).Text
        Next

        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\NORLETEC's eRCM Points Report\", True)
        key.SetValue("Recent Files", values, RegistryValueKind.MultiString)
        key.Close()
    End Sub

    ''' <summary>
    ''' Same shift-down and save rule as AddRecentPlace, applied to full file paths. A path already
    ''' listed anywhere stays in its slot.
    ''' </summary>
    Private Sub AddRecentFile(ByVal fileName As String)

        If fileName <> mnuRecentFile1.Text AndAlso fileName <> mnuRecentFile2.Text AndAlso fileName <> mnuRecentFile3.Text AndAlso _
            fileName <> mnuRecentFile4.Text AndAlso fileName <> mnuRecentFile5.Text AndAlso fileName <> mnuRecentFile6.Text AndAlso _
            fileName <> mnuRecentFile7.Text AndAlso fileName <> mnuRecentFile8.Text AndAlso fileName <> mnuRecentFile9.Text Then
            mnuRecentFile9.Text = mnuRecentFile8.Text
            mnuRecentFile8.Text = mnuRecentFile7.Text
            mnuRecentFile7.Text = mnuRecentFile6.Text
            mnuRecentFile6.Text = mnuRecentFile5.Text
            mnuRecentFile5.Text = mnuRecentFile4.Text
            mnuRecentFile4.Text = mnuRecentFile3.Text
            mnuRecentFile3.Text = mnuRecentFile2.Text
            mnuRecentFile2.Text = mnuRecentFile1.Text
            mnuRecentFile1.Text = fileName

            ' Depends on the first nine DropDownItems of mnuRecentFiles being the nine file slots
            ' in order.
            For i As Integer = 0 To 8
                If Len(mnuRecentFiles.DropDownItems(i).Text) >= 1 Then
                    mnuRecentFiles.DropDownItems(i).Visible = True
                Else
                    mnuRecentFiles.DropDownItems(i).Visible = False
                End If
            Next
            SaveRecentFiles()
        End If
    End Sub

    ''' <summary>
    ''' Starts an empty report. After the same unsaved-changes prompt it resets the report and then
    ''' calls ShowBaseConditions. ReportHelpers.ProjectPath is not assigned here.
    ''' </summary>
    Private Sub NewReportMenuClick(ByVal sender As Object, ByVal e As EventArgs) Handles _
        mnuNew.Click

        Dim msgBox As New ACIMsgBox
        If ReportHelpers.DataChanged = True Then
            msgBox = New ACI_Message_Box.ACIMsgBox
            If msgBox.Display(ReportHelpers.Resources.GetString("sNotSavedWarning2"), MsgBoxStyle.YesNo, ReportHelpers.Resources.GetString("sMsgBoxTitle"), ReportHelpers.Resources.GetString("sYes"), ReportHelpers.Resources.GetString("sNo")) = DialogResult.No Then GoTo LEGEND
        End If
        ResetReport()
        ShowBaseConditions()
LEGEND:
    End Sub

    Private Sub OpenReportMenuClick(ByVal sender As Object, ByVal e As EventArgs) Handles _
        mnuOpen.Click

        ' Reused at no later point. The GoTo on No skips the dialog entirely.
        Dim msgBox As New ACI_Message_Box.ACIMsgBox

        If ReportHelpers.DataChanged = True Then
            msgBox = New ACI_Message_Box.ACIMsgBox
            If msgBox.Display(ReportHelpers.Resources.GetString("sNotSavedWarning2"), MsgBoxStyle.YesNo, ReportHelpers.Resources.GetString("sMsgBoxTitle"), ReportHelpers.Resources.GetString("sYes"), ReportHelpers.Resources.GetString("sNo")) = DialogResult.No Then GoTo LEGEND
        End If

        ' Only the current format is offered here. Legacy files go through the Open Legacy menu.
        OpenFileDialog1.Filter = "ePointsReport Files (*.epf2)|*.epf2"
        OpenFileDialog1.FileName = ""

        ' Any result other than Cancel is treated as a chosen file. Only then is the report reset,
        ' so cancelling the dialog keeps the current one.
        If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            ResetReport()
            ReportHelpers.ProjectPath = OpenFileDialog1.FileName
            LoadBinaryFile(ReportHelpers.ProjectPath)
            ' Keeps the path up to the last path separator, without that separator. For example,
            ' "C:\Reports\May.epf2" gives "C:\Reports".
            AddRecentPlace(Strings.Left(OpenFileDialog1.FileName, OpenFileDialog1.FileName.LastIndexOf(Path.DirectorySeparatorChar)))
            ' The recent-files list gets the full path, while AddRecentPlace above gets only its
            ' folder. Each call saves its own registry value.
            AddRecentFile(ReportHelpers.ProjectPath)
            ' The caption shows the base title and the path passed through ShortenPath with 50.
            Text = _baseTitle + " File: " + ReportHelpers.ShortenPath(ReportHelpers.ProjectPath, 50)
        End If
LEGEND:
    End Sub

    ''' <summary>
    ''' Opens a legacy file through LoadTextFile, records its folder and path in the recent lists,
    ''' then offers the import prompt that can trigger Save As.
    ''' </summary>
    Private Sub OpenLegacyReportMenuClick(ByVal sender As Object, ByVal e As EventArgs) Handles _
        mnuOpenLegacy.Click

        Dim msgBox As New ACIMsgBox

        If ReportHelpers.DataChanged = True Then
            msgBox = New ACI_Message_Box.ACIMsgBox
            If msgBox.Display(ReportHelpers.Resources.GetString("sNotSavedWarning2"), MsgBoxStyle.YesNo, ReportHelpers.Resources.GetString("sMsgBoxTitle"), ReportHelpers.Resources.GetString("sYes"), ReportHelpers.Resources.GetString("sNo")) = DialogResult.No Then GoTo LEGEND
        End If

        OpenFileDialog1.Filter = "ePointsReport Legacy Files (*.epf)|*.epf"
        OpenFileDialog1.FileName = ""

        ' As in the Open menu, only Cancel keeps the current report. Any other result resets and
        ' loads.
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            ResetReport()
            ReportHelpers.ProjectPath = OpenFileDialog1.FileName

            _currentFileName = Path.GetFileNameWithoutExtension(ReportHelpers.ProjectPath)
            LoadTextFile()
            AddRecentPlace(Strings.Left(OpenFileDialog1.FileName, OpenFileDialog1.FileName.LastIndexOf(Path.DirectorySeparatorChar)))
            AddRecentFile(ReportHelpers.ProjectPath)

            Text = _baseTitle + " File: " + ReportHelpers.ShortenPath(ReportHelpers.ProjectPath, 50)
            ' Unlike the recent-place handler, the import prompt here comes after the file is
            ' added to the recent lists.
            If msgBox.Display(ReportHelpers.Resources.GetString("sLegacyImport"), MsgBoxStyle.YesNo, ReportHelpers.Resources.GetString("sMsgBoxTitle"), ReportHelpers.Resources.GetString("sYes"), ReportHelpers.Resources.GetString("sNo")) = DialogResult.Yes Then
                mnuSaveAs.PerformClick()
            End If
        End If
' Jump target when the user keeps unsaved changes, ending the handler with nothing reset.
LEGEND:
    End Sub
End Class
