' Event handlers of a form that copies, moves or checks files from a source folder to a target
' folder, and lets the user browse the target and set date offsets. Choosing a folder in CbbSource
' or CbbDest goes through UpdateDirInfos, which saves the path in the registry, describes its
' drive and may reset earlier results. ChargerReps fills ListBox3 with the target's subfolders.
' Selecting one loads ListBox2 through ChargerDates, and a ListBox2 selection shows a preview and
' fills the two date boxes that ButtonNewDate turns into a minute offset. Drive insert and eject
' events are stored in m_ fields by ep_Notification and handled later by Timer1_Tick.
Imports Microsoft.Win32
Imports System.IO
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Drawing.Image
Imports System.Runtime.Remoting.Channels
Imports System.Web
Imports System.Media
Imports System.Timers
Imports System.Management
Imports Microsoft.VisualBasic.CallType

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the folder panel for ref. ListBox3 gets a parent entry and the subfolders, and
    ''' ChooseDir, if given, is selected. Example: ref "D:\Photos\2009 &lt;parent&gt;" lists
    ''' D:\Photos\2009 and then selects the entry equal to ListBox3.Tag, the folder shown before, so
    ''' going up keeps the folder you came from highlighted.
    ''' </summary>
    Sub ChargerReps(ByVal ref As String, Optional ByVal ChooseDir As String = "")
        'traites la Listbox
        Dim SubDirs() As Object
        Dim bParent As Boolean
        On Error GoTo Err_Handler
        ' Every exit must reach MouseOn, on the normal path and in Err_Handler, or the cursor
        ' stays switched off.
        MouseOff(False, False, False)
        ' A " <parent>" suffix marks the entry added below that leads back up one level. It is
        ' stripped to get the real path, and bParent then lets the listing refresh even when that
        ' parent has no subfolders to descend into.
        bParent = InStr(1, ref, "<parent>", CompareMethod.Text) <> 0
        If bParent Then
            ref = Replace(ref, " <parent>", "")

        End If

        Select Case ref

            Case ""

            Case Else

                ' Throws for a missing or unreadable folder. The handler then shows the message
                ' and nothing is cleared.
                SubDirs = Directory.GetDirectories(ref)
        End Select

        Dim bContinue As Boolean
        bContinue = True
        Dim i As Integer
        ' A folder with no subfolders, or whose only subfolder is ThumbDir, is a leaf. The current
        ' listing is kept rather than replaced by an empty one. When ref is empty, SubDirs stays
        ' Nothing and the lists are still cleared.
        If (Not SubDirs Is Nothing) Then
            If SubDirs.Count = 0 Then
                bContinue = False
            Else
                If SubDirs.Count = 1 Then
                    If Path.GetFileName(SubDirs(0)) = ThumbDir Then
                        bContinue = False
                    End If
                End If
            End If
        Else
            bContinue = True
        End If
        If bContinue Or bParent Then
            LabelRoot.Text = CbbDest.Text
            LabelPath.Text = ref
            ListBox3.Items.Clear()
            ListBox2.Items.Clear()
            ' Clears the rename panel and the preview, because both belong to the previous
            ' listing.
            LabelDescriptionRep.Text = "Renommer ..."
            ButtonNewDescOK.Enabled = False
            TextBoxDescriptionRep.Text = ""
            TextBoxDescriptionRep.Tag = ""
            ShowFileEx("", PictureBox2, LabelImgNom, LabelFileTitle2, ButtonMiniatures2, PictureBoxMovie2, ButtonShowPic2, Nothing, 2, "", "")
            ' The parent entry is only added below the target root, and it is compared as an exact
            ' string. Example: CbbDest "D:\Photos" and ref "D:\Photos\2009" add "D:\Photos
            ' <parent>".
            If ref <> CbbDest.Text Then
                ListBox3.Items.Add(Path.GetDirectoryName(ref) & " <parent>")
            End If

            If (Not SubDirs Is Nothing) Then
                If SubDirs.Count > 0 Then

                    For i = 0 To SubDirs.Count - 1
                        If Path.GetFileName(SubDirs(i)) <> ThumbDir Then
                            ListBox3.Items.Add(SubDirs(i))
                        End If
                    Next

                    ' Setting SelectedIndex raises ListBox3_SelectedIndexChanged, which loads that
                    ' folder's contents into ListBox2.
                    For i = 0 To ListBox3.Items.Count - 1
                        If bParent Then
                            If ListBox3.Items(i).ToString = ListBox3.Tag Then
                                ListBox3.SelectedIndex = i
                                Exit For
                            End If
                        Else
                            If ChooseDir <> "" Then
                                If ListBox3.Items(i).ToString = ChooseDir Then
                                    ListBox3.SelectedIndex = i
                                    Exit For
                                End If
                            End If
                        End If
                    Next

                    ' Tag is set only after the selection loop, so during a parent jump the loop
                    ' still compares against the child folder shown before. It is left unchanged
                    ' when the folder has no subfolders.
                    ListBox3.Tag = ref
                End If
            End If

        End If

        MouseOn()

        Exit Sub
