''' <summary>
''' Exercises the date and time tab: ListBox3 browses the archive's folders, and ListBox2 lists the
''' files of the selected day folder. Archive builds 2024\03-01 Fete with b.jpg at 9:00 and a.jpg at
''' 10:00. It then opens the tab, loads the archive root, enters the year and selects the day, which
''' fills ListBox2. The tests rename that folder, record file dates in __Files.cpd, shift or reset
''' dates (logged in __Redate.ini), and make thumbnails. Files and SelectFile reach ListBox2's
''' exItem rows by Key, the file name.
''' </summary>
Public Class DateTests

    Private Dest As String = NewDir()
    ''' <summary>
    ''' Day is known from construction, so a test can add files to it before calling Archive.
    ''' </summary>
    Private Day As String = Path.Combine(Dest, "2024", "03-01 Fete")

    ' An archive with a day folder of two files, browsed as a user does: the year, then the day
    Function Archive() As Form1
        MakeFile(Path.Combine(Day, "b.jpg"), #3/1/2024 9:00:00 AM#)
        MakeFile(Path.Combine(Day, "a.jpg"), #3/1/2024 10:00:00 AM#)
        Dim f As Form1 = StartForm()
        f.TabControl2.SelectedTab = f.TabPage4
        f.UpdateDirInfos(f.CbbDest, Dest, True)
        f.ChargerReps(Dest)
        ' The archive root lists no parent entry, so index 0 is the year folder; loading it lists
        ' a parent entry, then the day folder.
        f.ListBox3.SelectedIndex = 0
        f.ChargerReps(f.ListBox3.Text)
        f.ListBox3.SelectedItem = Day
        Return f
    End Function

    Shared Function Files(f As Form1) As exItem()
        Return f.ListBox2.Items.OfType(Of exItem).ToArray
    End Function

    Shared Sub SelectFile(f As Form1, Name As String)
        ' Clearing first leaves the named file as the only selected row, whatever was selected
        ' before.
        f.ListBox2.ClearSelected()
        f.ListBox2.SelectedItem = Files(f).Single(Function(x) x.Key = Name)
    End Sub

    <Fact>
    Public Sub Browser_ListsFoldersAndFilesWithRecordedAndCurrentDates_ByDateOrName_AndReloads()
        Dim f As Form1 = Archive()
        Try
            Assert.Equal({Dest & " <parent>", Day}, f.ListBox3.Items.Cast(Of String))
            ' The default order is by date: b.jpg (9:00) comes before a.jpg (10:00).
            Assert.Equal({"b.jpg", "a.jpg"}, Files(f).Select(Function(x) x.Key))
            ' b.jpg's date changes after loading. The name order then rebuilds the list: Tag keeps
            ' the recorded 09:00, while typ shows the file's current 11:00.
            File.SetLastWriteTime(Path.Combine(Day, "b.jpg"), #3/1/2024 11:00:00 AM#)
            f.RadioClassByName.Checked = True
            Assert.Equal({"a.jpg", "b.jpg"}, Files(f).Select(Function(x) x.Key))
            Assert.Equal("01/03/2024 09:00:00", Files(f)(1).Tag)
            Assert.Equal("01/03/2024 11:00:00", Files(f)(1).typ)
            SelectFile(f, "b.jpg")
            ' After a.jpg is deleted, the reload lists only b.jpg and keeps it selected.
            File.Delete(Path.Combine(Day, "a.jpg"))
            f.ButtonReloadListe3.PerformClick()
            Assert.Equal({"b.jpg"}, Files(f).Select(Function(x) x.Key))
            Assert.Equal("b.jpg", CType(f.ListBox2.SelectedItem, exItem).Key)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub RecordDates_OfAFileAddedByHand()
        Dim f As Form1 = Archive()
        Try
            ' "a c.jpg", recorded first, ends with the name of c.jpg
            MakeFile(Path.Combine(Day, "a c.jpg"), #3/1/2024 7:00:00 AM#)
            MakeFile(Path.Combine(Day, "c.jpg"), #3/1/2024 8:00:00 AM#)
            ' Button4 records files added by hand. c.jpg must get its own line, even though "a
            ' c.jpg" ends with its name, and must appear in the list.
            f.Button4.PerformClick()
            Assert.Contains("01/03/2024 08:00:00 c.jpg", File.ReadAllText(Path.Combine(Day, "__Files.cpd")))
            Assert.Contains("c.jpg", Files(f).Select(Function(x) x.Key))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Redate_MinutesBetweenTwoDates_AShift_AndANewDateFromAReferenceFile()
        ' Recorded before a.jpg, whose name it ends with
        MakeFile(Path.Combine(Day, "0 a.jpg"), #3/1/2024 8:00:00 AM#)
        Dim f As Form1 = Archive()
        Try
            f.MaskedTextBox1.Text = "01/03/2024 10:00"
            f.MaskedTextBox2.Text = "01/03/2024 11:30"
            ' Button13 gives the minutes between the two dates: 10:00 to 11:30 is 90.
            f.Button13.PerformClick()
            Assert.Equal("90", f.TextBoxNbMin.Text)

            SelectFile(f, "a.jpg")
            f.TextBoxNbMin.Text = "30"
            ' The selected a.jpg is shifted by TextBoxNbMin: 10:00 plus 30 gives 10:30. The shift
            ' is logged in __Redate.ini as name=minutes, and the name is offered in CbbPattern.
            f.ButtonApplyDecal.PerformClick()
            Assert.Equal(#3/1/2024 10:30:00 AM#, File.GetLastWriteTime(Path.Combine(Day, "a.jpg")))
            Assert.Contains("a.jpg=30", File.ReadAllText(Path.Combine(Day, "__Redate.ini")))
            Assert.Contains("a.jpg", f.CbbPattern.Items.Cast(Of String))

            SelectFile(f, "b.jpg")
            f.MaskedTextBox2.Text = "01/03/2024 09:45"
            ' ButtonNewDate sets the selected b.jpg to MaskedTextBox2's date, 09:45.
            f.ButtonNewDate.PerformClick()
            Assert.Equal(#3/1/2024 9:45:00 AM#, File.GetLastWriteTime(Path.Combine(Day, "b.jpg")))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub RenameDescription_RenamesTheFolder_NotToABlankOrExistingName()
        Dim f As Form1 = Archive()
        Directory.CreateDirectory(Path.Combine(Dest, "2024", "03-01 Autre"))
        Try
            f.TextBoxDescriptionRep.Text = " "
            ' A blank description disables the OK button.
            Assert.False(f.ButtonNewDescOK.Enabled)
            f.TextBoxDescriptionRep.Text = "Autre"
            Using Answering("OK")
                ' "Autre" would clash with the existing 03-01 Autre, so a box is answered OK and
                ' the day folder keeps its name.
                f.ButtonNewDescOK.PerformClick()
            End Using
            Assert.True(Directory.Exists(Day))
            f.TextBoxDescriptionRep.Text = "Anniversaire"
            ' A free description renames 03-01 Fete to 03-01 Anniversaire; the files move with it
            ' and ListBox3 selects the new path.
            f.ButtonNewDescOK.PerformClick()
            Dim Renamed As String = Path.Combine(Dest, "2024", "03-01 Anniversaire")
            Assert.False(Directory.Exists(Day))
            Assert.True(File.Exists(Path.Combine(Renamed, "a.jpg")))
            Assert.Equal(Renamed, f.ListBox3.Text)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Thumbnails_MadeForAVideo_ShowInThePreview_AndLocateOpensAnExplorer()
        Dim Clip As String = Path.Combine(Day, "clip.mp4")
        Directory.CreateDirectory(Day)
        ' ffmpeg's lavfi colour source writes a one-second 64x48 blue clip, so a real video
        ' exists. WaitForExit ensures the clip is complete before Archive lists the folder.
        Process.Start(New ProcessStartInfo("ffmpeg", "-loglevel error -f lavfi -i color=c=blue:s=64x48:d=1 -y """ & Clip & """") With {.UseShellExecute = False}).WaitForExit()
        Dim f As Form1 = Archive()
        Try
            ' The thumbnail is written under Thumbs as the full file name plus ".jpg".
            f.ButtonMiniatures2.PerformClick()
            Assert.True(File.Exists(Path.Combine(Day, "Thumbs", "clip.mp4.jpg")))
            SelectFile(f, "clip.mp4")
            Assert.NotNull(f.PictureBox2.Image)
            ' For a video the preview shows the thumbnail with PictureBoxMovie2 visible;
            ' ButtonShowDir2 must open exactly one explorer window.
            Assert.True(f.PictureBoxMovie2.Visible)
            Dim Before As Integer = Explorers()
            Quietly(Sub() f.ButtonShowDir2.PerformClick())
            Assert.Equal(Before + 1, Explorers())
        Finally
            Quietly(Sub() CloseForm(f))
        End Try
    End Sub

End Class
