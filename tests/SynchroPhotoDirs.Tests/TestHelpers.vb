''' <summary>
''' The window made as the program's start makes it, folders of dated files, and answers to the
''' message boxes and dialogs that the program raises.
''' </summary>
Module TestHelpers

    ' The program's default instance, shown as Sub Main shows it
    Function StartForm() As Form1
        Dim f As Form1 = SynchroPhotoDirs.My.MyProject.Forms.Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Sub CloseForm(f As Form1)
        f.Close()
        Application.DoEvents()
    End Sub

    Function NewDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "spd-" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Directory.CreateDirectory(d)
        Return d
    End Function

    Function MakeFile(FileName As String, d As Date) As String
        Directory.CreateDirectory(Path.GetDirectoryName(FileName))
        File.WriteAllText(FileName, FileName)
        File.SetLastWriteTime(FileName, d)
        Return FileName
    End Function

    ''' <summary>
    ''' While the result is not disposed, each modal window (message box, folder dialog) is answered
    ''' by clicking its button whose text is one of Texts.
    ''' </summary>
    Function Answering(ParamArray Texts() As String) As IDisposable
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If d.Modal Then
                                       For Each b As Button In Buttons(d)
                                           If Texts.Contains(b.Text.Replace("&", "")) Then
                                               b.PerformClick()
                                               Exit Sub
                                           End If
                                       Next
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' The explorer windows (stand-ins) running, as ExplorerWindows lists them
    Function Explorers() As Integer
        Return New ExplorerWindows().getProcessIdList().Count
    End Function

    ' ExplorerWindows prints while it waits for a new window
    Sub Quietly(a As Action)
        Dim Out As TextWriter = Console.Out
        Console.SetOut(TextWriter.Null)
        Try
            a()
        Finally
            Console.SetOut(Out)
        End Try
    End Sub

    Function Buttons(c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button).Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) Buttons(x)))
    End Function

End Module
