''' <summary>
''' Centers itself on the primary screen when loaded, and focuses and selects all of tbFreq on each
''' activation so typing replaces the text. OK sets the public valid flag to True and Cancel sets it
''' to False before closing. The caller reads valid after the form closes. The flag starts False.
''' </summary>
Public Class frmEnterFrequency

    Public valid As Boolean = False

    Private Sub frmEnterFrequency_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        tbFreq.Focus()
        tbFreq.SelectAll()
    End Sub

    Private Sub frmEnterFrequency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        valid = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        valid = False
        Me.Close()
    End Sub

End Class
