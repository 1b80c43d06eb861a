' Stand-in for notepad.exe, which View > Logfile starts with the log file's name: shows that file,
' read-only, in a window.
Module Notepad

    Sub Main(ByVal args() As String)
        Dim editor As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
        Dim window As New Form With {.Text = args(0) & " - Notepad", .Width = 640, .Height = 400}
        If IO.File.Exists(args(0)) Then editor.Text = IO.File.ReadAllText(args(0))
        window.Controls.Add(editor)
        Application.Run(window)
    End Sub

End Module
