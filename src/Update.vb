''' <summary>
''' Closes the dialog with an OK or Cancel result; only Cancel first stores CheckBox1's state
''' through SaveSetting, under the executable path, section "Checkboxes", key "CB1".
''' </summary>
Public Class Update
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        SaveSetting(Application.ExecutablePath, "Checkboxes", "CB1", CheckBox1.CheckState)
        Me.Close()
    End Sub

End Class
