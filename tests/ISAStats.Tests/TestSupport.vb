''' <summary>
''' What the tests share: pumping window messages, answering modal dialogs, and fresh stand-in state.
''' </summary>
Module TestSupport
    ''' <summary>
    ''' Pumps window messages until the condition holds or the seconds run out.
    ''' </summary>
    Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        While Not condition() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return condition()
    End Function

    ''' <summary>
    ''' Once a form of the given type name opens (a dialog or a message box), runs the handler on it.
    ''' </summary>
    Sub OnDialog(ByVal typeName As String, ByVal handler As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType.Name = typeName AndAlso f.Visible Then
                                       t.Stop()
                                       handler(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Points the FPCLib stand-in at a fresh folder and returns the folder of this machine's array.
    ''' </summary>
    Function NewLocalArray() As String
        Dim root As String = IO.Path.Combine(IO.Path.GetTempPath(), "fpc" & Guid.NewGuid.ToString("N"))
        Environment.SetEnvironmentVariable("FPCLIB_DATA", root)
        Dim folder As String = IO.Path.Combine(root, Environment.MachineName)
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Saves the ISA Server name through Options unless it is that name already, so that on a first
    ''' run the settings key is not made before frmMain has saved its settings.
    ''' </summary>
    Sub SetISAServer(ByVal name As String)
        If New Options().Read().ISAServer = name Then Exit Sub
        Dim opts As Options.Opts
        opts.ISAServer = name
        Call New Options().Save(opts)
    End Sub
End Module
