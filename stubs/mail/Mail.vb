' Stand-in for the system's mail program, which the About box's mail link starts by the name
' "Mailto:<address>": it sends nothing and only writes the address, taken from its own name, on
' its output.
Module Mail

    Sub Main()
        Dim name As String = IO.Path.GetFileName(Environment.GetCommandLineArgs()(0))
        Console.WriteLine("Mail to " & name.Substring(name.IndexOf(":"c) + 1))
    End Sub

End Module
