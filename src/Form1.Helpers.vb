Imports System.IO
Imports System.Web

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The source path (Key) of a ListBox1 row, or its destination (Tag) when bDest; item Nothing
    ''' means the selected row. A row that is no exItem gives "".
    ''' </summary>
    Function getFileFromList(ByVal bDest As Boolean, ByVal item As Object) As String
        If item Is Nothing Then item = ListBox1.SelectedItem
        If TypeOf item Is exItem Then
            If bDest Then Return item.Tag Else Return item.Key
        End If
        Return ""
    End Function

    ' Cherche le fichier dans les répertoires Dirs ; FoundDir reçoit le premier qui le contient
    Function FileExistEx(ByVal FileName As String, ByVal Dirs() As String, ByRef FoundDir As String) As Boolean
        FoundDir = ""
        For Each Dr As String In Dirs
            If File.Exists(Path.Combine(Dr, FileName)) Then
                FoundDir = Dr
                Return True
            End If
        Next
        Return False
    End Function

    ' Position (depuis 1) de l'espace qui précède FileName sur sa propre ligne "date heure nom" de la
    ' liste cFiles (FILES_TXT), ou 0 si aucune ligne ne porte ce nom
    Function ListFilePos(ByVal cFiles As String, ByVal FileName As String) As Integer
        Dim m = System.Text.RegularExpressions.Regex.Match(cFiles, "(?m)(?<=^\S+ \S+) " & System.Text.RegularExpressions.Regex.Escape(FileName) & "\r$")
        Return IIf(m.Success, m.Index + 1, 0)
    End Function

    Function QuoFile(ByVal FileName As String) As String
        Return Chr(34) & FileName & Chr(34)
    End Function

    ''' <summary>
    ''' "type - description" of an extension such as ".mov", from its MIME type: "video - video/quicktime".
    ''' </summary>
    Function ExtensionInfos(ByVal Ext As String, ByVal bShow As Boolean, ByRef Info As String) As String
        Info = MimeMapping.GetMimeMapping("x" & Ext)
        Return Strings.Left(Info, InStr(Info & "/", "/") - 1) & " - " & Info
    End Function

    ' Rapport de copie : les lignes de ListBox1, dans un fichier nommé d'après le début du traitement
    Sub saveLog(ByVal t As Date)
        Dim LogFile As String = Path.Combine(AppPath(), Format(t, "yyyy-MM-dd HH-mm-ss") & ".txt")
        FilePut(LogFile, GetListBuffer(ListBox1))
        ChargerLogs(Path.GetFileName(LogFile))
    End Sub

    Sub LoadPatternsData()
        CbbPattern.LoadIniSectionKeys(iniFile, "Files")
    End Sub

    ' Les fichiers du programme restent cachés
    Sub GestionSysFiles(ByVal Dr As String)
        On Error Resume Next
        For Each FileName As String In {FILES_TXT, REDATE_INI}
            Dim fi As New FileInfo(Path.Combine(Dr, FileName))
            If fi.Exists Then fi.Attributes = fi.Attributes Or FileAttributes.Hidden
        Next
        Dim di As New DirectoryInfo(Path.Combine(Dr, ThumbDir))
        If di.Exists Then di.Attributes = di.Attributes Or FileAttributes.Hidden
    End Sub

    ''' <summary>
    ''' A JPEG thumbnail in Dr\Thumbs for each video of Dr matching Pattern, made by ffmpeg.
    ''' </summary>
    Sub CreationMiniatures(ByVal Dr As String, ByVal Pattern As String, ByVal bForce As Boolean, ByVal Lst As ListBox, ByVal bFurtif As Boolean)
        On Error Resume Next
        MouseOff(False, False, False)
        Dim Thumbs As String = Path.Combine(Dr, ThumbDir)
        For Each FullPath As String In Directory.GetFiles(Dr, Pattern)
            Dim Thumb As String = Path.Combine(Thumbs, Path.GetFileName(FullPath) & ".jpg")
            If Trim(ExtractAtom(ExtensionInfos(Path.GetExtension(FullPath), False, ""), "-")) = "video" And (bForce Or Not File.Exists(Thumb)) Then
                Directory.CreateDirectory(Thumbs)
                myProc = Process.Start(New ProcessStartInfo("ffmpeg", "-y -loglevel error -i " & QuoFile(FullPath) & " -frames:v 1 -vf scale=256:-1 " & QuoFile(Thumb)) With {.UseShellExecute = False, .CreateNoWindow = True})
                myProc.WaitForExit()
                If File.Exists(Thumb) And Not bFurtif Then Lst.Items.Add(New exItem("Miniature " & Thumb, Thumb))
            End If
        Next
        GestionSysFiles(Dr)
        MouseOn()
    End Sub

    Function regGetValue(ByVal Key As String) As String
        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & AppName)
        If reg Is Nothing Then Return ""
        regGetValue = reg.GetValue(Key, "")
        reg.Close()
    End Function

    Sub RegSetValue(ByVal Key As String, ByVal Value As String)
        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\" & AppName)
        reg.SetValue(Key, Value)
        reg.Close()
    End Sub

    ' Le répertoire, ou son plus proche parent existant
    Function getExistDir(ByVal Dr As String) As String
        Do While Dr <> "" AndAlso Not Directory.Exists(Dr)
            Dr = Path.GetDirectoryName(Dr)
        Loop
        Return Dr
    End Function

    ''' <summary>
    ''' Shows FileName in the given controls: a picture, or a video's thumbnail with the movie mark;
    ''' otherwise its name and type icon (Image256: 0 document, 1 picture, 2 video) in LabelTitle.
    ''' FileName "" clears them.
    ''' </summary>
    Sub ShowFileEx(ByVal FileName As String, ByVal Pic As PictureBox, ByVal LabelName As Label, ByVal LabelTitle As Label,
                   ByVal ButtonMiniatures As Button, ByVal PicMovie As PictureBox, ByVal ButtonShow As Button,
                   ByVal item As Object, ByVal Tab As Integer, ByVal s1 As String, ByVal s2 As String)
        On Error Resume Next
        Pic.Image = Nothing
        LabelName.Text = ""
        LabelTitle.Visible = False
        PicMovie.Visible = False
        If FileName = "" Or Not File.Exists(FileName) Then Exit Sub
        LabelName.Text = Path.GetFileName(FileName)
        Dim Typ As String = Trim(ExtractAtom(ExtensionInfos(Path.GetExtension(FileName), False, ""), "-"))
        Dim ImageFile As String = FileName
        If Typ = "video" Then
            ImageFile = Path.Combine(Path.GetDirectoryName(FileName), ThumbDir, Path.GetFileName(FileName) & ".jpg")
            PicMovie.Visible = File.Exists(ImageFile)
        End If
        ' Lu en mémoire pour ne pas verrouiller le fichier
        If Typ = "image" Or PicMovie.Visible Then Pic.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(ImageFile)))
        If Pic.Image Is Nothing Then
            LabelTitle.Text = Path.GetFileName(FileName)
            LabelTitle.ImageIndex = IIf(Typ = "video", 2, IIf(Typ = "image", 1, 0))
            LabelTitle.Visible = True
        End If
        Pic.Visible = True
    End Sub

    ' Aperçu de la ligne sélectionnée de ListBox1 : source ou destination, n = 2 pour un répertoire
    Sub ShowFile(ByVal n As Integer)
        Dim FileName As String = ""
        If n <> 2 Then FileName = getFileFromList(Not RadioButtonSrc.Checked, Nothing)
        ShowFileEx(FileName, PictureBox1, LabelInfos, LabelFileTitle, Nothing, PictureBoxMovie1, Nothing, ListBox1.SelectedItem, 1, "", "")
        If n = 2 Then LabelInfos.Text = ListBox1.Text
    End Sub

    ' Ouvre le fichier source ou destination de la ligne sélectionnée, ou le montre dans l'explorateur (bDir)
    Sub ShowFileFromList(ByVal bDest As Boolean, ByVal bDir As Boolean)
        Dim FileName As String = getFileFromList(bDest, Nothing)
        If Not File.Exists(FileName) Then Exit Sub
        If bDir Then
            Explorers.ProcessCreate("/select, " & FileName)
        Else
            Process.Start("explorer.exe", QuoFile(FileName))
        End If
    End Sub

    Sub FlashLabel(ByVal Lbl As Label, ByVal Seconds As Single, ByVal Times As Integer, ByVal Color1 As Color, ByVal Color2 As Color)
        Dim OldColor As Color = Lbl.BackColor
        For i As Integer = 1 To Times
            Lbl.BackColor = Color1
            Lbl.Refresh()
            wait(Seconds)
            Lbl.BackColor = Color2
            Lbl.Refresh()
            wait(Seconds)
        Next
        Lbl.BackColor = OldColor
    End Sub

End Class
