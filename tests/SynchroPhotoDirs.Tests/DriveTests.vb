''' <summary>
''' Checks that removable media are detected and that explorer windows are handled one per folder.
''' The environment variable sends media detection to a temp folder: a subfolder created there
''' counts as an inserted disk. The form must take that subfolder as its source, and
''' EventWatcherPolling must report it first as "I" and then, once deleted, as "E". WaitFor pumps
''' the message loop every 50 ms for up to ten seconds while polling runs.
''' </summary>
Public Class DriveTests

    Shared Sub WaitFor(Condition As Func(Of Boolean))
        Dim t As Date = Now.AddSeconds(10)
        Do Until Condition() Or Now > t
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        ' The condition is checked again after the loop, so a timeout fails the test.
        Assert.True(Condition())
    End Sub

    <Fact>
    Public Sub InsertedDisk_BecomesTheSource_AndItsRemovalIsAnEjection()
        Dim Media As String = NewDir()
        Environment.SetEnvironmentVariable("SYNCHROPHOTODIRS_MEDIA", Media)
        Dim Events As New List(Of String)
        Dim Watcher As New EventWatcherPolling
        AddHandler Watcher.Notification, Sub(Type, Name, Caption, Drive)
                                             ' The list is filled under a lock, because WaitFor
                                             ' and the assertion read the same list.
                                             SyncLock Events
                                                 Events.Add(Type & " " & Drive)
                                             End SyncLock
                                         End Sub
        Dim f As Form1 = StartForm()
        Try
            Watcher.StartDetection()
            ' With the history emptied, the card's path can reach CbbSource only through
            ' detection.
            f.CbbSource.Items.Clear()
            Dim Card As String = Path.Combine(Media, "CARD")
            Directory.CreateDirectory(Card)
            WaitFor(Function() f.CbbSource.Text = Card)
            Directory.Delete(Card)
            WaitFor(Function() Events.Contains("E " & Card))
            ' Exactly two notifications, in order, each carrying the folder's full path as Drive.
            Assert.Equal({"I " & Card, "E " & Card}, Events)
        Finally
            Watcher.StopDetection()
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Explorer_OneWindowPerFolder_AllClosedAtTheEnd()
        Dim Photo As String = MakeFile(Path.Combine(NewDir(), "a.jpg"), Now)
        Dim Explorer As New ExplorerWindows
        Dim Before As Integer = Explorers()
        Quietly(Sub() Explorer.ProcessCreate("/select, " & Photo))
        Assert.Equal(Before + 1, Explorers())
        ' A second request for the same photo reuses its window, so the count rises by one only.
        Quietly(Sub() Explorer.ProcessCreate("/select, " & Photo))
        Assert.Equal(Before + 1, Explorers())
        Using Answering("OK")
            Quietly(Sub() Explorer.ProcessCreate("/"))
            Quietly(Sub() Explorer.ProcessCreate("/"))
        End Using
        ' The two requests for "/" add one window in all, with any box raised answered OK.
        Assert.Equal(Before + 2, Explorers())
        ' ProcessTerminateAll closes the windows this ExplorerWindows opened, restoring the count.
        Explorer.ProcessTerminateAll()
        Assert.Equal(Before, Explorers())
    End Sub

End Class