Err_Handler:
        MsgBox(Err.Description)
        MouseOn()

    End Sub
    ''' <summary>
    ''' For the parent entry, ChargerReps removes the suffix and goes up. For any other entry it
    ''' goes down into the selected folder.
    ''' </summary>
    Private Sub ListBox3_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox3.MouseDoubleClick
        ChargerReps(ListBox3.Text)

    End Sub

    ''' <summary>
    ''' Each change of the selected subfolder reloads the ListBox2 contents for that folder.
    ''' </summary>
    Private Sub ListBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox3.SelectedIndexChanged
        ChargerDates(ListBox3.Text, True, 0)
    End Sub
    Private Sub LabelDest_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ChargerReps(CbbDest.Text)
    End Sub
    ''' <summary>
    ''' Turns all include and exclude editing controls on or off together. ResetSource calls it with
    ''' False.
    ''' </summary>
    Sub EnableButtons(ByVal b As Boolean)
        ButtonInclAdd.Enabled = b
        ButtonInclDel.Enabled = b
        ButtonExclAdd.Enabled = b
        ButtonExclDel.Enabled = b
        RadioExtensions.Enabled = b
    End Sub
    ''' <summary>
    ''' Appends to ListBox1 an include header, one exItem per extension in ComboBoxFiltre, an
    ''' exclude header, the exclude extensions and a closing line. The headers are plain strings,
    ''' not exItem, so CheckAllItems skips them.
    ''' </summary>
    Sub ShowIncExl()
        Dim key2, infos, typ As String
        ListBox1.Items.Add("-- Types de fichiers à inclure -------------------------------------")
        If Trim(ComboBoxFiltre.Text) <> "" Then
            Dim st() As String
            Dim t As String

            Dim s As String
            Dim tmp As String
            ' Filters are separated by semicolons and sorted, so "*.jpg;*.avi" is listed with avi
            ' first.
            st = Split(ComboBoxFiltre.Text, ";")
            Array.Sort(st)
            For Each t In st
                tmp = t
                key2 = ExtractAtom(tmp, ".") ' extension as key
                ' Whatever ExtractAtom leaves in tmp gets a leading dot. That value is the item
                ' key and the name shown.
                s = "." & tmp
                infos = ExtensionInfos(s, False, "") 'infos from key
                tmp = infos
                ' The type is the trimmed text before the first "-" of the extension description.
                ' CheckAllItems compares it with ComboBoxTypes.
                typ = Trim(ExtractAtom(tmp, "-"))
                ListBox1.Items.Add(New exItem(s & " (" & infos & ")", s, "", typ))
            Next
        Else
            ' An empty include filter means every file, shown as "<Tous>" with key "*.*".
            ListBox1.Items.Add(New exItem("<Tous>", "*.*", "", ""))
        End If
        ListBox1.Items.Add("-- Types de fichiers à exclure -------------------------------------")

        If ComboBoxFiltreExclude.Text <> "" Then
            Dim st() As String
            Dim t As String

            Dim s As String
            Dim tmp As String
            st = Split(ComboBoxFiltreExclude.Text, ";")
            Array.Sort(st)
            For Each t In st
                tmp = t
                key2 = ExtractAtom(tmp, ".") ' extension as key
                s = "." & tmp
                infos = ExtensionInfos(s, False, "") 'infos from key
                tmp = infos
                typ = Trim(ExtractAtom(tmp, "-"))
                ListBox1.Items.Add(New exItem(s & " (" & infos & ")", s, "", typ))
            Next
        Else
            ' An empty exclude filter adds a placeholder with an empty key.
            ListBox1.Items.Add(New exItem("<Aucuns>", "", "", ""))
        End If
        ListBox1.Items.Add("--------------------------------------------------------------------")

    End Sub
    ''' <summary>
    ''' Puts the form back to its state before any detection: copy mode, empty ListBox1, editing
    ''' buttons off and the prompt in LabelCount. Resume Next lets the remaining steps run if one
    ''' fails.
    ''' </summary>
    Sub ResetSource()
        'all actions for a source refresh
        On Error Resume Next
        Listbox1Clear(True)
        RadioCopier.Checked = True
        RadioDeplacer.Checked = False
        EnableShowSrcDest()
        EnableButtons(False)
        ShowCount(True)
    End Sub
    ''' <summary>
    ''' Applies Path to CbbSource or CbbDest. It saves it under the registry name "Source" or
    ''' "Target" and writes a drive description into that combo's label. For any other combo the
    ''' registry name is empty and the source label and icon are used.
    ''' </summary>
    Public Sub UpdateDirInfos(ByVal cbb As ComboBox, ByVal Path As String, Optional ByVal bResetSource As Boolean = False, Optional ByVal FlashLabelIE As String = "")
        On Error GoTo Err_Handler
        Dim i As Integer
        Dim RegName As String = ""
        Dim VolumeLabel As String = ""
        Dim ImageDrive As Button
        Dim LabelDetect2 As Label = LabelDetect
        ImageDrive = ImageDriveSrc
        If cbb Is CbbSource Then
            RegName = "Source"
            LabelDetect2 = LabelDetect
            ImageDrive = ImageDriveSrc
            If bResetSource Then ResetSource()
        End If
        If cbb Is CbbDest Then
            RegName = "Target"
            LabelDetect2 = LabelDetectDest
            ImageDrive = ImageDriveDest
            If bResetSource Then ResetSource()
        End If

        ' cbb.Text is set here, which raises SelectedIndexChanged. The Focused test in those
        ' handlers keeps this from looping back.
        cbb.Text = Path
        RegSetValue(RegName, cbb.Text)
        ' "<Erreur>" stays in the label when no DriveInfo can be built from the first two
        ' characters of Path.
        VolumeLabel = "<Erreur>"
        LabelDetect2.Text = VolumeLabel
        ' DriveInfo throws for roots it cannot parse, such as the "\\" of a network path. DriveInf
        ' then stays Nothing and the icon falls back to index 0.
        On Error Resume Next
        Dim DriveInf As DriveInfo = New DriveInfo(Strings.Left(Path, 2))
        On Error GoTo Err_Handler
        i = 0
        If Not DriveInf Is Nothing Then
            If DriveInf.IsReady Then
                VolumeLabel = DriveInf.VolumeLabel
                Dim DriveTypeText As String = ""
                ' The DriveType value doubles as the icon index in ImageDrive's image list.
                ' Unknown types and drives that are not ready use 0.
                i = DriveInf.DriveType
                Select Case DriveInf.DriveType
                    Case DriveType.Unknown
                        DriveTypeText = "Disque Inconnu"
                    Case DriveType.NoRootDirectory
                        DriveTypeText = "Disque sans racine"
                    Case DriveType.Removable
                        DriveTypeText = "Disque amovible"
                    Case DriveType.Fixed
                        DriveTypeText = "Disque interne"
                    Case DriveType.Network
                        DriveTypeText = "Disque réseau"
                    Case DriveType.CDRom
                        DriveTypeText = "CD-ROM"
                    Case DriveType.Ram
                        DriveTypeText = "Disque RAM"
                    Case Else
                        DriveTypeText = "Disque inconnu"
                        i = 0
                End Select
                ' Example: a 536870912000-byte NTFS drive with 134217728000 bytes free, labelled
                ' DATA, gives "D: DATA (Disque interne - NTFS - 500.00 Go - 25 % libre)".
                LabelDetect2.Text = Strings.Left(DriveInf.Name, 2) & " " & VolumeLabel & " (" & DriveTypeText & " - " & DriveInf.DriveFormat & " - " & Strings.Format(DriveInf.TotalSize / 1024 / 1024 / 1024, "0.00") & " Go - " & Strings.Format(DriveInf.TotalFreeSpace / DriveInf.TotalSize * 100, "0") & " % libre)"

            Else

                LabelDetect2.Text = "<Lecteur " & Strings.Left(DriveInf.Name, 2) & " Non pret>"


            End If
        End If
        ImageDrive.ImageIndex = i
        ImageDrive.Refresh()

        cbb.Refresh()
        ImageTraitement()
        ' "I" (insertion) flashes green and "E" (ejection) flashes red. Both always flash
        ' LabelDetect, the source label, whichever combo was updated.
        If FlashLabelIE = "I" Then

            FlashLabel(LabelDetect, 0.2, 4, Color.White, Color.Green)
        End If
        If FlashLabelIE = "E" Then
            FlashLabel(LabelDetect, 0.2, 4, Color.White, Color.Red)

        End If
        ' If the target drive cannot be read, the folder panel is emptied through ChargerReps("").
        If LabelDetect2.Text = "<Erreur>" Then
            If cbb Is CbbDest Then ChargerReps("")
        End If
        Exit Sub

