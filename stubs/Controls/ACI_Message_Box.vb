' Stand-in for the ACI_Message_Box library, which cannot be had here: a plain modal message
' dialog with the buttons asked for, and an input box.
Namespace ACI_Message_Box

    Public Class ACIMsgBox

        ''' <summary>
        ''' Shows the text with an OK button (vbOKOnly; its caption is the first given of caption2 and
        ''' caption1) or Yes and No buttons (vbYesNo: caption1 and caption2), and returns the button
        ''' clicked.
        ''' </summary>
        Public Function Display(ByVal text As String, ByVal buttons As MsgBoxStyle, ByVal title As String, Optional ByVal caption1 As String = "", Optional ByVal caption2 As String = "", Optional ByVal caption3 As String = "", Optional ByVal x As Object = Nothing, Optional ByVal y As Object = Nothing) As MsgBoxResult
            Using dialog As New Form, label As New Label, panel As New FlowLayoutPanel
                dialog.Text = title
                dialog.FormBorderStyle = FormBorderStyle.FixedDialog
                dialog.StartPosition = FormStartPosition.CenterParent
                dialog.MinimizeBox = False
                dialog.MaximizeBox = False
                dialog.ShowInTaskbar = False
                dialog.ClientSize = New Size(420, 200)
                label.Text = text
                label.Dock = DockStyle.Fill
                label.Padding = New Padding(10)
                panel.Dock = DockStyle.Bottom
                panel.FlowDirection = FlowDirection.RightToLeft
                panel.Height = 40
                If (buttons And MsgBoxStyle.YesNo) = MsgBoxStyle.YesNo Then
                    Dim no As Button = NewButton(If(caption2 <> "", caption2, "No"), DialogResult.No)
                    Dim yes As Button = NewButton(If(caption1 <> "", caption1, "Yes"), DialogResult.Yes)
                    panel.Controls.Add(no)
                    panel.Controls.Add(yes)
                    dialog.AcceptButton = yes
                    dialog.CancelButton = no
                Else
                    Dim ok As Button = NewButton(If(caption2 <> "", caption2, If(caption1 <> "", caption1, "OK")), DialogResult.OK)
                    panel.Controls.Add(ok)
                    dialog.AcceptButton = ok
                End If
                dialog.Controls.Add(label)
                dialog.Controls.Add(panel)
                Select Case dialog.ShowDialog()
                    Case DialogResult.Yes
                        Return MsgBoxResult.Yes
                    Case DialogResult.No
                        Return MsgBoxResult.No
                    Case Else
                        Return MsgBoxResult.Ok
                End Select
            End Using
        End Function

        Private Shared Function NewButton(ByVal caption As String, ByVal result As DialogResult) As Button
            Dim button As New Button
            button.Text = caption
            button.DialogResult = result
            Return button
        End Function

    End Class

    Public Class ACIInputBox

        ''' <summary>Asks for a text, offering the default; returns what was typed, or "" when cancelled.</summary>
        Public Function Display(ByVal prompt As String, ByVal title As String, ByVal okCaption As String, ByVal defaultText As String) As String
            Using dialog As New Form, label As New Label, box As New TextBox, ok As New Button, cancel As New Button
                dialog.Text = title
                dialog.FormBorderStyle = FormBorderStyle.FixedDialog
                dialog.StartPosition = FormStartPosition.CenterParent
                dialog.ShowInTaskbar = False
                dialog.ClientSize = New Size(360, 110)
                label.SetBounds(10, 10, 340, 20)
                label.Text = prompt
                box.SetBounds(10, 35, 340, 20)
                box.Text = defaultText
                ok.SetBounds(190, 75, 75, 25)
                ok.Text = If(okCaption <> "", okCaption, "OK")
                ok.DialogResult = DialogResult.OK
                cancel.SetBounds(275, 75, 75, 25)
                cancel.Text = "Cancel"
                cancel.DialogResult = DialogResult.Cancel
                dialog.Controls.AddRange(New Control() {label, box, ok, cancel})
                dialog.AcceptButton = ok
                dialog.CancelButton = cancel
                If dialog.ShowDialog() = DialogResult.OK Then Return box.Text
                Return ""
            End Using
        End Function

    End Class

End Namespace
