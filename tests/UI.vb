Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test's forms on a thread of their own, as the program runs them on its main thread, and
''' answers the dialogs they show from a timer on that thread.
''' </summary>
Module UI

    Sub Run(ByVal test As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim thread As New Thread(Sub()
                                     Try
                                         test()
                                     Catch e As Exception
                                         failure = ExceptionDispatchInfo.Capture(e)
                                     End Try
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        Assert.True(thread.Join(120000), "the test's forms did not finish")
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Opens the main window as the program does, and connects it when asked.</summary>
    Function OpenMain(ByVal connect As Boolean) As frmMain
        Dim main As frmMain = Global.TelneNix.My.MyProject.Forms.frmMain
        main.Show()
        Application.DoEvents()
        If connect Then main.ConnectToolStripMenuItem.PerformClick()
        Return main
    End Function

    ''' <summary>Runs test with the main window open and connected to the radio, then closes it.</summary>
    Sub Connected(ByVal test As Action(Of frmMain))
        Run(Sub()
                Dim main As frmMain = OpenMain(True)
                Try
                    test(main)
                Finally
                    main.Close()
                End Try
            End Sub)
    End Sub

    ''' <summary>Asks the radio through the window's own link.</summary>
    Function Ask(ByVal main As frmMain, ByVal command As String) As String
        Return CStr(GetType(frmMain).GetMethod("SendCommandAndReceiveAnswer", BindingFlags.NonPublic Or BindingFlags.Instance,
                                               Nothing, {GetType(String)}, Nothing).Invoke(main, {command}))
    End Function

    ''' <summary>Lets the forms work until condition holds, as a user would wait for it.</summary>
    Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(10)
        While Not condition() And Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Assert.True(condition(), "the forms never got there")
    End Sub

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On method.</summary>
    Sub Raise(ByVal control As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {e})
    End Sub

    ''' <summary>Answers the next visible form whose type has the given name.</summary>
    Sub WhenShown(ByVal typeName As String, ByVal answer As Action(Of Form))
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.GetType().Name = typeName AndAlso f.Visible Then
                                           timer.Stop()
                                           answer(f)
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next message box with result; the function gives its text.</summary>
    Function WhenMessage(ByVal result As DialogResult) As Func(Of String)
        Dim text As String = Nothing
        WhenShown("MessageBoxForm", Sub(f)
                                        text = CStr(Field(f, "msgbox_text"))
                                        f.DialogResult = result
                                    End Sub)
        Return Function() text
    End Function

    ''' <summary>Answers the next open or save dialog with path.</summary>
    Sub WhenFileDialog(ByVal path As String)
        WhenShown("DialogForm", Sub(f)
                                    Dim dialog As Object = Field(f, "owner")
                                    CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = path
                                    CType(Field(dialog, "openSaveButton"), Button).PerformClick()
                                End Sub)
    End Sub

    Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        Do
            Dim f As FieldInfo = t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
            If f IsNot Nothing Then Return f.GetValue(target)
            t = t.BaseType
        Loop
    End Function

    Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

End Module