Err_Handler:
        MsgBox(Err.Description)
        ' After an error the message is shown and execution continues at the next statement, so
        ' the remaining label and icon updates still run.
        Resume Next
    End Sub

    Private Sub CbbSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbbSource.SelectedIndexChanged
        ' Only a change made by the user is acted on. UpdateDirInfos sets cbb.Text itself, and
        ' reacting to that would loop. Under Mono a combo whose list is opened takes no focus.
        If CbbSource.Focused Or CbbSource.DroppedDown Then
            Dim s As String = CbbSource.Text
            ' The browse entry opens the folder dialog. Cancelling puts back the previous text.
            If s = BROWSE_ITEM Then
                FolderBrowserDialog1.SelectedPath = getExistDir(CbbSource.OldText)
                Dim res As DialogResult = FolderBrowserDialog1.ShowDialog(Me)
                If res = Windows.Forms.DialogResult.OK Then
                    UpdateDirInfos(CbbSource, FolderBrowserDialog1.SelectedPath, True)
                Else
                    CbbSource.Text = CbbSource.OldText
                End If
            Else
                UpdateDirInfos(CbbSource, CbbSource.Text, True)

            End If
        End If
    End Sub
   

    ''' <summary>
    ''' Same flow as CbbSource. When a folder is typed or picked from the list, the target folder
    ''' panel is also reloaded.
    ''' </summary>
    Private Sub CbbDest_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbbDest.SelectedIndexChanged
        If CbbDest.Focused Or CbbDest.DroppedDown Then
            Dim s As String = CbbDest.Text
            If s = BROWSE_ITEM Then
                FolderBrowserDialog1.SelectedPath = getExistDir(CbbDest.OldText)
                Dim res As DialogResult = FolderBrowserDialog1.ShowDialog(Me)
                If res = Windows.Forms.DialogResult.OK Then
                    CbbDest.Text = FolderBrowserDialog1.SelectedPath
                    UpdateDirInfos(CbbDest, FolderBrowserDialog1.SelectedPath, True)
                Else
                    CbbDest.Text = CbbDest.OldText
                End If
            Else
                UpdateDirInfos(CbbDest, CbbDest.Text, True)
                ChargerReps(CbbDest.Text)
            End If
        Else



        End If
    End Sub
    ''' <summary>
    ''' Changing the pattern recalculates the minute offset shown.
    ''' </summary>
    Private Sub CbbPattern_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbbPattern.SelectedIndexChanged
        RefreshNbMin()
    End Sub
    ''' <summary>
    ''' Returns the Tag of the selected ListBox2 item, which holds its date text. With nothing
    ''' selected, reading e.Tag fails, Resume Next skips it and "" is returned.
    ''' </summary>
    Function getDateFromList()
        On Error Resume Next
        Dim D As String
        Dim e As exItem = ListBox2.SelectedItem
        D = ""
        D = e.Tag

        getDateFromList = D
    End Function
    ''' <summary>
    ''' Copies the selected file's date into the first date box.
    ''' </summary>
    Private Sub BtnDate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDate1.Click
        MaskedTextBox1.Text = getDateFromList()
    End Sub
    Private Sub BtnDate2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDate2.Click
        MaskedTextBox2.Text = getDateFromList()
    End Sub

    Public Function getFileFromList2() As String
        ' With nothing selected, or a folder row, the error is ignored and nothing is returned.
        On Error Resume Next
        Dim e As exItem = ListBox2.SelectedItem
        getFileFromList2 = e.Key
    End Function
    ''' <summary>
    ''' Uses the selected ListBox2 entry's key (its file name) as the pattern text.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        CbbPattern.Text = getFileFromList2()
    End Sub
    ''' <summary>
    ''' Verify mode selects the source side, and every other mode selects the target side.
    ''' </summary>
    Sub AutoCheckRadioSrcDest()
        If RadioVerifier.Checked Then
            RadioButtonSrc.Checked = True
        Else

            RadioButtonDest.Checked = True

        End If
    End Sub
    Private Sub RadioVerifier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioVerifier.CheckedChanged
        ImageTraitement()
    End Sub

    ''' <summary>
    ''' Sets Button1's icon index and caption from the mode: 5 for verify, 1 for copy and 2 for
    ''' move. The drive is the first two characters of each path, so "D:\Photos" shows as "D:".
    ''' </summary>
    Sub ImageTraitement()
        If RadioVerifier.Checked Then
            Button1.ImageIndex = 5
            Button1.Text = "Détecter les fichier à " & IIf(RadioCopier.Checked, "copier", "déplacer ou à effacer ") & vbCrLf & "de " & Strings.Left(CbbSource.Text, 2) & " vers " & Strings.Left(CbbDest.Text, 2)

        Else
            If RadioCopier.Checked Then
                Button1.ImageIndex = 1
                Button1.Text = "Copier les fichiers de " & Strings.Left(CbbSource.Text, 2) & " vers " & Strings.Left(CbbDest.Text, 2)
            Else
                Button1.ImageIndex = 2
                Button1.Text = "Déplacer / effacer les fichiers " & vbCrLf & "de " & Strings.Left(CbbSource.Text, 2) & " vers " & Strings.Left(CbbDest.Text, 2)
            End If
        End If

        Button1.Refresh()
    End Sub
    Private Sub RadioTransfert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioTransfert.CheckedChanged
        ImageTraitement()
    End Sub
    ''' <summary>
    ''' ListBox2 rows wrapped in angle brackets are subfolders. "&lt;2009&gt;" becomes "2009" and is
    ''' joined to the ListBox3 selection, for example "D:\Photos\2009". ChargerReps then lists that
    ''' selection's subfolders and selects the new one, so ListBox2 shows its contents.
    ''' </summary>
    Private Sub ListBox2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.DoubleClick
        Dim Dir As String
        Dir = ListBox3.Text
        If Strings.Left(ListBox2.Text, 1) = "<" Then
            Dim Sel As String
            Sel = Mid(ListBox2.Text, 2)
            Sel = Strings.Left(Sel, Len(Sel) - 1)
            Dim Total As String
            Total = Path.Combine(Dir, Sel)
            ShowFileEx("", PictureBox2, LabelImgNom, LabelFileTitle2, ButtonMiniatures2, PictureBoxMovie2, ButtonShowPic2, Nothing, 2, "", "")
            ChargerReps(Path.GetDirectoryName(Total), Total)
        End If

    End Sub
    ''' <summary>
    ''' gNoResetDates, while set, stops a selection from overwriting the date boxes and the preview.
    ''' </summary>
    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        On Error Resume Next
        Dim s As String
        If gNoResetDates Then Exit Sub
        s = ""
        Dim e2 As exItem = ListBox2.SelectedItem
        RefreshNbMin()
        If Not e2 Is Nothing Then
            ' The file path is built from the folder in LabelPath and the item key. ButtonShowPic2
            ' stays disabled when no file exists there, as for a folder row.
            s = Path.Combine(LabelPath.Text, e2.Key)
            ShowFileEx(s, PictureBox2, LabelImgNom, LabelFileTitle2, ButtonMiniatures2, PictureBoxMovie2, ButtonShowPic2, Nothing, 2, "", "")
            ButtonShowPic2.Enabled = File.Exists(s)
            ' Tag fills the first date box and typ the second. ButtonNewDate later compares these
            ' two.
            MaskedTextBox1.Text = e2.Tag
            MaskedTextBox2.Text = e2.typ
        Else
            ShowFileEx("", PictureBox2, LabelImgNom, LabelFileTitle2, ButtonMiniatures2, PictureBoxMovie2, ButtonShowPic2, Nothing, 2, "", "")

        End If
    End Sub

    ''' <summary>
    ''' Needs exactly one selected item. The offset is Date2 minus Date1 in minutes. Example:
    ''' "01/09/2009 10:00" and "01/09/2009 11:30" give 90, which is shown in TextBoxNbMin and passed
    ''' to AppliquerDecalageEx.
    ''' </summary>
    Private Sub ButtonNewDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewDate.Click
        Dim Date1 As String
        Dim Date2 As String
        Dim Result As Integer
        If ListBox2.SelectedIndices.Count = 1 Then
            MouseOff(False, False, False)
            Date1 = getDateFromList()
            ' Nothing is changed unless both the stored date and the cleaned second date are
            ' non-empty.
            If Date1 <> "" Then
                Date2 = CleanDate(MaskedTextBox2.Text, True)
                If Date2 <> "" Then
                    MaskedTextBox1.Text = Date1
                    Result = DateDiff("n", Date1, Date2)
                    TextBoxNbMin.Text = Result
                    AppliquerDecalageEx(Result)
                End If
            End If
            MouseOn()
        Else
            MsgBox("Il faut délectionner une seule image")
        End If
    End Sub
    ''' <summary>
    ''' Lines LabelPath up with the right edge of ListBox3 inside SplitContainer2. Size, splitter,
    ''' visibility and tab events all call it.
    ''' </summary>
    Public Sub SplitPos()
        LabelPath.Left = SplitContainer2.Left + ListBox3.Width

    End Sub
    Private Sub SplitContainer2_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer2.SizeChanged
        SplitPos()
    End Sub

    Private Sub SplitContainer2_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer2.SplitterMoved
        SplitPos()
    End Sub

    ''' <summary>
    ''' Detection results depend on the mode, so switching mode clears them and updates Button1.
    ''' </summary>
    Private Sub RadioCopier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioCopier.CheckedChanged
        Listbox1Clear(True)

        ImageTraitement()
    End Sub
    Private Sub RadioDeplacer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioDeplacer.CheckedChanged
        Listbox1Clear(True)
        ImageTraitement()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Explorers.ProcessCreate("/select, d:\@Photos\2009\01-09 Lunettes\IMG_3528.JPG")
    End Sub

    ''' <summary>
    ''' Only records the notification and raises m_Notification. The work is done later in
    ''' Timer1_Tick.
    ''' </summary>
    Private Sub ep_Notification(ByVal Type As String, ByVal Name As String, ByVal Caption As String, ByVal Drive As String) Handles ep.Notification
        m_Type = Type
        m_Name = Name
        m_Caption = Caption
        m_Drive = Drive
        m_Notification = True
    End Sub
    ''' <summary>
    ''' Handles a recorded drive event. "I" is an insertion and any other type is treated as an
    ''' ejection. A drive given as "E:" becomes "E:\".
    ''' </summary>
    Sub Ep_Notification2(ByVal Type As String, ByVal Name As String, ByVal Caption As String, ByVal Drive As String)
        On Error Resume Next
        If Microsoft.VisualBasic.Right(Drive, 1) = ":" Then Drive = Drive & "\"

        Dim s As String = ""

        If Type = "I" Then
            s = "Insertion "
            If Drive <> "" Then
                Dim b As Boolean = False
                Dim i As Integer
                ' On insertion, a saved source entry on the same drive is preferred. Example:
                ' "E:\" matches a saved "E:\DCIM", which is reopened instead of the drive root.
                For i = 0 To CbbSource.Items.Count - 1
                    If Strings.Left(CbbSource.Items(i).ToString, 2) = Strings.Left(Drive, 2) Then
                        UpdateDirInfos(CbbSource, CbbSource.Items(i).ToString, True, "I")
                        b = True
                        Exit For
                    End If
                Next
                If Not b Then
                    UpdateDirInfos(CbbSource, Drive, True, "I")
                End If
            End If

        Else


            s = "Ejection "
            ' On ejection the source is refreshed only if its own drive is no longer ready, so
            ' ejecting another drive leaves it alone.
            Dim info As DriveInfo = New DriveInfo(Strings.Left(CbbSource.Text, 2))
            If Not info.IsReady Then

                UpdateDirInfos(CbbSource, CbbSource.Text, True, "E")
            End If

        End If

        If Type = "I" Then

        End If

    End Sub

    Private Sub SplitContainer1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Paint

    End Sub

    ''' <summary>
    ''' The flag is cleared and the timer stopped before the handling starts. A tick during a long
    ''' update, such as a message box, then cannot run it a second time. Notifications that arrive
    ''' in between overwrite the m_ fields, so only the last one is handled on the next tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If m_Notification Then
            m_Notification = False
            Timer1.Enabled = False
            Ep_Notification2(m_Type, m_Name, m_Caption, m_Drive)
            Timer1.Enabled = True
        End If

    End Sub


    Private Sub TabControl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl2.Click
        SplitPos()

    End Sub

 

    Private Sub Form1_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

    End Sub

 

    Private Sub Form1_MenuComplete(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MenuComplete

    End Sub

    Private Sub Form1_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin

    End Sub

    Private Sub Form1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

    End Sub
    ''' <summary>
    ''' Recomputes the label position and moves focus through the combos, ending on CbbSource.
    ''' </summary>
    Sub ResizeEx()
        SplitPos()
        CbbDest.Focus()
        ComboBoxFiltre.Focus()
        ComboBoxFiltreExclude.Focus()
        CbbSource.Focus()
    End Sub
    Private Sub SplitContainer2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer2.VisibleChanged
        SplitPos()
    End Sub

    ''' <summary>
    ''' Removes the current entry, then applies whatever text the combo holds afterwards.
    ''' </summary>
    Private Sub ButtonSrcDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSrcDel.Click
        CbbSource.RemoveCurrLine()
        UpdateDirInfos(CbbSource, CbbSource.Text, True)
    End Sub

    Private Sub ButtonDestDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDestDel.Click
        CbbDest.RemoveCurrLine()
        UpdateDirInfos(CbbDest, CbbDest.Text, True)
    End Sub
    ''' <summary>
    ''' Mode "C" checks, "U" unchecks and "I" inverts the matching ListBox1 items. Any other mode
    ''' changes nothing but still refreshes the count.
    ''' </summary>
    Sub CheckAllItems(ByVal Mode As String)
        Dim i As Integer
        Dim item As exItem
        Dim CurrentDir As String = ""
        Dim bCheck As Boolean
        bCheck = True
        ' In folder mode only items in the folder of the selected item match. Example: selected
        ' key "D:\A\x.jpg" gives "D:\A", so "D:\A\B\y.jpg" is skipped. With no exItem selected,
        ' CurrentDir stays "".
        If RadioDirs.Checked Then
            If TypeOf ListBox1.SelectedItem Is exItem Then
                item = ListBox1.SelectedItem
                CurrentDir = Path.GetDirectoryName(item.Key)

            End If
        End If
        For i = 0 To ListBox1.Items.Count - 1
            Dim obj As Object = ListBox1.Items(i)
            If TypeOf (obj) Is exItem Then
                item = obj
                bCheck = False
                If RadioExtensions.Checked Then
                    ' In extension mode only "<ext>" rows match. For "C" and "U", a type chosen in
                    ' ComboBoxTypes (any index above 0) replaces that test with a case-insensitive
                    ' type comparison.
                    bCheck = (item.Tag = "<ext>")
                    If Mode <> "I" Then
                        If ComboBoxTypes.SelectedIndex > 0 Then
                            bCheck = (LCase(ComboBoxTypes.Text) = LCase(item.typ))
                        End If
                    End If
                Else
                    ' In file mode, rows whose Tag starts with "<" are skipped.
                    bCheck = (Strings.Left(item.Tag, 1) <> "<")
                End If
                If bCheck Then

                    If RadioDirs.Checked Then bCheck = (Path.GetDirectoryName(item.Key) = CurrentDir)
                    If bCheck Then
                        Select Case Mode
                            Case "C"
                                ListBox1.SetItemChecked(i, True)
                            Case "U"
                                ListBox1.SetItemChecked(i, False)
                            Case "I"
                                ListBox1.SetItemChecked(i, Not (ListBox1.GetItemChecked(i)))
                        End Select
                    End If

                End If
            End If
        Next
        ShowCount()
    End Sub
    ''' <summary>
    ''' Example: m_CountFiles 3 and m_CountExt 1 give "3 fichiers, 1 extension". 0 files and 2
    ''' extensions give "Aucun fichier, 2 extensions".
    ''' </summary>
    Sub ShowCount(Optional ByVal bRaz As Boolean = False)
        Dim s As String = ""
        If bRaz Then
            LabelCount.Text = "Lancez la détection des fichiers à synchroniser"

        Else
            If m_CountFiles > 0 Then
                s = m_CountFiles & " fichier" & IIf(m_CountFiles > 1, "s", "")
            Else
                s = "Aucun fichier"
            End If
            If m_CountExt > 0 Then
                If Len(s) > 0 Then s = s & ", "
                s = s & m_CountExt & " extension" & IIf(m_CountExt > 1, "s", "")
            End If
            LabelCount.Text = s
        End If
    End Sub
    Private Sub ButtonAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAll.Click
        CheckAllItems("C")
    End Sub

    Private Sub ButtonNothing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNothing.Click
        CheckAllItems("U")
    End Sub

    Private Sub ButtonInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInv.Click
        CheckAllItems("I")
    End Sub
    Private Sub ButtonShowSrcDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShowSrcDir.Click
        ' The button is disabled while ShowFileFromList runs, so a second click meanwhile cannot
        ' start it again.
        ButtonShowSrcDir.Enabled = False
        ShowFileFromList(False, True)
        ButtonShowSrcDir.Enabled = True
    End Sub

    Private Sub ButtonShowDestDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShowDestDir.Click
        ButtonShowDestDir.Enabled = False
        ShowFileFromList(True, True)
        ButtonShowDestDir.Enabled = True
    End Sub


    Private Sub SplitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
    End Sub
    Private Sub ComboBoxFiltre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFiltre.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Removes the current include filter entry from the combo's list.
    ''' </summary>
    Private Sub ButtonIncDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonIncDel.Click
        ComboBoxFiltre.RemoveCurrLine()

    End Sub

    Private Sub ButtonExcDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExcDel.Click
        ComboBoxFiltreExclude.RemoveCurrLine()
    End Sub

End Class
