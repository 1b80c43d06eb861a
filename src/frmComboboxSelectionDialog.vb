''' <summary>
''' Closes the dialog with OK or Cancel as its DialogResult, depending on which button was clicked,
''' so a caller that opened it with ShowDialog can read the choice from the returned result.
''' </summary>
Public Class frmComboboxSelectionDialog

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
