''' <summary>
''' Drives Form1's sorting tab end to end on a fresh source folder and archive folder. Scenario
''' fills both folders and sets the include filter. Run clicks Button1 to detect, or to transfer
''' once RadioTransfert is checked. During each click, Run answers modal boxes with Yes or OK so
''' nothing waits on a person. Each test then reads ListBox1 through Rows and Checked, or checks the
''' files on disk. Src and Dest are instance fields, so each test gets its own folders. The form is
''' closed in every Finally so the next test starts clean.
''' </summary>
Public Class ClassementTests

    ''' <summary>
    ''' NewDir makes a new temp folder whose name starts with "spd-"; the move test depends on that
    ''' prefix to build a second name for the archive.
    ''' </summary>
    Private Src As String = NewDir()
    Private Dest As String = NewDir()

    ' Source: a.jpg of 1 March, already in the archive's "03-01 Anniversaire"; b.jpg of 2 March in
    ' the source and sub/d.jpg, f.jpg of a year the archive lacks; c.mov and e.txt, whose
    ' extensions the include filter lacks.
    Function Scenario() As Form1
        MakeFile(Path.Combine(Src, "a.jpg"), #3/1/2024 10:00:00 AM#)
        MakeFile(Path.Combine(Src, "b.jpg"), #3/2/2024 11:00:00 AM#)
        MakeFile(Path.Combine(Src, "c.mov"), #3/2/2024 12:00:00 PM#)
        MakeFile(Path.Combine(Src, "sub", "d.jpg"), #3/2/2024 1:00:00 PM#)
        MakeFile(Path.Combine(Src, "sub", "e.txt"), #3/2/2024 1:00:00 PM#)
        MakeFile(Path.Combine(Src, "sub", "f.jpg"), #1/5/2025 1:00:00 PM#)
        ' The archive is laid out as a year folder, then a "MM-dd" day folder that may carry a
        ' description; this a.jpg is what detection must count as already copied.
        MakeFile(Path.Combine(Dest, "2024", "03-01 Anniversaire", "a.jpg"), #3/1/2024 10:00:00 AM#)
        Dim f As Form1 = StartForm()
        f.UpdateDirInfos(f.CbbSource, Src, True)
        f.UpdateDirInfos(f.CbbDest, Dest, True)
        ' Only *.jpg is included, so c.mov is reported as an extension row rather than as a file
        ' to copy.
        f.ComboBoxFiltre.Text = "*.jpg"
        f.ComboBoxFiltreExclude.Text = ""
        Return f
    End Function

    Shared Sub Run(f As Form1)
        ' The answering timer lives only for this click, so it closes any confirmation or summary
        ' box that detection or transfer raises.
        Using Answering("Yes", "OK")
            f.Button1.PerformClick()
        End Using
    End Sub

    Shared Function Rows(f As Form1) As List(Of String)
        ' Each item is read through ToString, so summary lines and exItem rows are compared as
        ' plain text.
        Return f.ListBox1.Items.Cast(Of Object).Select(Function(x) x.ToString).ToList
    End Function

    Shared Function Checked(f As Form1) As String()
        ' Only exItem rows count. GetFileName turns a file row's source path into its bare name,
        ' and leaves an extension row's Key such as ".mov" unchanged. Sorting makes the result
        ' independent of list order.
        Return f.ListBox1.CheckedItems.OfType(Of exItem).Select(Function(x) Path.GetFileName(x.Key)).OrderBy(Function(x) x).ToArray
    End Function

    <Fact>
    Public Sub Detect_ListsNewArchivedAndUnknownFiles()
        Dim f As Form1 = Scenario()
        Try
            Run(f)
            Dim r As List(Of String) = Rows(f)
            ' One file (a.jpg) is found in the archive and three (b.jpg, sub\d.jpg, sub\f.jpg) are
            ' to copy; c.mov and e.txt are not counted.
            Assert.Contains("Déja copiés :1", r)
            Assert.Contains("A Copier    :3", r)
            Dim b As exItem = f.ListBox1.Items.OfType(Of exItem).Single(Function(x) x.Key = Path.Combine(Src, "b.jpg"))
            ' The target comes from the last-write date: 2 March 2024 gives 2024\03-02, with no
            ' description because the archive has no folder for that day.
            Assert.Equal(Path.Combine(Dest, "2024", "03-02", "b.jpg"), b.Tag)
            ' An extension outside the filter gets a row with Tag "<ext>", the extension as Key,
            ' and its media type in typ.
            Dim mov As exItem = f.ListBox1.Items.OfType(Of exItem).Single(Function(x) x.Tag = "<ext>" And x.Key = ".mov")
            Assert.Equal("video", mov.typ)
            ' f.jpg, dated 5 January 2025, is aimed at 2025\01-05 even though the archive has no
            ' 2025 folder yet.
            Assert.Equal(Path.Combine(Dest, "2025", "01-05", "f.jpg"), f.ListBox1.Items.OfType(Of exItem).Single(Function(x) x.Key.EndsWith("f.jpg")).Tag)
            ' After detection only the files to copy are checked; the extension row is not.
            Assert.Equal({"b.jpg", "d.jpg", "f.jpg"}, Checked(f))
            Assert.True(f.RadioTransfert.Enabled)
            ' Detection alone writes nothing into the archive.
            Assert.False(File.Exists(Path.Combine(Dest, "2024", "03-02", "b.jpg")))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub TransferCopy_CopiesCheckedFilesAndRecordsTheirDates()
        Dim f As Form1 = Scenario()
        MakeFile(Path.Combine(Src, "sub2", "g.jpg"), #3/2/2024 2:00:00 PM#)
        MakeFile(Path.Combine(Src, "sub2", "h.jpg"), #3/2/2024 3:00:00 PM#)
        Try
            Run(f)
            ' The folder rows of sub and sub2, of two files each, are checked as a whole
            Dim Folders As List(Of exItem) = f.ListBox1.Items.OfType(Of exItem).Where(Function(x) x.Tag = "<dir>" And x.Key = "2").ToList
            ' A folder row has Tag "<dir>" and, as Key, the number of included files it holds; sub
            ' and sub2 each hold two .jpg files, hence "2".
            Assert.Equal(2, Folders.Count)
            Folders.ForEach(Sub(x) f.ListBox1.SetItemChecked(f.ListBox1.Items.IndexOf(x), True))
            ' Once both folder rows are checked, d.jpg alone is unchecked; it must then stay
            ' uncopied while h.jpg from the same kind of row is copied.
            f.ListBox1.SetItemChecked(f.ListBox1.Items.IndexOf(f.ListBox1.Items.OfType(Of exItem).Single(Function(x) x.Key.EndsWith("d.jpg"))), False)
            ' RadioDeplacer is left unset, so the transfer copies: b.jpg stays in the source.
            f.RadioTransfert.Checked = True
            Run(f)
            Dim Day As String = Path.Combine(Dest, "2024", "03-02")
            Assert.True(File.Exists(Path.Combine(Day, "b.jpg")))
            Assert.True(File.Exists(Path.Combine(Day, "h.jpg")))
            Assert.False(File.Exists(Path.Combine(Day, "d.jpg")))
            Assert.True(File.Exists(Path.Combine(Src, "b.jpg")))
            ' The day folder gets a __Files.cpd record holding each file's last-write time before
            ' its name, so 2 March 11:00 appears as "02/03/2024 11:00:00 b.jpg".
            Assert.Contains("02/03/2024 11:00:00 b.jpg", File.ReadAllText(Path.Combine(Day, "__Files.cpd")))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Reports_TheTransfersReportIsListedAndShown()
        Dim f As Form1 = Scenario()
        Try
            Run(f)
            f.RadioTransfert.Checked = True
            Run(f)
            f.TabControl2.SelectedTab = f.TabPageLog
            f.ListBoxLogs.ClearSelected()
            ' Button11 is clicked with no report selected; then selecting the first report must
            ' show it in TextBoxLog.
            f.Button11.PerformClick()
            f.ListBoxLogs.SelectedIndex = 0
            ' Three files were copied (b.jpg, d.jpg, f.jpg), and the report names the mode.
            Assert.Contains("Copiés      :3", f.TextBoxLog.Text)
            Assert.Contains("Mode           -> Transférer", f.TextBoxLog.Text)
            Assert.True(f.Button10.Enabled)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Preview_ShowsTheSelectedRowsSourcePicture_AndLocatesIt()
        Dim f As Form1 = Scenario()
        Try
            ' A real 8x8 JPEG replaces b.jpg's text so PictureBox1 can load it.
            Using b As New Drawing.Bitmap(8, 8)
                b.Save(Path.Combine(Src, "b.jpg"), Drawing.Imaging.ImageFormat.Jpeg)
            End Using
            ' Writing the image reset the date, so it is set back to 2 March; b.jpg must still be
            ' a file to copy.
            File.SetLastWriteTime(Path.Combine(Src, "b.jpg"), #3/2/2024 11:00:00 AM#)
            Run(f)
            f.ListBox1.SelectedItem = f.ListBox1.Items.OfType(Of exItem).Single(Function(x) x.Key.EndsWith("b.jpg"))
            ' Selecting a file row previews its source picture, checks RadioButtonSrc and shows
            ' the name in LabelInfos.
            Assert.True(f.RadioButtonSrc.Checked)
            Assert.NotNull(f.PictureBox1.Image)
            Assert.Equal("b.jpg", f.LabelInfos.Text)
            ' Explorers counts the windows ExplorerWindows tracks; ButtonShowSrcDir must add
            ' exactly one.
            Dim Before As Integer = Explorers()
            Quietly(Sub() f.ButtonShowSrcDir.PerformClick())
            Assert.Equal(Before + 1, Explorers())
        Finally
            Quietly(Sub() CloseForm(f))
        End Try
    End Sub

    <Fact>
    Public Sub TransferMove_MovesFilesAndDeletesArchivedSources()
        Dim f As Form1 = Scenario()
        Try
            ' Move mode and CheckBoxVoirExist are set before detection, so the transfer moves the
            ' files to copy and also deletes a.jpg, which the archive already holds; c.mov,
            ' outside the filter, stays.
            f.RadioDeplacer.Checked = True
            f.CheckBoxVoirExist.Checked = True
            Run(f)
            f.RadioTransfert.Checked = True
            Run(f)
            Assert.True(File.Exists(Path.Combine(Dest, "2024", "03-02", "b.jpg")))
            Assert.False(File.Exists(Path.Combine(Src, "b.jpg")))
            Assert.False(File.Exists(Path.Combine(Src, "a.jpg")))
            Assert.True(File.Exists(Path.Combine(Dest, "2024", "03-01 Anniversaire", "a.jpg")))
            Assert.True(File.Exists(Path.Combine(Src, "c.mov")))

            ' The archive's day folder as the source, under a name of other letter case: its
            ' files are the archive's own, and stay
            Dim Other As String = Dest.Replace("spd-", "SPD-")
            ' The link gives the archive a second path that differs only in letter case.
            ' WaitForExit makes sure the link exists before the source is set to it.
            Process.Start(New ProcessStartInfo("ln", "-s """ & Dest & """ """ & Other & """") With {.UseShellExecute = False}).WaitForExit()
            f.UpdateDirInfos(f.CbbSource, Path.Combine(Other, "2024", "03-01 Anniversaire"), True)
            f.RadioDeplacer.Checked = True
            Run(f)
            f.RadioTransfert.Checked = True
            Run(f)
            ' a.jpg must remain: here the source file already in the archive is the archive's own
            ' file, so deleting it would lose it.
            Assert.True(File.Exists(Path.Combine(Dest, "2024", "03-01 Anniversaire", "a.jpg")))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Stop_EndsADetectionEarly()
        Dim f As Form1 = Scenario()
        Try
            ' Any selection change during detection clicks ButtonStop while it is enabled.
            ' Detection therefore ends before it reaches sub, and later selections do nothing.
            AddHandler f.ListBox1.SelectedIndexChanged, Sub() If f.ButtonStop.Enabled Then f.ButtonStop.PerformClick()
            Run(f)
            ' No header for sub is listed, and Button1 is enabled again once the detection stops.
            Assert.DoesNotContain(Rows(f), Function(x) x.Contains("-- REPERTOIRE " & Path.Combine(Src, "sub")))
            Assert.True(f.Button1.Enabled)
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub CheckRows_AllNothingInvert_ByFilesFolderAndType()
        Dim f As Form1 = Scenario()
        Try
            Run(f)
            ' ButtonNothing unchecks every row.
            f.ButtonNothing.PerformClick()
            Assert.Empty(Checked(f))
            ' Inverting from none yields exactly b.jpg, d.jpg and f.jpg; the .mov extension row is
            ' not switched in this mode.
            f.ButtonInv.PerformClick()
            Assert.Equal({"b.jpg", "d.jpg", "f.jpg"}, Checked(f))
            ' In folder mode the buttons act on the selected row's folder: with d.jpg selected,
            ' ButtonNothing unchecks d.jpg and f.jpg of sub and leaves b.jpg.
            f.RadioDirs.Checked = True
            f.ListBox1.SelectedItem = f.ListBox1.Items.OfType(Of exItem).Single(Function(x) x.Key.EndsWith("d.jpg"))
            f.ButtonNothing.PerformClick()
            Assert.Equal({"b.jpg"}, Checked(f))
            ' The box is focused first, as by a user. Picking "video" must switch to extension
            ' mode, where ButtonAll checks the .mov row alongside b.jpg.
            f.ComboBoxTypes.Focus()
            f.ComboBoxTypes.SelectedItem = "video"
            Assert.True(f.RadioExtensions.Checked)
            f.ButtonAll.PerformClick()
            Assert.Equal({".mov", "b.jpg"}, Checked(f))
        Finally
            CloseForm(f)
        End Try
    End Sub

    <Fact>
    Public Sub Filters_PlusAndMinusChangeTheIncludeFilter()
        Dim f As Form1 = Scenario()
        Try
            Run(f)
            Dim mov As Integer = f.ListBox1.Items.IndexOf(f.ListBox1.Items.OfType(Of exItem).Single(Function(x) x.Key = ".mov"))
            ' A checked extension row is appended to the include filter with ";". A second add
            ' leaves it unchanged, so no pattern is duplicated, and ButtonInclDel takes it out
            ' again.
            f.ListBox1.SetItemChecked(mov, True)
            f.ButtonInclAdd.PerformClick()
            Assert.Equal("*.jpg;*.mov", f.ComboBoxFiltre.Text)
            f.ButtonInclAdd.PerformClick()
            Assert.Equal("*.jpg;*.mov", f.ComboBoxFiltre.Text)
            f.ButtonInclDel.PerformClick()
            Assert.Equal("*.jpg", f.ComboBoxFiltre.Text)
        Finally
            CloseForm(f)
        End Try
    End Sub

End Class
