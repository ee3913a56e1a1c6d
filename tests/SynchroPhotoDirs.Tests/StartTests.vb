''' <summary>
''' Covers Form1's start and close as the program runs them. Settings live under HKLM
''' Software\SyncroPhotoDirs. The tests write Source, Target and the Sources history there before
''' StartForm, and the form reads them when it loads. Closing writes the filter and the histories
''' back, and a second StartForm must read them again. Explorer windows opened from the form are
''' counted and must all be gone once it closes. Answering replies to the folder dialog and the
''' boxes the source list raises.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_OpensTheTabsAndRestoresTheLastSourceAndDestination()
        Dim Src As String = NewDir(), Dest As String = NewDir()
        Directory.CreateDirectory(Path.Combine(Dest, "2024"))
        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\SyncroPhotoDirs")
        reg.SetValue("Source", Src)
        reg.SetValue("Target", Dest)
        reg.Close()
        Dim f As Form1 = StartForm()
        Try
            Assert.Equal({"Classement", "Date / Heure", "Rapports de copie"}, f.TabControl2.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            Assert.Equal(43, f.ImageList1.Images.Count)
            Assert.Equal(Src, f.CbbSource.Text)
            Assert.Equal(Dest, f.CbbDest.Text)
            Assert.True(f.CbbSource.Enabled And f.CbbDest.Enabled)
            ' Loading the archive root lists only its year folder, with no parent entry.
            Assert.Equal({Path.Combine(Dest, "2024")}, f.ListBox3.Items.Cast(Of Object).Select(Function(x) x.ToString))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub ExploreThenClose_ClosesTheExplorers_AndSavesTheHistoriesThatTheNextStartReadsBack()
        Dim Src As String = NewDir()
        Dim Before As Integer = Explorers()
        Dim f As Form1 = StartForm()
        f.ComboBoxFiltre.Text = "*.jpg;*.mov"
        f.UpdateDirInfos(f.CbbSource, Src, True)
        ' Button2 opens one explorer window, and closing the form must close it.
        Quietly(Sub() f.Button2.PerformClick())
        Assert.Equal(Before + 1, Explorers())
        CloseForm(f)
        Assert.Equal(Before, Explorers())
        f = StartForm()
        Try
            Assert.Equal("*.jpg;*.mov", f.ComboBoxFiltre.Text)
            Assert.Contains(Src, f.CbbSource.Items.Cast(Of Object).Select(Function(x) x.ToString))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub ChooseSource_TheDialogAnsweredSetsTheSourceAndItsDriveLabel_AndTheListChoosesAnyFolderOfTheHistory()
        Dim Src As String = NewDir()
        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\SyncroPhotoDirs")
        reg.SetValue("Source", "")
        reg.SetValue("Sources.count", "1")
        reg.SetValue("Sources.0", Path.Combine(Src, "card2"))
        reg.SetValue("Sources.1", Path.Combine(Src, "card1"))
        reg.Close()
        Dim f As Form1 = StartForm()
        Try
            ' Picked from the open list: the second folder, the first one, then the browse entry,
            ' whose folder dialog is cancelled
            Using Answering("Cancel")
                f.CbbSource.DroppedDown = True
                ' Choices made while the list is open are applied. Picking index 0 stores card1 as
                ' Source, so card1 is listed first although it was stored as Sources.1.
                f.CbbSource.SelectedIndex = 1
                f.CbbSource.SelectedIndex = 0
                Assert.Equal(Path.Combine(Src, "card1"), f.regGetValue("Source"))
                ' The browse entry opens a folder dialog; Cancel leaves card1 as the source.
                f.CbbSource.SelectedItem = "<Parcourir...>"
                f.CbbSource.DroppedDown = False
            End Using
            Assert.Equal(Path.Combine(Src, "card1"), f.CbbSource.Text)
            f.CbbSource.Text = Path.Combine(Src, "absent")
            f.LabelDetect.Text = ""
            Using Answering("OK")
                ' With the source missing, the dialog answered OK sets the source to Src, the
                ' existing folder above it, and fills LabelDetect.
                f.Button7.PerformClick()
            End Using
            Assert.Equal(Src, f.CbbSource.Text)
            Assert.NotEqual("", f.LabelDetect.Text)
            ' The last folder of the history removed: the browse entry takes its slot, the folder
            ' before it becomes the source, and the next start keeps it
            Dim Last As Integer = f.CbbSource.Items.IndexOf("<Parcourir...>") - 1
            ' The browse entry follows the history, so the entry just before it is the last
            ' folder.
            Dim Removed As String = f.CbbSource.Items(Last), Kept As String = f.CbbSource.Items(Last - 1)
            f.CbbSource.SelectedIndex = Last
            Using Answering("Yes")
                f.ButtonSrcDel.PerformClick()
            End Using
            Assert.Equal(Kept, f.CbbSource.Text)
            ' Closing saves the shortened history and the new source, which the next start reads
            ' back.
            CloseForm(f)
            f = StartForm()
            Assert.Equal(Kept, f.CbbSource.Text)
            Assert.DoesNotContain(Removed, f.CbbSource.Items.Cast(Of Object).Select(Function(x) x.ToString))
        Finally
            CloseForm(f)
        End Try
    End Sub

End Class
