' Scans a source folder tree and, for each file that passes the include and exclude filters, works
' out an archive folder under the destination named by the file's year and day. A Vérifier run
' only lists what would be done, while a Transférer run copies, moves or deletes files. A Vérifier
' run fills the checked list ListBox1 with rows and leaves the Cnt counters set; the next
' Transférer run shows those counters in its confirmation and acts only on the rows the user left
' checked. Files already found in the archive are not copied again, and in move mode their source
' copy can be deleted. Extensions matching neither filter are gathered as new types for
' ComboBoxTypes, and folders that received files are passed to EnregistrerDates before a log is
' saved.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any error that is not locally suppressed jumps to ErrLabel, which reports it and
        ' re-enables the controls. Each On Error Resume Next block below switches back to ErrLabel
        ' right after its one risky call.
        On Error GoTo ErrLabel
        Dim REPERTOIRE_SOURCE As String = CbbSource.Text ' répertoire contenant une date d'accnaissance
        Dim REPERTOIRE_DESTINATION As String = CbbDest.Text
        Dim strDuplicateDir As String = ""
        Dim strRepDest As String = ""
        Dim strDateLastDir As String = ""
        Dim CntExcluded As Integer = 0
        Dim dNewExt As New Dictionary(Of String, String)
        Dim dRecordDirs As New Dictionary(Of String, String)
        Dim dMoveManually As Dictionary(Of String, String)
        Dim strExt As String
        Dim Items As List(Of String)
        Dim strDirTrans As String

        Dim OptionWidth As Integer

        Dim t As DateTime

        Dim CountItems As Integer

        ' strDirTrans keeps "?" throughout, so the test inside the date loop always passes and the
        ' day folder is recomputed on every pass.
        strDirTrans = "?"

        dMoveManually = New Dictionary(Of String, String)

        ' FirstDir is cleared so that it captures the first day folder written in this run, which
        ' is reloaded in the destination view at the end.
        FirstDir = ""


        Dim Msg As String
        If RadioTransfert.Checked Then

            ' The counts shown here are the ones left by the previous Vérifier run, as they are
            ' only reset further down. If all are zero, the message holds just its first line.
            Msg = "Attention, voulez vous : "
            If (CntCopy > 0) Then
                Msg += _
                    vbCrLf & "  - Copier " & CntCopy & " fichier" & _
                        IIf(CntCopy > 1, "s", "") & " de '" & _
                        CbbSource.Text & "' vers '" & CbbDest.Text & "'"

            End If
            If (CntMove > 0) Then
                Msg += _
                    vbCrLf & "  - Déplacer " & CntMove & " fichier" & _
                        IIf(CntMove > 1, "s", "") & " de '" & _
                        CbbSource.Text & "' vers '" & CbbDest.Text & "'"
            End If
            If (CntDel > 0) Then
                Msg += _
                    vbCrLf & "  - Effacer " & CntDel & " fichier" & _
                        IIf(CntDel > 1, "s", "") & " de '" & _
                        CbbSource.Text & "'"
            End If


            ' Any answer but Yes returns before counters are reset or controls disabled, so the
            ' previous list and counts stay as they were.
            If MsgBox(Msg, MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If


        ' Timer1 stays off during the scan and is turned back on both at the normal end and in
        ' ErrLabel.
        Timer1.Enabled = False
        ' In Vérifier mode these counters count planned actions, and in Transférer mode performed
        ' ones. The summary rows after the scan read them.
        CntCopy = 0
        CntNotCopy = 0
        CntMove = 0
        CntNotMove = 0
        CntNotDeleted = 0
        CntDel = 0
        CntStillCopied = 0
        CntTodo = 0

        MouseOff(False, False, False)
        EnablePanels(False)

        t = Now

        ' The typed source path is kept in the combo's history before it is scanned.
        CbbSource.AddNewText()
        UpdateDirInfos(CbbSource, CbbSource.Text, False, "")


        If RadioTransfert.Checked Then
            Dim KeySrc As String, ValFileDicDest As String
            ' The checked rows are read before Listbox1Clear empties the list, as they hold
            ' the user's choice from the previous Vérifier run. Rows for which getFileFromList
            ' gives no destination are skipped, and so are folder rows, whose key is only
            ' their row count: checking one has checked its files.
            For Each item In ListBox1.CheckedItems

                ' seulement les fichiers
                KeySrc = getFileFromList(False, item)
                ValFileDicDest = getFileFromList(True, item)
                If ValFileDicDest <> "" And ValFileDicDest <> "<dir>" Then
                    dMoveManually.Add(KeySrc, ValFileDicDest)
                End If
            Next
        End If


        ' bStop is tested in both scan loops, and the DoEvents calls let a Stop click be handled
        ' while the scan runs. bGen stays True until the end of a normal run.
        Button1.Enabled = False
        ButtonStop.Enabled = True
        ButtonShowSrc.Enabled = False
        ButtonShowDest.Enabled = False
        ButtonShowSrcDir.Enabled = False
        ButtonShowDestDir.Enabled = False

        bStop = False
        bGen = True

        AutoCheckRadioSrcDest()

        Dim Dirs() As String
        Dim strSecDirs(0) As String
        Dim sLastDir As String = ""

        Dim strLastFiles As String = ""

        ComboBoxFiltre.AddNewText()
        ComboBoxFiltreExclude.AddNewText()
        ' The list is cleared only after the checked rows were copied into dMoveManually, since
        ' clearing loses the check marks.
        Listbox1Clear(False)

        ListBox1.Items.Add("Traitement du " & Format(t, "dd/MM/yyyy") & " à " & Format(t, "HH:mm:ss"))
        ListBox1.Items.Add("Mode           -> " & IIf(RadioVerifier.Checked, "Vérifier", "Transférer"))
        ListBox1.Items.Add("Type Transfert -> " & IIf(RadioCopier.Checked, "Copier", "Déplacer / Effacer"))
        ListBox1.Items.Add("Source         -> " & LabelDetect.Text)
        ListBox1.Items.Add("                  " & CbbSource.Text)
        ListBox1.Items.Add("Destination    -> " & LabelDetectDest.Text)
        ListBox1.Items.Add("                  " & CbbDest.Text)
        ' Each option label is padded with 53 spaces and then cut to 53 characters, so the " : "
        ' columns line up. Longer labels are truncated.
        OptionWidth = 53

        ListBox1.Items.Add(Strings.Left(CheckBoxVoirExist.Text & Space(OptionWidth), OptionWidth) & " : " & IIf(CheckBoxVoirExist.Checked, "Oui", "Non"))
        ListBox1.Items.Add(Strings.Left(CheckBoxExclure.Text & Space(OptionWidth), OptionWidth) & " : " & IIf(CheckBoxExclure.Checked, "Oui", "Non"))
        ListBox1.Items.Add(Strings.Left(CheckBoxNoSubDirs.Text & Space(OptionWidth), OptionWidth) & " : " & IIf(CheckBoxNoSubDirs.Checked, "Oui", "Non"))
        ListBox1.Items.Add("--------------------------------------------------------------------")

        Dim idxRoot As Integer = -1

        ' With CheckBoxNoSubDirs checked, Dirs stays Nothing and only the root folder is scanned.
        If Not CheckBoxNoSubDirs.Checked Then
            Dirs = Directory.GetDirectories(REPERTOIRE_SOURCE, "*", SearchOption.AllDirectories)
        End If

        If Dirs IsNot Nothing Then
            ' ReDim Preserve to Dirs.Count raises the upper bound by one, adding an empty slot for
            ' the root. For example, with 4 subfolders the indices become 0..4 and idxRoot is 4.
            ReDim Preserve Dirs(Dirs.Count)
            idxRoot = Dirs.Count - 1
        Else
            ReDim Preserve Dirs(0)
            idxRoot = 0
        End If

        Dirs(idxRoot) = REPERTOIRE_SOURCE

        ' The root is a prefix of every subfolder path, so after sorting it comes before them, and
        ' each folder is followed by its own subfolders.
        Array.Sort(Dirs)

        ' dFileExt collects the extensions of files that passed the filters. With dNewExt, it
        ' decides whether RadioExtensions is enabled.
        Dim dFileExt As New Dictionary(Of String, String)

        RadioTransfert.Enabled = False

        ' While bDemo is False, the copy, move and delete calls run in Transférer mode. When it is
        ' True they are skipped, but rows and counters are still produced.
        Dim bDemo As Boolean = False

        If bDemo Then
            ListBox1.Items.Add("MODE DEMO !!!!")
        End If


        ' charger avant toute détection :
        ' contenu du répertoire destination


        UpdateDirInfos(CbbDest, CbbDest.Text, False, "")
        ChargerReps(CbbDest.Text, "")


        For Each StrRep2 In Dirs
            If bStop Then
                Exit For
            End If

            ' The folder header row gets Key "0" and Tag "<dir>". Its Key is replaced by the
            ' number of file rows once the folder is done.
            ListBox1.Items.Add(New exItem("-- REPERTOIRE " & StrRep2, "0", "<dir>"))

            ' récupère l'indice en cours pour archiver le nombre de fichiers qui seront à synchroniser
            ' si il y a au moins 1 fichier
            CountItems = ListBox1.Items.Count

            ' CountItems was read just after the header was added, so the header sits at index
            ' CountItems - 1.
            Dim cheminCourt As String = StrRep2
            Dim DirName As String = Path.GetFileName(cheminCourt)
            ' Only the files directly in this folder are taken; subfolders are visited as their
            ' own entries of Dirs.
            Dim files As String() = Directory.GetFiles(StrRep2, "*.*")
            Array.Sort(files)

            For Each cheminComplet In files
                If bStop Then
                    Exit For
                End If

                ' Lowercasing keeps ".JPG" and ".jpg" as one key in dFileExt and dNewExt.
                strExt = LCase(Path.GetExtension(cheminComplet))

                ' Files passing the include filter and not the exclude filter are processed. The
                ' rest go to the new-extension branch at the end of this If.
                If isLike(Path.GetFileName(cheminComplet), ComboBoxFiltre.Text) And Not isLike(Path.GetFileName(cheminComplet), ComboBoxFiltreExclude.Text) Then

                    Dim fi As New System.IO.FileInfo(cheminComplet)
                    ' comparer la date
                    Dim strDateTrans As String = Format(fi.LastWriteTime, "yyyy")

                    Dim strDossierDestTrans As String = CbbDest.Text
                    strDossierDestTrans = Path.Combine(strDossierDestTrans, strDateTrans)

                    Dim strDirDest As String
                    Dim strFileName As String
                    Dim sCheminDest As String

                    strFileName = ""
                    sCheminDest = ""
                    strDirDest = ""

                    ' inventaire de la liste des extensions :
                    If Not dFileExt.ContainsKey(strExt) Then
                        dFileExt(strExt) = strExt
                    End If

                    ' The year folder is created only in Transférer mode. Errors such as an
                    ' existing folder are ignored.
                    If RadioTransfert.Checked Then
                        On Error Resume Next
                        MkDir(strDossierDestTrans)
                        On Error GoTo ErrLabel
                    End If


                    Dim fileExistAn As Boolean, bDupli As Boolean = False, strAnTrans As String = "", cnt As Integer

                    ' Starting at -1 makes the loop run twice. The first pass (cnt = -1) tries the
                    ' day before the write date, and the second (cnt = 0) tries the write date
                    ' itself. For a file written on 15/07/2014, 2014\07-14 is searched first, then
                    ' 2014\07-15. A match on either pass ends the loop; otherwise strDirDest and
                    ' strSecDirs keep the values of the write-date pass.
                    cnt = -1
                    Do
                        If cnt = 0 Then
                            strDateLastDir = Format(fi.LastWriteTime, "MM-dd")
                        Else
                            strDateLastDir = Format(DateAdd(DateInterval.Day, -1, fi.LastWriteTime), "MM-dd")
                        End If

                        If strDateLastDir <> strDirTrans Then
                            ' strRepDest is relative to the destination root, for example
                            ' "2014\07-15".
                            strRepDest = Path.Combine(strDateTrans, strDateLastDir)
                            strDirDest = Path.Combine(REPERTOIRE_DESTINATION, strRepDest)

                            ' modif 2.5.7
                            ' A year that the archive does not hold yet has no day folder.
                            strSecDirs = New String() {}
                            On Error Resume Next
                            ' The pattern "2014\07-15*" also matches day folders with a suffix,
                            ' such as "07-15 Plage".
                            strSecDirs = Directory.GetDirectories(REPERTOIRE_DESTINATION, strRepDest & "*")
                            On Error GoTo ErrLabel
                            ' si 1 répétoire trouvé
                            If strSecDirs.Count > 0 Then
                                ' Only the first folder found is used. When its name starts with
                                ' the MM-dd text, it replaces the bare day folder as the
                                ' destination.
                                Dim strTmpLastDir = Path.GetFileName(strSecDirs(0))
                                If Strings.Left(strTmpLastDir, Len(strDateLastDir)) = strDateLastDir Then
                                    strRepDest = Path.Combine(strDateTrans, strTmpLastDir)
                                    strDirDest = Path.Combine(REPERTOIRE_DESTINATION, strRepDest)
                                End If
                            End If

                        End If

                        strFileName = fi.Name
                        sCheminDest = Path.Combine(strDirDest, strFileName)

                        ' FileExistEx searches for the file name in the folders just found. When
                        ' it returns True, strDuplicateDir is read as the folder holding the
                        ' existing copy.
                        fileExistAn = FileExistEx(strFileName, strSecDirs, strDuplicateDir)
                        If fileExistAn Then
                            strAnTrans = strDuplicateDir
                            Exit Do
                        End If

                        cnt += 1

                    Loop While cnt <= 0


                    ' 1) prendre la dernier dossier du chemin courant si c'est une date
                    '       -> si c'est une date :
                    '                   1) c'est la racine
                    '                   2) est ce déjà la racine
                    ' 2) ajouter le dossier courant au chemin de destination


                    ' si les 5 première lettres du répertoire courant sont comme le dossier ajout manuel, ajout (2014
                    If Strings.Right(Path.GetDirectoryName(sCheminDest), 5) = Strings.Left(DirName, 5) Then
                        ' The destination moves into a folder named after the source folder. For
                        ' example, with strDirDest "...\2014\07-15" and source folder "07-15
                        ' Plage", the last five characters match. Going up twice from the file
                        ' path gives "...\2014", and the file goes to "...\2014\07-15
                        ' Plage\<name>". strDirDest itself is left unchanged.
                        sCheminDest = Path.GetDirectoryName(sCheminDest)
                        sCheminDest = Path.GetDirectoryName(sCheminDest)
                        sCheminDest = Path.Combine(sCheminDest, DirName)
                        sCheminDest = Path.Combine(sCheminDest, strFileName)

                        ' That folder is created only in Transférer mode, and only when it is
                        ' missing.
                        If RadioTransfert.Checked Then
                            If Not Directory.Exists(Path.GetDirectoryName(sCheminDest)) Then
                                MkDir(Path.GetDirectoryName(sCheminDest))
                            End If
                        End If
                    End If

                    ' Folders where an existing copy was found are recorded for EnregistrerDates,
                    ' just like folders that receive files. The dictionary keeps each path once.
                    If strAnTrans <> "" Then

                        If Not dRecordDirs.ContainsKey(strAnTrans) Then
                            dRecordDirs(strAnTrans) = strAnTrans
                        End If

                    End If

                    ' By default a file is not kept out by the exclusion list and is to be copied.
                    Dim bKeepFile As Boolean = False
                    Dim bToCopy As Boolean = True


                    ' FILES_TXT in the destination day folder lists names to keep out. It is
                    ' read once per folder and cached in strLastFiles, keyed by sLastDir. A
                    ' name counts as listed when a line of that text records it.
                    If CheckBoxExclure.Checked Then
                        Dim strCheckFilesText As String = Path.Combine(strDirDest, FILES_TXT)

                        ' Only the most recent FILES_TXT path is cached, so consecutive files
                        ' bound for the same day folder reuse the text without rereading the file.
                        If strCheckFilesText <> sLastDir Then
                            strLastFiles = FileGet(strCheckFilesText, "ISO-8859-15")
                            sLastDir = strCheckFilesText
                        End If

                        bKeepFile = ListFilePos(strLastFiles, Path.GetFileName(cheminComplet)) > 0


                    End If

                    ' In Vérifier mode every file is a candidate. In Transférer mode only files
                    ' whose full path was a checked row are acted on. Checking a row overrides the
                    ' exclusion list, since bKeepFile is reset.
                    If Not RadioTransfert.Checked Then
                        bToCopy = True
                    Else
                        bToCopy = dMoveManually.ContainsKey(cheminComplet)
                        If bToCopy Then
                            bKeepFile = False
                        End If
                    End If

                    ' Files not yet archived are always listed. Files already archived are listed
                    ' only when CheckBoxVoirExist is checked, with labels that depend on the mode.
                    If Not fileExistAn Or RadioTransfert.Checked Then
                        If Not fileExistAn Then
                            If Not bKeepFile Then
                                If bToCopy Then

                                    ' The row's check mark is bToCopy, so these rows start checked
                                    ' and can be acted on by the next Transférer run. The label
                                    ' tells the mode, for example "A Copier" in Vérifier mode and
                                    ' "Copier" in Transférer mode.
                                    ListBox1.Items.Add(New exItem(IIf(RadioTransfert.Checked,
                                                                      IIf(RadioCopier.Checked, "Copier      ", "Déplacer    "),
                                                                      IIf(RadioCopier.Checked, "A Copier   ", IIf(Not fileExistAn, "A Déplacer ", "A Effacer  "))) &
                                                            QuoFile(cheminComplet) & " -> " & QuoFile(sCheminDest) & "  " &
                                                            IIf(fileExistAn, "Existe déja", "") &
                                                            IIf(bDupli, " dans " & strAnTrans, ""),
                                                            cheminComplet,
                                                            sCheminDest),
                                                       bToCopy)
                                Else
                                    ' Unchecked rows of this kind are listed but not transferred,
                                    ' and they are counted in CntNotCopy.
                                    ListBox1.Items.Add(New exItem("Pas Copier  " & QuoFile(cheminComplet) & " -> " & QuoFile(sCheminDest) & "  " &
                                                    IIf(fileExistAn, "Existe déja", ""),
                                            cheminComplet, sCheminDest),
                                                       bToCopy)
                                End If
                            Else
                                ' Files listed in FILES_TXT get an unchecked "Exclure" row and are
                                ' counted in CntExcluded.
                                ListBox1.Items.Add(New exItem("Exclure     " & QuoFile(cheminComplet) & " -> " & QuoFile(sCheminDest) & "  " & IIf(fileExistAn, "Existe déja", ""), cheminComplet, sCheminDest))
                            End If
                        Else
                            If CheckBoxVoirExist.Checked Then
                                ' In Transférer mode, an archived file's row shows whether it will
                                ' be deleted: "Effacer" when its row was checked, "Pas effacer"
                                ' otherwise. The right side shows the existing copy's path.
                                ListBox1.Items.Add(New exItem(IIf(RadioCopier.Checked, "Déja copié  ", IIf(bToCopy, "Effacer     ", "Pas effacer ")) & QuoFile(cheminComplet) & " =  " & QuoFile(Path.Combine(strAnTrans, strFileName)),
                                        cheminComplet, Path.Combine(strAnTrans, strFileName)))
                            End If

                        End If
                    Else

                        ' In Vérifier mode, archived files are shown checked in move mode ("A
                        ' Effacer") and unchecked in copy mode, so only move mode proposes
                        ' deletions.
                        If fileExistAn Then
                            If CheckBoxVoirExist.Checked Then

                                ' ajouter le fichier de destination
                                ' ajouter un marquer si déjà traité
                                ListBox1.Items.Add(New exItem(IIf(RadioCopier.Checked, "Déja copié  ", "A Effacer   ") & QuoFile(cheminComplet) & " =  " & QuoFile(Path.Combine(strAnTrans, strFileName)),
                                            cheminComplet, Path.Combine(strAnTrans, strFileName)), IIf(RadioCopier.Checked, False, True))

                            End If
                        End If

                    End If

                    ' Only files not found in the archive, not excluded, and selected are copied
                    ' or moved. In Vérifier mode, the counters still count them.
                    If Not fileExistAn Then
                        If Not bKeepFile Then
                            If bToCopy Then
                                If RadioTransfert.Checked Then
                                    On Error Resume Next
                                    ' The day folder is created only in Transférer mode, with
                                    ' errors such as an existing folder ignored. The first folder
                                    ' used becomes FirstDir.
                                    MkDir(strDirDest)
                                    If FirstDir = "" Then
                                        FirstDir = strDirDest
                                    End If
                                    On Error GoTo ErrLabel
                                End If
                                If RadioDeplacer.Checked Then
                                    ' Selecting the last row scrolls the list to the file being
                                    ' handled, and DoEvents repaints it before the file operation
                                    ' runs.
                                    ListBox1.SelectedIndex = ListBox1.Items.Count - 1
                                    Application.DoEvents()
                                    If RadioTransfert.Checked And Not bDemo Then
                                        ' File.Move fails if the target already exists, and that
                                        ' error ends the scan through ErrLabel.
                                        File.Move(cheminComplet, sCheminDest)
                                    End If
                                    CntMove = CntMove + 1
                                Else
                                    ListBox1.SelectedIndex = ListBox1.Items.Count - 1
                                    Application.DoEvents()
                                    If RadioTransfert.Checked And Not bDemo Then
                                        ' File.Copy is called without the overwrite flag, so an
                                        ' existing target raises an error that ends the scan
                                        ' through ErrLabel.
                                        File.Copy(cheminComplet, sCheminDest)
                                    End If
                                    CntCopy = CntCopy + 1
                                End If
                                ' suivre les répertoires dans lesquels des photos ont été ajoutées manuellement
                                If strDirDest <> "" Then
                                    If Not dRecordDirs.ContainsKey(strDirDest) Then
                                        dRecordDirs(strDirDest) = strDirDest
                                    End If
                                End If
                            Else
                                CntNotCopy = CntNotCopy + 1
                            End If
                        Else
                            ' compteur fichiers rejetés pour exclusion
                            CntExcluded += 1

                        End If
                    Else
                        ' Deleting an archived file's source only happens in move mode. In copy
                        ' mode the file is just counted as already copied.
                        If RadioDeplacer.Checked Then
                            On Error Resume Next
                            ' Errors are suppressed while the last row is read, and obj is then
                            ' tested for Nothing before use.
                            Dim obj As exItem = ListBox1.Items(ListBox1.Items.Count - 1)
                            On Error GoTo ErrLabel


                            If obj IsNot Nothing Then
                                ' Only the row added for this file carries its path as Key. When
                                ' CheckBoxVoirExist is off, no such row exists, so the file is
                                ' neither deleted nor counted.
                                If LCase(obj.Key) = LCase(cheminComplet) Then                  ' fichier à supprimer

                                    ' Key equal to Tag, whatever the letter case, means source
                                    ' and archive are the same path, so the row is relabelled
                                    ' and unchecked instead of deleting the file.
                                    If LCase(obj.Key) <> LCase(obj.Tag) Then


                                        ' bToCopy is always True in Vérifier mode, so CntDel then
                                        ' counts planned deletions. In Transférer mode only
                                        ' checked rows are deleted, and unchecked ones go to
                                        ' CntNotDeleted.
                                        If bToCopy Then
                                            System.Windows.Forms.Application.DoEvents()
                                            If RadioTransfert.Checked And Not bDemo Then
                                                File.Delete(cheminComplet)
                                            End If
                                            CntDel = CntDel + 1
                                        Else
                                            CntNotDeleted = CntNotDeleted + 1
                                        End If

                                    Else
                                        ' The label is rewritten on the existing exItem.
                                        ' Unchecking the row keeps a later Transférer run from
                                        ' selecting it.
                                        obj.Text = "Identique   """ & obj.Key & """ == """ & obj.Tag & """"

                                        ListBox1.SetItemChecked(ListBox1.Items.Count - 1, False)

                                    End If

                                End If

                            End If
                            ListBox1.SelectedIndex = ListBox1.Items.Count - 1

                        Else
                            CntStillCopied = CntStillCopied + 1
                        End If

                    End If

                Else

                    ' A file that matches neither filter adds its extension as a new type. Files
                    ' rejected by the exclude filter do not.
                    If Not isLike(Path.GetFileName(cheminComplet), ComboBoxFiltreExclude.Text) Then
                        If Not dNewExt.ContainsKey(strExt) Then
                            dNewExt(strExt) = strExt
                        End If
                    End If
                End If
                On Error Resume Next
                On Error GoTo ErrLabel
                ' The last row is selected and the counters are refreshed after each file.
                ' DoEvents keeps the window responsive and lets a Stop click take effect.
                ListBox1.SelectedIndex = ListBox1.Items.Count - 1

                ShowCount(False)

                System.Windows.Forms.Application.DoEvents()

            Next

            ' effacer le répertoire courant si aucune photo détectée synchronisable

            If CountItems = ListBox1.Items.Count Then
                ' No row was added since the header, so the folder's header row is dropped.
                ListBox1.Items.RemoveAt(ListBox1.Items.Count - 1)

            Else
                Dim cdItem As exItem
                ' The header's Key becomes the number of rows added for the folder. For example,
                ' with the header at index 20 (CountItems = 21) and a count now of 24, the Key is
                ' 3 and the text ends with " (3 fichier(s))".
                cdItem = ListBox1.Items(CountItems - 1)
                cdItem.Key = ListBox1.Items.Count - CountItems
                cdItem.Text &= " (" & cdItem.Key & " fichier(s))"
                ListBox1.Items(CountItems - 1) = cdItem
            End If


        Next

        ListBox1.Items.Add("--------------------------------------------------------------------")
        Dim bToSave As Boolean = False

        ' CntTodo is the total number of copies, moves and deletions, whether planned or done.
        CntTodo = CntCopy + CntMove + CntDel ' Total à traiter

        ' bToSave decides whether a log is saved after a transfer. After a Vérifier run, it
        ' decides whether RadioTransfert becomes available.
        bToSave = CntTodo > 0 ' enregistrer rapport de synchro

        ListBox1.Items.Add("Déja copiés :" & CntStillCopied)
        ' Vérifier mode reports what is to be done, and Transférer mode reports what was done.
        If Not RadioTransfert.Checked Then
            ListBox1.Items.Add("A Copier    :" & CntCopy)
            ListBox1.Items.Add("A Déplacer  :" & CntMove)
            ListBox1.Items.Add("A Effacer   :" & CntDel)
        Else
            ListBox1.Items.Add("Copiés      :" & CntCopy)
            ListBox1.Items.Add("Déplacés    :" & CntMove)
            ListBox1.Items.Add("Effacés     :" & CntDel)
        End If

        If CntExcluded > 0 Then
            ListBox1.Items.Add("Exclus      :" & CntExcluded)
        End If

        If CntNotCopy > 0 Then
            ListBox1.Items.Add("Non copiés  :" & CntNotCopy)
        End If
        If CntNotDeleted > 0 Then
            ListBox1.Items.Add("Non effacés :" & CntNotDeleted)
        End If

        ListBox1.SelectedIndex = ListBox1.Items.Count - 1


        Dim strSumExt As String, strListExt As String, strSep As String

        strSumExt = ""
        strListExt = ""
        strSep = ""

        ComboBoxTypes.Items.Clear()


        Dim strTmp As String

        If dNewExt.Count > 0 Then

            ' "<Tous>" is added first so that index 0, selected below, means all types.
            ComboBoxTypes.Items.Add("<Tous>")

            ListBox1.Items.Add("-- Nouveaux types de fichiers détectés -----------------------------")
            strExt = ""
            Items = dNewExt.Keys.ToList
            Items.Sort()
            Dim strTmpTxt As String, strExtension As String, strType As String
            For Each strExt In Items

                strTmpTxt = dNewExt(strExt)

                strTmp = ""
                ' strTmp is cleared before the call and then overwritten with the returned
                ' description. ExtractAtom then takes the type from that description, with "-" as
                ' separator.
                strExtension = ExtensionInfos(strTmpTxt, False, strTmp)
                strTmp = strExtension
                strType = Trim(ExtractAtom(strTmp, "-"))

                '' fichier non traité : non cochés et non comparés
                ListBox1.Items.Add(New exItem(strTmpTxt & " (" & strExtension & ")",
                                              strTmpTxt, "<ext>", strType))


                ' Each type is added once to the combo and to strSumExt, while every extension is
                ' added to strListExt. Both are comma-separated and used in the message below.
                If Not ComboBoxTypes.Items.Contains(strType) Then
                    ComboBoxTypes.Items.Add(strType)
                    strSumExt = strSumExt & strSep & strType
                    strSep = ","

                End If

                If Len(strListExt) > 0 Then
                    strListExt = strListExt & ","
                End If
                strListExt = strListExt & strTmpTxt

            Next

            ' With any new extension found, "<Tous>" is selected and the buttons for acting on new
            ' types are enabled. Otherwise those buttons are disabled.
            ComboBoxTypes.SelectedIndex = 0

            EnableButtons(True)


        Else
            EnableButtons(False)
        End If


        ' RadioExtensions is enabled only when the run found both new extensions and files that
        ' passed the filters.
        RadioExtensions.Enabled = dNewExt.Count > 0 And dFileExt.Count > 0
        ListBox1.Items.Add("--------------------------------------------------------------------")
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1


        Dim ListDirs As List(Of String), NbFiles As Long

        NbFiles = 0
        ' Recorded folders are handled in sorted path order, each once.
        ListDirs = dRecordDirs.Keys.ToList
        ListDirs.Sort()

        ListBox1.Items.Add("Nombre de fichiers ajoutés manuellement détectés")
        ' idxMove is the index of the title row, whose text gets the total once every folder is
        ' counted.
        Dim idxMove As Integer = ListBox1.Items.Count - 1
        For Each strDir As String In ListDirs

            ' EnregistrerDates returns a count for each folder that is added to NbFiles and can
            ' add rows to ListBox1.
            NbFiles += EnregistrerDates(strDir, ListBox1, True)

            ListBox1.SelectedIndex = ListBox1.Items.Count - 1

        Next
        ' The title row becomes a string ending with the total, for example "... détectés : 12".
        ListBox1.Items(idxMove) &= " : " & NbFiles
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1


        ' Stop is disabled and Start re-enabled before the log and message, so a normal end leaves
        ' the form ready for a new run.
        Button1.Enabled = True
        ButtonStop.Enabled = False
        bGen = False


        If RadioTransfert.Checked Then
            ListBox1.Items.Add("--------------------------------------------------------------------")
            ListBox1.Items.Add("Extensions incluses : " & ComboBoxFiltre.Text)
            ListBox1.Items.Add("Extensions exclues  : " & ComboBoxFiltreExclude.Text)

            ' After a transfer, a log is saved only if something was copied, moved or deleted.
            ' After a Vérifier run, it is saved only if EnregistrerDates counted files.
            If bToSave Then
                saveLog(t)
            End If

        Else
            If NbFiles > 0 Then
                saveLog(t)
            End If
        End If


        If dNewExt.Count > 0 Then
            Dim StrFiles As String = IIf(dNewExt.Count > 1, "s", "")
            ' ComboBoxTypes holds "<Tous>" plus one entry per type, so a count above 2 means more
            ' than one type. For example, 3 extensions mapping to 2 types give Items.Count 3 and
            ' the text "2 types".
            Dim StrTypes As String = IIf(ComboBoxTypes.Items.Count > 2, "s", "")


            MsgBox(dNewExt.Count & " nouvelle" & StrFiles & " extension" & StrFiles & " de fichier" & StrFiles _
                   & " détectée" & StrFiles & " (" & strListExt & ") pour " _
                   & Trim(Str(ComboBoxTypes.Items.Count - 1)) & " type" _
                   & StrTypes & " de fichier" & StrTypes _
                   & " (" & strSumExt & ")." _
                   & vbCrLf & vbCrLf & "Cochez les pour les ajouter (+) ou les enlever (-) des types de fichiers à inclure ou à exclure" _
                   & " puis relancez la détection.")

        End If

        ListBox1.SelectedIndex = ListBox1.Items.Count - 1

        If RadioTransfert.Checked Then
            ' After a transfer, the destination view is reloaded on the first folder written, if
            ' any.
            If FirstDir <> "" Then
                ChargerReps(Path.GetDirectoryName(FirstDir), FirstDir)
            End If
        End If

        ' Transférer is offered only after a Vérifier run that found work to do. After a transfer
        ' it is disabled, and the mode falls back to Vérifier.
        If RadioVerifier.Checked Then
            RadioTransfert.Enabled = bToSave
        Else
            RadioTransfert.Enabled = False
        End If

        If Not RadioTransfert.Enabled Then
            RadioVerifier.Checked = True
        End If

        EnablePanels(True)
        MouseOn()
        Timer1.Enabled = True

        Exit Sub

ErrLabel:
        Dim strErr2 As String = ""
        ' VB runtime error 76 is "Path not found". For it, a hint about retrying with removable
        ' media is added to the message.
        If Err.Number = 76 Then
            strErr2 = _
                vbCrLf & vbCrLf & "Si vous venez d'insérer un support amovible, " & vbCrLf & _
                "essayez de nouveau..."
        End If

        ' The error is written both to the list and to a message box. The controls are then
        ' restored as at the normal end.
        ListBox1.Items.Add("ERREUR : " & Err.Description & " " & strErr2)
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1
        MsgBox("ERREUR : " & Err.Description & strErr2)

        Button1.Enabled = True
        ButtonStop.Enabled = False

        MouseOn()
        EnablePanels(True)
        Timer1.Enabled = True

        Exit Sub
        Resume Next

    End Sub

End Class
