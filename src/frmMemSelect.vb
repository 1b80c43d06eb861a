''' <summary>
''' Dialog closed by one of three buttons, reporting the choice through two public flags the caller
''' reads afterwards: OK sets valid, the VFO button sets cancel, and Cancel clears both.
''' </summary>
Public Class frmMemSelect
    Public valid As Boolean
    Public cancel As Boolean

    Private Sub frmMemSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        valid = True
        cancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        valid = False
        cancel = False
        Me.Close()
    End Sub

    Private Sub btnVFO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVFO.Click
        ' Here cancel marks the VFO choice, not the Cancel button, which leaves both flags False.
        valid = False
        cancel = True
        Me.Close()
    End Sub
End Class
