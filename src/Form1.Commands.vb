Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' The combos' entry that opens the folder dialog: ComboBoxEx neither loads nor removes a "<" text
    Const BROWSE_ITEM As String = "<Parcourir...>"

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CbbSource.LoadItems()
        CbbDest.LoadItems()
        ' The browse entry is added after LoadItems so it ends up below the saved folders;
        ' FormClosing removes it again before SaveItems, so it is never stored.
        CbbSource.Items.Add(BROWSE_ITEM)
        CbbDest.Items.Add(BROWSE_ITEM)
        ComboBoxFiltre.LoadItems()
        ComboBoxFiltreExclude.LoadItems()
        ' The last source and target folders come back from the values named Source and Target;
        ' the destination's folder list is then loaded from the text just set.
        UpdateDirInfos(CbbSource, regGetValue("Source"))
        UpdateDirInfos(CbbDest, regGetValue("Target"))
        ChargerReps(CbbDest.Text)
        CbbSource.Enabled = True
        CbbDest.Enabled = True
        ImageTraitement()
        ShowCount(True)
        ' Detection started here is stopped in FormClosing.
        ep.StartDetection()
        Timer1.Enabled = True
        ChargerLogs()
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CbbSource.Items.Remove(BROWSE_ITEM)
        CbbDest.Items.Remove(BROWSE_ITEM)
        CbbSource.SaveItems()
        CbbDest.SaveItems()
        ComboBoxFiltre.SaveItems()
        ComboBoxFiltreExclude.SaveItems()
        ' Closes the explorer windows that ProcessCreate recorded; windows opened through
        ' Process.Start are not recorded and stay open.
        Explorers.ProcessTerminateAll()
        ep.StopDetection()
    End Sub

    '--- Classement ---------------------------------------------------------------------------
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        FolderBrowserDialog1.SelectedPath = getExistDir(CbbSource.Text)
        If FolderBrowserDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            UpdateDirInfos(CbbSource, FolderBrowserDialog1.SelectedPath, True)
        End If
    End Sub

    Private Sub ButtonDest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDest.Click
        FolderBrowserDialog1.SelectedPath = getExistDir(CbbDest.Text)
        If FolderBrowserDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            UpdateDirInfos(CbbDest, FolderBrowserDialog1.SelectedPath, True)
            ' Only a new destination reloads the folder list; a new source only updates its combo.
            ChargerReps(CbbDest.Text)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' ProcessCreate records the window under the parent folder of this text and first closes
        ' any window already recorded under that key, so repeated clicks keep one window.
        Explorers.ProcessCreate(CbbSource.Text)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Explorers.ProcessCreate(CbbDest.Text)
    End Sub

    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        ' EnregistrerDates and AppliquerDecalage check this flag before each file and reset it to
        ' False when they start, so it only stops a run already in progress.
        bStop = True
    End Sub

    Private Sub ButtonShowSrc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShowSrc.Click
        ShowFileFromList(False, False)
    End Sub

    ' Ajoute (+) ou enlève (-) les extensions cochées du filtre, en masques "*.ext" séparés par ";"
    Sub FiltreExtensions(ByVal cbb As ComboBoxEx, ByVal bAdd As Boolean)
        ' Example: the text "*.jpg; *.png;*.jpg" gives [*.jpg, *.png]; adding a checked extension
        ' whose mask is *.gif gives "*.jpg;*.png;*.gif", and removing a checked *.png gives
        ' "*.jpg".
        Dim Masks As New List(Of String)
        For Each Mask As String In Split(cbb.Text, ";")
            ' Masks are trimmed, and blank or repeated ones are dropped.
            If Trim(Mask) <> "" And Not Masks.Contains(Trim(Mask)) Then Masks.Add(Trim(Mask))
        Next
        For Each item As Object In ListBox1.CheckedItems
            ' AndAlso keeps the late-bound Tag read off items that are not exItem.
            If TypeOf item Is exItem AndAlso item.Tag = "<ext>" Then
                ' Removing first means adding never duplicates a mask; an existing one just moves
                ' to the end.
                Masks.Remove("*" & item.Key)
                If bAdd Then Masks.Add("*" & item.Key)
            End If
        Next
        cbb.Text = Join(Masks.ToArray, ";")
    End Sub

    Private Sub ButtonInclAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInclAdd.Click
        FiltreExtensions(ComboBoxFiltre, True)
    End Sub

    Private Sub ButtonInclDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInclDel.Click
        FiltreExtensions(ComboBoxFiltre, False)
    End Sub

    Private Sub ButtonExclAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExclAdd.Click
        FiltreExtensions(ComboBoxFiltreExclude, True)
    End Sub

    Private Sub ButtonExclDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExclDel.Click
        FiltreExtensions(ComboBoxFiltreExclude, False)
    End Sub

    Private Sub CheckBoxOptions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxExclure.CheckedChanged, CheckBoxNoSubDirs.CheckedChanged, CheckBoxVoirExist.CheckedChanged
        ' Any of these options empties ListBox1.
        Listbox1Clear(True)
    End Sub

    Private Sub ComboBoxTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTypes.SelectedIndexChanged
        ' Seul un choix de l'utilisateur passe au classement par type
        If ComboBoxTypes.Focused Then RadioExtensions.Checked = True
    End Sub

    Private Sub SplitContainer1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer1.SizeChanged
        SplitPos()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' btnExClose matches the creation date in NewProcessId, which the last ProcessCreate also
        ' sets, so this can close a window opened by the other buttons; the window's recorded
        ' entry is left in place.
        Explorers.btnExClose()
    End Sub

    '--- Date / Heure -------------------------------------------------------------------------
    Private Sub ButtonReloadListe3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReloadListe3.Click
        Dim SavedKeyList As New List(Of String)
        ' The path is read before ChargerReps runs, and the ListBox2 selection is saved by key and
        ' restored after both reloads.
        Dim Dr As String = LabelPath.Text
        SaveExitemSelection(ListBox2, SavedKeyList)
        ChargerReps(ListBox3.Tag, ListBox3.Text)
        ChargerDates(Dr, True, 0)
        ResetExitemSelection(ListBox2, SavedKeyList)
    End Sub

    Private Sub ButtonShowPic2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShowPic2.Click, PictureBox2.Click
        If TypeOf ListBox2.SelectedItem Is exItem Then
            ' This window goes through Process.Start, so it is not tracked and closing the form
            ' leaves it open.
            Process.Start("explorer.exe", QuoFile(Path.Combine(LabelPath.Text, getFileFromList2())))
        End If
    End Sub

    Private Sub ButtonShowDir2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShowDir2.Click
        If TypeOf ListBox2.SelectedItem Is exItem Then
            ' With a file selected, explorer opens its folder with that file highlighted;
            ' otherwise the folder itself is opened.
            Explorers.ProcessCreate("/select, " & Path.Combine(LabelPath.Text, getFileFromList2()))
        Else
            Explorers.ProcessCreate(LabelPath.Text)
        End If
    End Sub

    Private Sub ButtonMiniatures2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMiniatures2.Click
        ListBox2.Items.Clear()
        ' ChargerDates gets bClearList False, so the lines CreationMiniatures wrote stay above the
        ' reloaded entries.
        CreationMiniatures(LabelPath.Text, "*.*", False, ListBox2, False)
        ChargerDates(LabelPath.Text, False, 0)
    End Sub

    Private Sub TextBoxDescriptionRep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDescriptionRep.TextChanged
        ' Tag holds the description as ChargerDates loaded it; the button is enabled only for a
        ' changed, non-blank text, which is shown in blue.
        Dim bChanged As Boolean = TextBoxDescriptionRep.Text <> TextBoxDescriptionRep.Tag
        ButtonNewDescOK.Enabled = bChanged And Trim(TextBoxDescriptionRep.Text) <> ""
        TextBoxDescriptionRep.ForeColor = IIf(bChanged, Color.Blue, SystemColors.WindowText)
    End Sub

    ' Renomme le répertoire en "MM-dd" + la nouvelle description
    Private Sub ButtonNewDescOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewDescOK.Click
        Dim Dr As String = LabelPath.Text
        ' Example: "D:\Photos\07-15 Vacances" with the text " Plage " becomes "D:\Photos\07-15
        ' Plage".
        Dim NewDir As String = Path.Combine(Path.GetDirectoryName(Dr), Strings.Left(Path.GetFileName(Dr), 5) & " " & Trim(TextBoxDescriptionRep.Text))
        Try
            Directory.Move(Dr, NewDir)
            ' The parent folder is reloaded with the renamed folder passed as the one to select; a
            ' failed move only shows its message.
            ChargerReps(Path.GetDirectoryName(NewDir), NewDir)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the radio being unchecked and for the one being checked; the
    ''' Classement value makes ChargerDates reload only for the one now checked, so a switch loads
    ''' once.
    ''' </summary>
    Private Sub RadioClassByFiledate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioClassByFiledate.CheckedChanged
        ' Le designer coche le tri avant qu'un répertoire soit chargé
        If Created Then ChargerDates(LabelPath.Text, True, 1)
    End Sub

    Private Sub RadioClassByName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioClassByName.CheckedChanged
        If Created Then ChargerDates(LabelPath.Text, True, 2)
    End Sub

    Private Sub SplitContainer3_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer3.SplitterMoved
        SplitPos()
    End Sub

    '--- Rapports de copie --------------------------------------------------------------------
    ' Liste des rapports, le plus récent en tête ; Selection est choisi s'il y est
    Sub ChargerLogs(Optional ByVal Selection As String = "")
        LabelLog.Text = AppPath()
        ' AppPath is both the shown label and the folder searched for .txt reports.
        Dim Logs() As String = Directory.GetFiles(LabelLog.Text, "*.txt")
        ' Reversing the sorted array orders names from highest to lowest text, so "b.txt" comes
        ' before "a.txt".
        Array.Sort(Logs)
        Array.Reverse(Logs)
        ListBoxLogs.Items.Clear()
        For Each LogFile As String In Logs
            ListBoxLogs.Items.Add(Path.GetFileName(LogFile))
        Next
        ' After Clear nothing is selected; a Selection that matches a name selects it, which shows
        ' that report's text through SelectedIndexChanged.
        ListBoxLogs.SelectedItem = Selection
        ' The button that opens the report folder is enabled only when at least one report exists.
        Button10.Enabled = Logs.Count > 0
    End Sub

    Private Sub ListBoxLogs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxLogs.SelectedIndexChanged
        TextBoxLog.Text = FileGet(Path.Combine(AppPath(), ListBoxLogs.Text))
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click, TabPageLog.Click
        ' Refreshes the list and keeps the report that was selected, if it is still there.
        ChargerLogs(ListBoxLogs.Text)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' The report folder is opened through ProcessCreate, so it is tracked and closed with the
        ' form.
        Explorers.ProcessCreate(AppPath())
    End Sub

End Class
