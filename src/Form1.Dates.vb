' Manages a folder's recorded file dates for the form. ChargerDates reads the FILES_TXT record of
' a folder and builds ListBox2 from it: subfolder rows come first, then one row per recorded file,
' marked when the file's current write time differs from its recorded time. EnregistrerDates
' appends files not yet recorded, and ChargerDates calls it when the record is empty.
' AppliquerDecalage sets the selected files' write times to their recorded time plus a minute
' offset, and the Ex wrappers then reload the list. Selection helpers save and restore ListBox2
' rows by key across these rebuilds.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Classement 0 always loads. Classement 1 or 2 loads only when the matching sort radio button
    ''' is checked, so a radio change event can call this once per button and only the newly checked
    ''' one reloads.
    ''' </summary>
    Sub ChargerDates(ByVal Dr As String, Optional ByVal bClearList As Boolean = True, Optional ByVal Classement As Integer = 0)

        'on envoie ChargerDates sur UI => bClearList = True

        ' Chargement des Dates pour the Directory defini.

        If (Classement = 0 _
          Or (Classement = 1 And RadioClassByFiledate.Checked) _
          Or (Classement = 2 And RadioClassByName.Checked)) Then

            MouseOff(False, False, False)

            Dim lb As ListBox = ListBox2
            lb.BeginUpdate()
            Dim SavedKeyList As New List(Of String)

            ' Keys are captured before the list is cleared, so the same files can be reselected
            ' after the rebuild.
            SaveExitemSelection(lb, SavedKeyList)

            ButtonShowDir2.Enabled = False

            ButtonShowPic2.Enabled = False

            ' Subfolder rows are shown as "<name>", so a path holding "<" is such a row and not a
            ' real folder; it is skipped, as is an empty path.
            If InStr(Dr, "<") = 0 And Dr <> "" Then

                ButtonShowDir2.Enabled = True

                GestionSysFiles(Dr)

                LabelPath.Text = Dr

                Dim FileName, Content As String

                Dim files() As String

                FileName = Path.GetFileName(Dr)

                ' A folder name such as "12-34 Holiday" qualifies: the first two characters are a
                ' positive number, the third is "-", and characters four and five are a positive
                ' number. Only those folders get an editable description.
                Dim bDirYMD As Boolean = (myval(Strings.Left(FileName, 2)) > 0 And Mid(FileName, 3, 1) = "-" And myval(Mid(FileName, 4, 2)) > 0)

                If bDirYMD Then
                    LabelDescriptionRep.Text = "Renommer " & QuoFile(Strings.Left(FileName, 5))
                    ' The text after the first five characters, trimmed, goes in the box, and Tag
                    ' keeps that same value as it was loaded.
                    TextBoxDescriptionRep.Text = Trim(Mid(FileName, 6))
                    TextBoxDescriptionRep.Tag = TextBoxDescriptionRep.Text
                Else
                    LabelDescriptionRep.Text = "Répertoire non géré"
                    TextBoxDescriptionRep.Text = ""
                End If

                TextBoxDescriptionRep.ForeColor = System.Drawing.SystemColors.WindowText

                LabelDescriptionRep.Enabled = bDirYMD

                TextBoxDescriptionRep.Enabled = bDirYMD

                ButtonNewDescOK.Enabled = False

                Dim ValFilePath As String = Path.Combine(Dr, FILES_TXT)

                Content = FileGet(ValFilePath, "ISO-8859-15")

                ' A missing or empty record is built silently, with bFurtif set to True, and then
                ' read again. A folder with no eligible files can still end up empty here, and the
                ' loop below then adds nothing.
                If Len(Content) = 0 Then
                    EnregistrerDates(Dr, lb, True)
                    Content = FileGet(ValFilePath, "ISO-8859-15")
                End If

                'Content est chargé

                If bClearList Then
                    lb.Items.Clear()
                    RefreshNbMin()
                End If

                files = System.IO.Directory.GetDirectories(Dr)

                ' Ajout des sous-dossiers
                gNoResetDates = True
                Dim dname As String = ""

                For Each dname In files
                    Dim DirName As String = Path.GetFileName(dname)
                    ' The thumbnail folder is never listed as a subfolder row.
                    If DirName <> ThumbDir Then
                        lb.Items.Add("<" & DirName & ">")
                    End If
                Next
                gNoResetDates = False

                Dim cText1 As String = ""

                Dim NameList As New Dictionary(Of String, exItem)

                'une autre hypothese: on charge tout et on trie comme on veut...

                While Len(Content) > 0

                    ' Each record line has the form "date time name". The date is split off at the
                    ' first space and the time at the second, so the rest, spaces included, is the
                    ' file name.
                    cText1 = ExtractAtom(Content, vbCrLf)

                    Dim ymd = ExtractAtom(cText1, " ") 'ymd Date mémorisée
                    Dim h = ExtractAtom(cText1, " ") 'h Heure mémorisée

                    Dim FileName1 = LCase(cText1)

                    If FileName1 <> LCase(FILES_TXT) And FileName1 <> LCase(REDATE_INI) Then

                        Dim FullFilePath As String = Path.Combine(Dr, cText1)

                        ' Recorded names whose file no longer exists are dropped from the list but
                        ' stay in the record.
                        If File.Exists(FullFilePath) Then

                            Dim fi As New FileInfo(FullFilePath)

                            ' The positions assume day/month/year and hour:minute:second. Day
                            ' comes from characters 1-2, month from 4-5, year from 7-10, and hour,
                            ' minute and second from characters 1-2, 4-5 and 7-8 of the time.
                            Dim ftsaved As New Date(Val(Mid(ymd, 7, 4)), Val(Mid(ymd, 4, 2)), Val(Mid(ymd, 1, 2)), Val(Mid(h, 1, 2)), Val(Mid(h, 4, 2)), Val(Mid(h, 7, 2)))

                            Dim DiffHeure As Long = DateDiff("s", ftsaved, fi.LastWriteTime)

                            Dim SortKey As String = ""

                            If RadioClassByFiledate.Checked Then
                                ' The fixed-width "yyyyMMddHHmmss" prefix makes plain string
                                ' sorting chronological, and the name that follows orders files
                                ' with the same timestamp.
                                SortKey = Format(fi.LastWriteTime, "yyyyMMddHHmmss") & cText1
                                'Classement par filedate = SortKey est trié sur filedate puis filename
                            Else
                                SortKey = cText1
                                'Classement par filename
                            End If

                            ' Assigning through the key means a name recorded twice keeps only its
                            ' last record line.
                            If (DiffHeure = 0) Then
                                NameList(SortKey) = New exItem(fi.LastWriteTime & " " & cText1, cText1, fi.LastWriteTime, "")
                            Else

                                ' A changed file shows its recorded time and the signed gap in
                                ' minutes; the recorded date is added only when it differs from
                                ' the current one. For example, DiffHeure 600 shows "+ 10 min.",
                                ' and -600 shows "- 10 min.".
                                NameList(SortKey) = New exItem(fi.LastWriteTime & " " & cText1 & " (" & IIf(ymd <> Strings.Left(fi.LastWriteTime, 10), ymd & " ", "") & h & " " & IIf(DiffHeure < 0, "-", "+") & " " & Format(Math.Abs(DiffHeure) / 60, "0") & " min.)", cText1, (ymd & " " & h), fi.LastWriteTime)

                            End If

                        End If
                    End If

                End While

                Dim olditem2 As String = ""
                Dim NamesSort As New List(Of String)

                NamesSort = NameList.Keys.ToList
                ' File rows are always added after the subfolder rows, in key order.
                NamesSort.Sort()

                For Each olditem2 In NamesSort
                    lb.Items.Add(NameList(olditem2))
                Next

                RefreshNbMin()
                LoadPatternsData()
                GestionSysFiles(Dr)
            End If

            ' When none of the saved keys is still present, the first file row is selected
            ' instead.
            If ResetExitemSelection(ListBox2, SavedKeyList) = -1 Then
                ChercheImage()
            End If

            lb.EndUpdate()

            MouseOn()

        End If

    End Sub

    ''' <summary>
    ''' Selects the first row not starting with "&lt;", which is the first file after the subfolder
    ''' rows. When there are no file rows, nothing is selected.
    ''' </summary>
    Sub ChercheImage()
        If ListBox2.Items.Count > 0 Then
            For I As Integer = 0 To ListBox2.Items.Count - 1
                If Strings.Left(ListBox2.Items(I).ToString(), 1) <> "<" Then
                    ListBox2.SelectedIndex = I
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the number of files newly appended to the record. With On Error Resume Next, any
    ''' failing step is skipped and the loop goes on.
    ''' </summary>
    Function EnregistrerDates(ByVal Dr As String, ByVal Lst As ListBox, Optional ByVal bFurtif As Boolean = False) As Long

        Dim cFiles As String
        Dim files() As String
        Dim numFichier As Integer

        '-----------------------------------------------------------
        ' Dr = Folder/Path
        '-----------------------------------------------------------

        On Error Resume Next

        EnregistrerDates = 0
        MouseOff(False, False, False)

        Dim ValFilePath As String
        GestionSysFiles(Dr)

        ValFilePath = Path.Combine(Dr, FILES_TXT)
        cFiles = FileGet(ValFilePath, "ISO-8859-15")

        numFichier = 0
        Dim strList As String = ""

        bStop = False

        If Not bFurtif Then Lst.Items.Add("Enregistrement des dates " & Dr)

        ' Sorting by full path makes new files get appended in name order.
        files = System.IO.Directory.GetFiles(Dr, "*.*")

        If Not files Is Nothing Then

            System.Array.Sort(files)
            Dim FullPath As String

            For Each FullPath In files
                ' bStop is reset above, and it is checked for each file so another handler can
                ' stop a long pass.
                If bStop Then Exit For

                Dim fi As New FileInfo(FullPath)
                Dim FileName As String = Path.GetFileName(FullPath)

                ' A zero position means the name is not yet in the record. The record file itself
                ' and REDATE_INI are never recorded.
                If (ListFilePos(cFiles, FileName) = 0) And FullPath <> ValFilePath And LCase(FileName) <> LCase(REDATE_INI) Then

                    If Not bFurtif Then
                        Lst.Items.Add(New exItem(fi.LastWriteTime & " " & FullPath, FullPath, fi.LastWriteTime))
                        Lst.SelectedIndex = Lst.Items.Count - 1
                    End If

                    ' Each line is the current write time and the bare name. This is the "date
                    ' time name" layout that ChargerDates and AppliquerDecalage read back.
                    cFiles &= fi.LastWriteTime & " " & FileName & vbCrLf

                    If Len(strList) > 0 Then strList &= ","
                    strList &= QuoFile(FileName)

                    numFichier = numFichier + 1

                End If

            Next

        End If

        ' The record is written back only when at least one line was added.
        If numFichier > 0 Then
            'Save Date
            FilePut(ValFilePath, cFiles, "ISO-8859-15")
            EnregistrerDates += numFichier
        Else
            If Not bFurtif Then Lst.Items.Add("Pas de nouveau fichier")
        End If

        If RadioTransfert.Checked Then
            CreationMiniatures(Dr, "*.*", True, Lst, bFurtif)
        End If

        If Not bFurtif Then
            Lst.Items.Add("--------------------------------------------------")
            Lst.SelectedIndex = Lst.Items.Count - 1
        End If

        Lst.ClearSelected()

        GestionSysFiles(Dr)

        MouseOn()

    End Function

    ''' <summary>
    ''' Points to REDATE_INI in the folder shown in LabelPath, which ChargerDates sets; it is empty
    ''' until a folder has been loaded.
    ''' </summary>
    Function iniFile() As String
        Dim p As String = LabelPath.Text
        iniFile = Path.Combine(p, REDATE_INI)
    End Function

    ''' <summary>
    ''' The offset is added to the recorded date and not to the file's current one, so it is
    ''' absolute and not cumulative. For example, with a recorded time of 10:00:00 and NbMin 90, the
    ''' file gets 11:30:00, and applying 90 again still gives 11:30:00.
    ''' </summary>
    Sub AppliquerDecalage(ByVal NbMin As Integer)

        On Error Resume Next

        Dim p As String = LabelPath.Text
        Dim x As exItem

        Dim ValFilePath As String = Path.Combine(p, FILES_TXT)
        Dim cFiles = FileGet(ValFilePath, "ISO-8859-15")

        Dim xPos As Integer
        Dim xBefore As Integer
        Dim numFichier As Integer

        numFichier = 0

        bStop = False

        For ind = 0 To ListBox2.SelectedItems.Count - 1

            x = ListBox2.SelectedItems(ind)

            If bStop Then Exit For

            Dim FullFilePath As String = Path.Combine(p, x.Key)
            Dim fi As New FileInfo(FullFilePath)
            Dim FileName As String = Path.GetFileName(FullFilePath)

            Dim FileName1 = LCase(FileName)

            If FileName1 <> LCase(FILES_TXT) And FileName1 <> LCase(REDATE_INI) Then

                xPos = ListFilePos(cFiles, FileName)

                If xPos > 0 Then

                    ' Finds the start of the record line holding the name. When no CRLF comes
                    ' before it, InStrRev returns 0, giving 2, which is corrected to 1 for the
                    ' first line.
                    xBefore = InStrRev(cFiles, vbCrLf, xPos) + 2

                    If xBefore = 2 Then xBefore = 1

                    ' Takes the text between the line start and the name, which is the "date time
                    ' " prefix, and CDate then parses it.
                    Dim ymd = Mid$(cFiles, xBefore, xPos - xBefore)

                    Dim dateModif As Date = DateAdd("n", NbMin, CDate(ymd))

                    ' Files already at the target date are skipped and not counted, and so are
                    ' files whose date cannot be written; fi keeps the date read before.
                    If dateModif <> fi.LastWriteTime Then
                        Err.Clear()
                        File.SetLastWriteTime(FullFilePath, dateModif)
                        If Err.Number = 0 Then

                            ' Keeps the applied minute count for this file under the [Files]
                            ' section of REDATE_INI.
                            WritePrivateProfileString("Files", FileName, TextBoxNbMin.Text, iniFile)

                            ListBox2.Items.Add(New exItem(FullFilePath & " " & fi.LastWriteTime & " --> " & dateModif, FullFilePath, fi.LastWriteTime, dateModif))
                            numFichier = numFichier + 1

                        End If
                    End If

                End If

            End If

        Next

        If numFichier > 0 Then
            'Save Date
            FilePut(ValFilePath, cFiles, "ISO-8859-15")
            ListBox2.Items.Add(New exItem("Nombre de fichiers re-datés : " & numFichier))
        Else
            ListBox2.Items.Add(New exItem("Pas de fichier à re-dater"))
        End If

    End Sub

    ''' <summary>
    ''' Records new files for every folder selected in ListBox3, logging into ListBox2. Only when a
    ''' single folder is selected, its dates are then listed below the log and the earlier file
    ''' selection is restored.
    ''' </summary>
    Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim SavedKeyList As New List(Of String)
        Dim multi As Integer = ListBox3.SelectedIndices.Count

        MouseOff(False, False, False)

        If multi = 1 Then
            SaveExitemSelection(ListBox2, SavedKeyList)
        End If

        ListBox2.Items.Clear()

        Dim I As Integer

        For I = 0 To ListBox3.SelectedIndices.Count - 1
            Dim Dir As String = ListBox3.SelectedItems(I)
            EnregistrerDates(Dir, ListBox2)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
        Next

        If multi = 1 Then
            ' Passing False keeps the log rows, so the date rows are appended after them.
            ChargerDates(ListBox3.Text, False, 0)

            If ResetExitemSelection(ListBox2, SavedKeyList) = -1 Then
                ChercheImage()
            End If

        End If

        MouseOn()

    End Sub

    ''' <summary>
    ''' Lets the user choose the DirDates folder and stores the choice with RegSetValue. A cancelled
    ''' dialog changes nothing.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs)

        Dim rep As DialogResult

        FolderBrowserDialog1.SelectedPath = getExistDir(DirDates)
        rep = FolderBrowserDialog1.ShowDialog(Me)
        If rep = Windows.Forms.DialogResult.OK Then
            DirDates = FolderBrowserDialog1.SelectedPath
            RegSetValue("DirDates", DirDates)
        End If

    End Sub

    Sub CalcNbMin(Optional ByVal ShowErr As Boolean = True)

        On Error Resume Next

        Dim d1 = CleanDate(MaskedTextBox1.Text, ShowErr)

        If d1 <> "" Then

            Dim d2 = CleanDate(MaskedTextBox2.Text, ShowErr)

            If d2 <> "" Then

                ' The result is the signed number of minutes from the first box to the second. For
                ' example, 10:00 to 11:30 gives 90 and the reverse gives -90. Nothing is written
                ' unless both dates are valid.
                Dim Nb As Integer = DateDiff("n", d1, d2)
                TextBoxNbMin.Text = Nb

            End If

        End If

    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        CalcNbMin()
    End Sub

    ''' <summary>
    ''' Returns the date text with the mask's "_" placeholders and "/ " pairs removed when CDate
    ''' accepts it, and "" otherwise. dTest keeps the typed text for the error message.
    ''' </summary>
    Function CleanDate(ByVal d As String, Optional ByVal ShowErr As Boolean = True) As String

        On Error Resume Next

        Dim dTest As String = Trim(d)

        d = Replace(d, "_", "")
        d = Replace(d, "/ ", "")
        d = Trim(d)

        Dim dt As Date = CDate(d)
        If Err.Number = 0 Then
            CleanDate = d
            Exit Function
        Else
            If ShowErr Then
                ' A mask left blank reduces to "" or ":", which is reported as a missing date
                ' rather than an invalid one.
                If d = "" Or d = ":" Then
                    MsgBox("La date n'est pas renseignée")
                Else
                    MsgBox("La date " & dTest & " est invalide")
                End If
            End If
            CleanDate = ""
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' The list is cleared before reloading, so ChargerDates finds no selection to restore. The
    ''' saved indices are reapplied afterwards and match the same files only if the reload gives the
    ''' same row order.
    ''' </summary>
    Sub AppliquerDecalageEx1(ByVal Nb As Integer)
        MouseOff(False, False, False)

        'Sauvegarde de la sélection actuelle :
        Dim items(ListBox2.SelectedIndices.Count - 1) As Object
        ListBox2.SelectedIndices.CopyTo(items, 0)

        'Application du nouveau décalage:
        AppliquerDecalage(Nb)

        'Rechargement de la liste des dates des fichiers
        'en utilisant le nouveau décalage
        ListBox2.Items.Clear()
        ChargerDates(LabelPath.Text, False, 0)

        'Réaffichage de la sélection initiale des fichiers
        For y As Integer = 0 To items.Count - 1
            ListBox2.SetSelected(items(y), True)
        Next
        MouseOn()
    End Sub

    ''' <summary>
    ''' Rows that are not exItem objects fail the assignment; the error is skipped and x stays
    ''' Nothing, which is why x is reset on each pass.
    ''' </summary>
    Sub SaveExitemSelection(ByVal lb As ListBox, ByVal keyList As List(Of String))

        On Error Resume Next

        Dim x As exItem

        keyList.Clear()

        For I = 0 To lb.Items.Count - 1

            On Error Resume Next

            x = Nothing
            x = lb.Items.Item(I)
            If Not (x Is Nothing) Then
                If lb.GetSelected(I) Then
                    keyList.Add(x.Key)
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Scanning from the bottom leaves LastFound at the topmost match, and that row is selected
    ''' again last. Returns -1 when no key matches.
    ''' </summary>
    Function ResetExitemSelection(ByVal lb As ListBox, ByVal keyList As List(Of String)) As Integer

        On Error Resume Next

        Dim x As exItem

        Dim LastFound As Integer = -1

        gNoResetDates = True
        lb.ClearSelected()

        For I = lb.Items.Count - 1 To 0 Step -1

            x = Nothing
            x = lb.Items.Item(I)
            If Not (x Is Nothing) Then
                If keyList.Contains(x.Key) Then
                    lb.SetSelected(I, True)
                    LastFound = I
                End If
            End If
        Next
        gNoResetDates = False
        If Not LastFound = -1 Then

            lb.SetSelected(LastFound, True)

        End If

        Return LastFound

    End Function

    ''' <summary>
    ''' Same as SaveExitemSelection, but it keys rows by their displayed text, so it also works for
    ''' plain string rows.
    ''' </summary>
    Sub SaveItemSelection(ByVal lb As ListBox, ByVal keyList As List(Of String))

        On Error Resume Next

        keyList.Clear()

        For I = 0 To lb.Items.Count - 1

            On Error Resume Next

            If lb.GetSelected(I) Then
                keyList.Add(lb.Items.Item(I).ToString)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Matches rows by displayed text. Like ResetExitemSelection, it returns the topmost match or
    ''' -1.
    ''' </summary>
    Function ResetItemSelection(ByVal lb As ListBox, ByVal keyList As List(Of String)) As Integer

        On Error Resume Next

        Dim LastFound As Integer = -1

        gNoResetDates = True
        lb.ClearSelected()

        For I = lb.Items.Count - 1 To 0 Step -1

            If keyList.Contains(lb.Items.Item(I).ToString) Then
                lb.SetSelected(I, True)
                LastFound = I
            End If

        Next
        gNoResetDates = False
        If Not LastFound = -1 Then

            lb.SetSelected(LastFound, True)

        End If

        Return LastFound

    End Function

    ''' <summary>
    ''' ChargerDates clears the list by default, so the per-file log from AppliquerDecalage is
    ''' replaced. The selection is restored by key.
    ''' </summary>
    Sub AppliquerDecalageEx(ByVal Nb As Integer)

        MouseOff(False, False, False)

        'Application du nouveau décalage:
        AppliquerDecalage(Nb)

        'Rechargement de la liste des dates des fichiers
        'en utilisant le nouveau décalage
        ChargerDates(LabelPath.Text)

        MouseOn()

    End Sub

    Private Sub ButtonApplyDecal_Click(sender As Object, e As EventArgs) Handles ButtonApplyDecal.Click
        AppliquerDecalageEx(myval(TextBoxNbMin.Text))
    End Sub

    ''' <summary>
    ''' Resets the two date boxes, the picture preview and its caption, and disables the picture
    ''' button.
    ''' </summary>
    Sub RefreshNbMin()
        On Error Resume Next
        MaskedTextBox1.Text = "" : MaskedTextBox2.Text = ""
        PictureBox2.Image = Nothing : LabelImgNom.Text = ""
        ButtonShowPic2.Enabled = False
    End Sub

    Private Sub TextBoxPattern_TextChanged(sender As Object, e As EventArgs)
        RefreshNbMin()
    End Sub

    Private Sub TextBoxNbMin_TextChanged(sender As Object, e As EventArgs) Handles TextBoxNbMin.TextChanged

    End Sub

    Private Sub TabPage4_Click(sender As Object, e As EventArgs) Handles TabPage4.Click

    End Sub

    ''' <summary>
    ''' A "&lt;ext&gt;" row adjusts m_CountExt. A "&lt;dir&gt;" row's Key holds its child count, and
    ''' its new state is copied to that many following rows; for example, Key "3" at index 5 sets
    ''' rows 6 to 8, each of which raises this event again.
    ''' </summary>
    Private Sub ListBox1_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListBox1.ItemCheck

        Dim x As exItem = Nothing
        On Error Resume Next
        x = ListBox1.Items(e.Index)

        If Err.Number = 0 And Not x Is Nothing Then

            If x.Tag = "<ext>" Then
                m_CountExt += IIf(e.NewValue <> CheckState.Unchecked, 1, -1)
            ElseIf x.Tag = "<dir>" Then

                For y As Integer = e.Index + 1 To e.Index + Val(x.Key)
                    ListBox1.SetItemCheckState(y, IIf(e.NewValue <> CheckState.Unchecked, CheckState.Checked, CheckState.Unchecked))
                Next

            Else
                ' A file row for which getFileFromList returns nothing cannot be checked, and its
                ' count is left unchanged.
                Dim itemvalue1 As String = getFileFromList(False, ListBox1.Items(e.Index))
                If itemvalue1 = "" Then
                    e.NewValue = CheckState.Unchecked
                Else
                    m_CountFiles += IIf(e.NewValue <> CheckState.Unchecked, 1, -1)
                End If
            End If

            ShowCount(False)
        Else
            ' A row that is not a readable exItem is always forced unchecked.
            e.NewValue = CheckState.Unchecked
        End If

    End Sub

    Private Sub ListBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox1.KeyPress
        ' Every typed character is replaced with a null character.
        e.KeyChar = vbNullChar
    End Sub

    Private Sub ListBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles ListBox1.MouseUp
        ShowCount(False)
    End Sub

    ''' <summary>
    ''' Does nothing while bGen is True. Each show button, and its folder button, is enabled only
    ''' when its path exists on disk.
    ''' </summary>
    Sub EnableShowSrcDest()
        If bGen = False Then
            Dim vsrc As String = getFileFromList(False, Nothing)
            Dim vdest As String = getFileFromList(True, Nothing)

            ButtonShowSrc.Enabled = vsrc <> "" And File.Exists(vsrc)
            ButtonShowDest.Enabled = vdest <> "" And File.Exists(vdest)
            ButtonShowSrcDir.Enabled = ButtonShowSrc.Enabled
            ButtonShowDestDir.Enabled = ButtonShowDest.Enabled

            If vdest = "<dir>" Then
                ShowFile(2)
            Else
                ShowFile(1)
            End If
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        EnableShowSrcDest()
    End Sub

    ''' <summary>
    ''' Switches TabControl2 to TabPage4.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        On Error Resume Next
        TabControl2.SelectedTab = TabPage4

    End Sub

    Private Sub ButtonShowDest_Click(sender As Object, e As EventArgs) Handles ButtonShowDest.Click
        ShowFileFromList(True, False)
    End Sub

    Private Sub RadioButtonDest_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonDest.CheckedChanged
        ShowFile(1)
    End Sub

    Private Sub RadioButtonSrc_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonSrc.CheckedChanged
        ShowFile(1)
    End Sub

    Private Sub TabPage3_Click(sender As Object, e As EventArgs) Handles TabPage3.Click

    End Sub

    Private Sub LabelRep_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub LabelRep_TextChanged(sender As Object, e As EventArgs)

    End Sub
End Class
