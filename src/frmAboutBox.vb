Public NotInheritable Class frmAboutBox

    Dim hwver As String
    Dim fwver As String
    Dim id As String
    Dim sn As String
    Dim options As String
    Dim guifw As String


    Private Sub AboutBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set the title of the form.
        Dim applicationTitle As String
        ' Falls back to the assembly file name when no title is set in the assembly info.
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Me.Text = String.Format("About {0}", applicationTitle)
        ' Initialize all of the text displayed on the About Box.

        lblAppTitle.Text = My.Application.Info.ProductName
        lblVersion.Text = String.Format("V{0}", My.Application.Info.Version.ToString)
        lblCopyright.Text = My.Application.Info.Copyright & " by"
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub llbMailBI_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbMailBI.LinkClicked
        System.Diagnostics.Process.Start("Mailto:support@vendor.example")
    End Sub

    ''' <summary>
    ''' The load handler never touches these labels, so values set before the form is shown are
    ''' kept.
    ''' </summary>
    Public Sub SetHWInfo(ByVal hw As String, ByVal fw As String, ByVal ident As String, ByVal sernr As String, _
                         ByVal opt As String, ByVal gui As String, ByVal dllversion As String, ByVal dllfw As String)
        lblHW.Text = hw
        lblFW.Text = fw
        lblID.Text = ident
        lblSN.Text = sernr
        lblOptions.Text = opt
        lblGUIFW.Text = gui
        lblDLLVersion.Text = dllversion
        lblDLLTarget.Text = dllfw
    End Sub

End Class
