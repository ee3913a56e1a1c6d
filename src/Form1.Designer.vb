Partial Class Form1
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.DirectoryEntry1 = New System.DirectoryServices.DirectoryEntry
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.myToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.RadioVerifier = New System.Windows.Forms.RadioButton
        Me.RadioTransfert = New System.Windows.Forms.RadioButton
        Me.RadioCopier = New System.Windows.Forms.RadioButton
        Me.RadioDeplacer = New System.Windows.Forms.RadioButton
        Me.CheckBoxVoirExist = New System.Windows.Forms.CheckBox
        Me.RadioButtonDest = New System.Windows.Forms.RadioButton
        Me.RadioButtonSrc = New System.Windows.Forms.RadioButton
        Me.BtnDate2 = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button8 = New System.Windows.Forms.Button
        Me.BtnDate1 = New System.Windows.Forms.Button
        Me.ButtonApplyDecal = New System.Windows.Forms.Button
        Me.CheckBoxExclure = New System.Windows.Forms.CheckBox
        Me.ButtonNewDate = New System.Windows.Forms.Button
        Me.RadioExtensions = New System.Windows.Forms.RadioButton
        Me.RadioDirs = New System.Windows.Forms.RadioButton
        Me.RadioFiles = New System.Windows.Forms.RadioButton
        Me.ButtonInv = New System.Windows.Forms.Button
        Me.ButtonNothing = New System.Windows.Forms.Button
        Me.ButtonAll = New System.Windows.Forms.Button
        Me.ComboBoxTypes = New System.Windows.Forms.ComboBox
        Me.CheckBoxNoSubDirs = New System.Windows.Forms.CheckBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.ButtonDest = New System.Windows.Forms.Button
        Me.ButtonDestDel = New System.Windows.Forms.Button
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonSrcDel = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.ButtonExclDel = New System.Windows.Forms.Button
        Me.ImageListAddDel = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonExclAdd = New System.Windows.Forms.Button
        Me.ButtonInclDel = New System.Windows.Forms.Button
        Me.ButtonInclAdd = New System.Windows.Forms.Button
        Me.ButtonExcDel = New System.Windows.Forms.Button
        Me.ButtonIncDel = New System.Windows.Forms.Button
        Me.ButtonShowDest = New System.Windows.Forms.Button
        Me.ButtonShowDestDir = New System.Windows.Forms.Button
        Me.ButtonShowSrc = New System.Windows.Forms.Button
        Me.ButtonShowSrcDir = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonStop = New System.Windows.Forms.Button
        Me.ButtonShowPic2 = New System.Windows.Forms.Button
        Me.ButtonShowDir2 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.ButtonReloadListe3 = New System.Windows.Forms.Button
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ImageDriveSrc = New System.Windows.Forms.Button
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageDriveDest = New System.Windows.Forms.Button
        Me.LabelDetectDest = New System.Windows.Forms.Label
        Me.LabelDetect = New System.Windows.Forms.Label
        Me.LabelCount = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ListBox1 = New System.Windows.Forms.CheckedListBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBoxMovie1 = New System.Windows.Forms.PictureBox
        Me.LabelFileTitle = New System.Windows.Forms.Label
        Me.Image256 = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.LabelInfos = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.LabelRoot = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.MaskedTextBox2 = New System.Windows.Forms.MaskedTextBox
        Me.LabelPath = New System.Windows.Forms.Label
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ButtonNewDescOK = New System.Windows.Forms.Button
        Me.LabelDescriptionRep = New System.Windows.Forms.Label
        Me.TextBoxDescriptionRep = New System.Windows.Forms.TextBox
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.RadioClassByName = New System.Windows.Forms.RadioButton
        Me.RadioClassByFiledate = New System.Windows.Forms.RadioButton
        Me.PictureBoxMovie2 = New System.Windows.Forms.PictureBox
        Me.ButtonMiniatures2 = New System.Windows.Forms.Button
        Me.LabelFileTitle2 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.LabelImgNom = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxNbMin = New System.Windows.Forms.TextBox
        Me.TabPageLog = New System.Windows.Forms.TabPage
        Me.LabelLog = New System.Windows.Forms.Label
        Me.TextBoxLog = New System.Windows.Forms.TextBox
        Me.ListBoxLogs = New System.Windows.Forms.ListBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.CbbDest = New SynchroPhotoDirs.ComboBoxEx
        Me.CbbSource = New SynchroPhotoDirs.ComboBoxEx
        Me.ComboBoxFiltreExclude = New SynchroPhotoDirs.ComboBoxEx
        Me.ComboBoxFiltre = New SynchroPhotoDirs.ComboBoxEx
        Me.CbbPattern = New SynchroPhotoDirs.ComboBoxEx
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBoxMovie1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBoxMovie2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'myToolTip
        '
        Me.myToolTip.AutoPopDelay = 10000
        Me.myToolTip.InitialDelay = 500
        Me.myToolTip.IsBalloon = True
        Me.myToolTip.ReshowDelay = 100
        '
        'Button13
        '
        Me.Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button13.Location = New System.Drawing.Point(503, 3)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(119, 23)
        Me.Button13.TabIndex = 41
        Me.Button13.Text = "Calcul nb de minutes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "entre la date d'origine et " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "la date corrigée"
        Me.myToolTip.SetToolTip(Me.Button13, "Calculer le nombre de minutes entre les 2 dates")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(8, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(199, 50)
        Me.Button4.TabIndex = 38
        Me.Button4.Text = "Enregistrer les dates originales et créer les miniatures des fichier vidéos après " & _
            "avoir ajouté des fichiers manuellement." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.myToolTip.SetToolTip(Me.Button4, "Enregistrer la date et heure des nouveaux fichiers ajoutés manuellement" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Button4.UseVisualStyleBackColor = True
        '
        'RadioVerifier
        '
        Me.RadioVerifier.AutoSize = True
        Me.RadioVerifier.Checked = True
        Me.RadioVerifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioVerifier.Location = New System.Drawing.Point(7, 14)
        Me.RadioVerifier.Name = "RadioVerifier"
        Me.RadioVerifier.Size = New System.Drawing.Size(66, 17)
        Me.RadioVerifier.TabIndex = 8
        Me.RadioVerifier.TabStop = True
        Me.RadioVerifier.Text = "Détecter"
        Me.myToolTip.SetToolTip(Me.RadioVerifier, "Vérifier la présence des fichiers sans les copier.")
        Me.RadioVerifier.UseVisualStyleBackColor = True
        '
        'RadioTransfert
        '
        Me.RadioTransfert.AutoSize = True
        Me.RadioTransfert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioTransfert.Location = New System.Drawing.Point(7, 32)
        Me.RadioTransfert.Name = "RadioTransfert"
        Me.RadioTransfert.Size = New System.Drawing.Size(73, 17)
        Me.RadioTransfert.TabIndex = 9
        Me.RadioTransfert.Text = "Transférer"
        Me.myToolTip.SetToolTip(Me.RadioTransfert, "Transférer les fichiers selon le ""Type de transfert"".")
        Me.RadioTransfert.UseVisualStyleBackColor = True
        '
        'RadioCopier
        '
        Me.RadioCopier.AutoSize = True
        Me.RadioCopier.Checked = True
        Me.RadioCopier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioCopier.Location = New System.Drawing.Point(7, 14)
        Me.RadioCopier.Name = "RadioCopier"
        Me.RadioCopier.Size = New System.Drawing.Size(55, 17)
        Me.RadioCopier.TabIndex = 10
        Me.RadioCopier.TabStop = True
        Me.RadioCopier.Text = "Copier"
        Me.myToolTip.SetToolTip(Me.RadioCopier, "Copier les fichiers de la ""Source"" vers la ""Destination"" " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mais laisser les fichiers ""Source"" en place.")
        Me.RadioCopier.UseVisualStyleBackColor = True
        '
        'RadioDeplacer
        '
        Me.RadioDeplacer.AutoSize = True
        Me.RadioDeplacer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioDeplacer.Location = New System.Drawing.Point(7, 32)
        Me.RadioDeplacer.Name = "RadioDeplacer"
        Me.RadioDeplacer.Size = New System.Drawing.Size(113, 17)
        Me.RadioDeplacer.TabIndex = 11
        Me.RadioDeplacer.Text = "Déplacer / Effacer"
        Me.myToolTip.SetToolTip(Me.RadioDeplacer, "Déplacer les fichiers ""Source"" vers la ""Destination"" et effacer la ""Source""." & Global.Microsoft.VisualBasic.ChrW(32) & Global.Microsoft.VisualBasic.ChrW(13) & _
                Global.Microsoft.VisualBasic.ChrW(10) & "Si les fichiers sont déja copiés, ils seront effacés de la ""Source"".")
        Me.RadioDeplacer.UseVisualStyleBackColor = True
        '
        'CheckBoxVoirExist
        '
        Me.CheckBoxVoirExist.AutoSize = True
        Me.CheckBoxVoirExist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxVoirExist.Location = New System.Drawing.Point(6, 54)
        Me.CheckBoxVoirExist.Name = "CheckBoxVoirExist"
        Me.CheckBoxVoirExist.Size = New System.Drawing.Size(230, 17)
        Me.CheckBoxVoirExist.TabIndex = 14
        Me.CheckBoxVoirExist.Text = "Lister les fichiers sources déja synchronisés"
        Me.myToolTip.SetToolTip(Me.CheckBoxVoirExist, "Voir les fichiers encore présents sur la carte mais déja copiés sur le disque dur." & _
                "")
        Me.CheckBoxVoirExist.UseVisualStyleBackColor = True
        '
        'RadioButtonDest
        '
        Me.RadioButtonDest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonDest.AutoSize = True
        Me.RadioButtonDest.Checked = True
        Me.RadioButtonDest.Location = New System.Drawing.Point(100, 223)
        Me.RadioButtonDest.Name = "RadioButtonDest"
        Me.RadioButtonDest.Size = New System.Drawing.Size(97, 17)
        Me.RadioButtonDest.TabIndex = 37
        Me.RadioButtonDest.TabStop = True
        Me.RadioButtonDest.Text = "Voir destination"
        Me.myToolTip.SetToolTip(Me.RadioButtonDest, "(sur le disque dur)")
        Me.RadioButtonDest.UseVisualStyleBackColor = True
        '
        'RadioButtonSrc
        '
        Me.RadioButtonSrc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonSrc.AutoSize = True
        Me.RadioButtonSrc.Location = New System.Drawing.Point(16, 223)
        Me.RadioButtonSrc.Name = "RadioButtonSrc"
        Me.RadioButtonSrc.Size = New System.Drawing.Size(78, 17)
        Me.RadioButtonSrc.TabIndex = 36
        Me.RadioButtonSrc.Text = "Voir source"
        Me.myToolTip.SetToolTip(Me.RadioButtonSrc, "(le support amovible)")
        Me.RadioButtonSrc.UseVisualStyleBackColor = True
        '
        'BtnDate2
        '
        Me.BtnDate2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnDate2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnDate2.ImageList = Me.ImageList1
        Me.BtnDate2.Location = New System.Drawing.Point(266, 31)
        Me.BtnDate2.Name = "BtnDate2"
        Me.BtnDate2.Size = New System.Drawing.Size(124, 24)
        Me.BtnDate2.TabIndex = 44
        Me.BtnDate2.Text = "Date corrigée"
        Me.myToolTip.SetToolTip(Me.BtnDate2, "Copier la date originale du fichier sélectionné dans la liste")
        Me.BtnDate2.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "clock.png")
        Me.ImageList1.Images.SetKeyName(1, "gnome_fs_directory_visiting.png")
        Me.ImageList1.Images.SetKeyName(2, "black_folder_pictures.png")
        Me.ImageList1.Images.SetKeyName(3, "gallery_256.png")
        Me.ImageList1.Images.SetKeyName(4, "gallery-icon.png")
        Me.ImageList1.Images.SetKeyName(5, "memory_card.png")
        Me.ImageList1.Images.SetKeyName(6, "smart_card.png")
        Me.ImageList1.Images.SetKeyName(7, "folder_photos.png")
        Me.ImageList1.Images.SetKeyName(8, "folder_picture.png")
        Me.ImageList1.Images.SetKeyName(9, "photo_folder.png")
        Me.ImageList1.Images.SetKeyName(10, "black_folder_pictures.png")
        Me.ImageList1.Images.SetKeyName(11, "folder_image.png")
        Me.ImageList1.Images.SetKeyName(12, "folder_photos2.png")
        Me.ImageList1.Images.SetKeyName(13, "hp_folder_camera_photo.png")
        Me.ImageList1.Images.SetKeyName(14, "folder_image.ico")
        Me.ImageList1.Images.SetKeyName(15, "folder_try_orange_pics.ico")
        Me.ImageList1.Images.SetKeyName(16, "gallery.ico")
        Me.ImageList1.Images.SetKeyName(17, "folder_pictures.png")
        Me.ImageList1.Images.SetKeyName(18, "browse_1.png")
        Me.ImageList1.Images.SetKeyName(19, "browse_3.png")
        Me.ImageList1.Images.SetKeyName(20, "folder_explore.png")
        Me.ImageList1.Images.SetKeyName(21, "hdd.png")
        Me.ImageList1.Images.SetKeyName(22, "internal_drive.png")
        Me.ImageList1.Images.SetKeyName(23, "wood_drive_movies.png")
        Me.ImageList1.Images.SetKeyName(24, "calendar_information.png")
        Me.ImageList1.Images.SetKeyName(25, "calendar_star.png")
        Me.ImageList1.Images.SetKeyName(26, "calendar_accept.png")
        Me.ImageList1.Images.SetKeyName(27, "calendar1_accept.png")
        Me.ImageList1.Images.SetKeyName(28, "3d_photos.png")
        Me.ImageList1.Images.SetKeyName(29, "16_image_check.png")
        Me.ImageList1.Images.SetKeyName(30, "24_imageset_check.png")
        Me.ImageList1.Images.SetKeyName(31, "folder_image3.png")
        Me.ImageList1.Images.SetKeyName(32, "picture_save.png")
        Me.ImageList1.Images.SetKeyName(33, "picture.png")
        Me.ImageList1.Images.SetKeyName(34, "image_sunset.png")
        Me.ImageList1.Images.SetKeyName(35, "image_jpeg2000.png")
        Me.ImageList1.Images.SetKeyName(36, "folder_picture.ico")
        Me.ImageList1.Images.SetKeyName(37, "woc6_photos_folder_1.ico")
        Me.ImageList1.Images.SetKeyName(38, "woc6_photos_folder_2.ico")
        Me.ImageList1.Images.SetKeyName(39, "pictures_folder_black.ico")
        Me.ImageList1.Images.SetKeyName(40, "video_player2.ico")
        Me.ImageList1.Images.SetKeyName(41, "video_player.ico")
        Me.ImageList1.Images.SetKeyName(42, "unknown.ico")
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Location = New System.Drawing.Point(-187, 49)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(122, 23)
        Me.Button8.TabIndex = 38
        Me.Button8.Text = "Fichier sélectionné =>"
        Me.myToolTip.SetToolTip(Me.Button8, "Copier le nom du fichier sélectionné dans la liste")
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button8.Visible = False
        '
        'BtnDate1
        '
        Me.BtnDate1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnDate1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnDate1.ImageList = Me.ImageList1
        Me.BtnDate1.Location = New System.Drawing.Point(266, 3)
        Me.BtnDate1.Name = "BtnDate1"
        Me.BtnDate1.Size = New System.Drawing.Size(124, 23)
        Me.BtnDate1.TabIndex = 39
        Me.BtnDate1.Text = "Date d'origine"
        Me.myToolTip.SetToolTip(Me.BtnDate1, "Copier la date originale du fichier sélectionné dans la liste")
        Me.BtnDate1.UseVisualStyleBackColor = True
        '
        'ButtonApplyDecal
        '
        Me.ButtonApplyDecal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonApplyDecal.Location = New System.Drawing.Point(628, 3)
        Me.ButtonApplyDecal.Name = "ButtonApplyDecal"
        Me.ButtonApplyDecal.Size = New System.Drawing.Size(123, 23)
        Me.ButtonApplyDecal.TabIndex = 42
        Me.ButtonApplyDecal.Text = "Appliquer décalage"
        Me.myToolTip.SetToolTip(Me.ButtonApplyDecal, "Appliquer le décalage de minutes aux fichiers sélectionnés")
        Me.ButtonApplyDecal.UseVisualStyleBackColor = True
        '
        'CheckBoxExclure
        '
        Me.CheckBoxExclure.AutoSize = True
        Me.CheckBoxExclure.Checked = True
        Me.CheckBoxExclure.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxExclure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxExclure.Location = New System.Drawing.Point(6, 72)
        Me.CheckBoxExclure.Name = "CheckBoxExclure"
        Me.CheckBoxExclure.Size = New System.Drawing.Size(218, 17)
        Me.CheckBoxExclure.TabIndex = 15
        Me.CheckBoxExclure.Text = "Exclure si déja synchronisé mais déplacé"
        Me.myToolTip.SetToolTip(Me.CheckBoxExclure, "Ne pas copier les fichiers déja copiés auparavant mais enlevés manuellement du rép" & _
                "ertoire.")
        Me.CheckBoxExclure.UseVisualStyleBackColor = True
        '
        'ButtonNewDate
        '
        Me.ButtonNewDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonNewDate.Location = New System.Drawing.Point(628, 31)
        Me.ButtonNewDate.Name = "ButtonNewDate"
        Me.ButtonNewDate.Size = New System.Drawing.Size(148, 23)
        Me.ButtonNewDate.TabIndex = 46
        Me.ButtonNewDate.Text = "Appliquer nouvelle date"
        Me.myToolTip.SetToolTip(Me.ButtonNewDate, "Calculer le nombre de minutes entre les 2 dates")
        Me.ButtonNewDate.UseVisualStyleBackColor = True
        '
        'RadioExtensions
        '
        Me.RadioExtensions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioExtensions.AutoSize = True
        Me.RadioExtensions.Location = New System.Drawing.Point(3, 223)
        Me.RadioExtensions.Name = "RadioExtensions"
        Me.RadioExtensions.Size = New System.Drawing.Size(54, 17)
        Me.RadioExtensions.TabIndex = 18
        Me.RadioExtensions.Text = "Types"
        Me.myToolTip.SetToolTip(Me.RadioExtensions, "Types de fichiers détectés " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mais non gérés actuellement")
        Me.RadioExtensions.UseVisualStyleBackColor = True
        '
        'RadioDirs
        '
        Me.RadioDirs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioDirs.AutoSize = True
        Me.RadioDirs.Location = New System.Drawing.Point(70, 201)
        Me.RadioDirs.Name = "RadioDirs"
        Me.RadioDirs.Size = New System.Drawing.Size(74, 17)
        Me.RadioDirs.TabIndex = 19
        Me.RadioDirs.Text = "Répertoire"
        Me.myToolTip.SetToolTip(Me.RadioDirs, "Traiter les fichiers du " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "répertoire sélectionné")
        Me.RadioDirs.UseVisualStyleBackColor = True
        '
        'RadioFiles
        '
        Me.RadioFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioFiles.AutoSize = True
        Me.RadioFiles.Checked = True
        Me.RadioFiles.Location = New System.Drawing.Point(3, 201)
        Me.RadioFiles.Name = "RadioFiles"
        Me.RadioFiles.Size = New System.Drawing.Size(61, 17)
        Me.RadioFiles.TabIndex = 17
        Me.RadioFiles.TabStop = True
        Me.RadioFiles.Text = "Fichiers"
        Me.myToolTip.SetToolTip(Me.RadioFiles, "Fichiers détectés")
        Me.RadioFiles.UseVisualStyleBackColor = True
        '
        'ButtonInv
        '
        Me.ButtonInv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonInv.Location = New System.Drawing.Point(160, 224)
        Me.ButtonInv.Name = "ButtonInv"
        Me.ButtonInv.Size = New System.Drawing.Size(87, 23)
        Me.ButtonInv.TabIndex = 23
        Me.ButtonInv.Text = "Inverser (tous)"
        Me.myToolTip.SetToolTip(Me.ButtonInv, "Inverser la sélection " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(tous types confondus)")
        Me.ButtonInv.UseVisualStyleBackColor = True
        '
        'ButtonNothing
        '
        Me.ButtonNothing.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonNothing.Location = New System.Drawing.Point(206, 200)
        Me.ButtonNothing.Name = "ButtonNothing"
        Me.ButtonNothing.Size = New System.Drawing.Size(42, 23)
        Me.ButtonNothing.TabIndex = 22
        Me.ButtonNothing.Text = "Rien"
        Me.myToolTip.SetToolTip(Me.ButtonNothing, "Enlever la sélection" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(selon le type)")
        Me.ButtonNothing.UseVisualStyleBackColor = True
        '
        'ButtonAll
        '
        Me.ButtonAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonAll.Location = New System.Drawing.Point(160, 200)
        Me.ButtonAll.Name = "ButtonAll"
        Me.ButtonAll.Size = New System.Drawing.Size(42, 23)
        Me.ButtonAll.TabIndex = 21
        Me.ButtonAll.Text = "Tout"
        Me.myToolTip.SetToolTip(Me.ButtonAll, "Sélectionner tout" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(selon le type)")
        Me.ButtonAll.UseVisualStyleBackColor = True
        '
        'ComboBoxTypes
        '
        Me.ComboBoxTypes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxTypes.FormattingEnabled = True
        Me.ComboBoxTypes.Location = New System.Drawing.Point(62, 222)
        Me.ComboBoxTypes.Name = "ComboBoxTypes"
        Me.ComboBoxTypes.Size = New System.Drawing.Size(92, 21)
        Me.ComboBoxTypes.TabIndex = 20
        Me.myToolTip.SetToolTip(Me.ComboBoxTypes, "Liste des types de fichiers")
        '
        'CheckBoxNoSubDirs
        '
        Me.CheckBoxNoSubDirs.AutoSize = True
        Me.CheckBoxNoSubDirs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxNoSubDirs.Location = New System.Drawing.Point(7, 90)
        Me.CheckBoxNoSubDirs.Name = "CheckBoxNoSubDirs"
        Me.CheckBoxNoSubDirs.Size = New System.Drawing.Size(272, 17)
        Me.CheckBoxNoSubDirs.TabIndex = 16
        Me.CheckBoxNoSubDirs.Text = "Ne pas scanner les fichiers dans les sous-répertoires"
        Me.myToolTip.SetToolTip(Me.CheckBoxNoSubDirs, "Scanner uniquement les fichiers du répertoire ""source""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mais pas les fichiers dans les sous-répertoires.")
        Me.CheckBoxNoSubDirs.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button7.ImageIndex = 5
        Me.Button7.ImageList = Me.ImageList1
        Me.Button7.Location = New System.Drawing.Point(3, 1)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(95, 34)
        Me.Button7.TabIndex = 0
        Me.Button7.Text = "Choix" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Source"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.myToolTip.SetToolTip(Me.Button7, "Choix du répertoire ""Source"" (le support amovible).")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'ButtonDest
        '
        Me.ButtonDest.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonDest.ImageIndex = 22
        Me.ButtonDest.ImageList = Me.ImageList1
        Me.ButtonDest.Location = New System.Drawing.Point(3, 41)
        Me.ButtonDest.Name = "ButtonDest"
        Me.ButtonDest.Size = New System.Drawing.Size(97, 37)
        Me.ButtonDest.TabIndex = 4
        Me.ButtonDest.Text = "Choix" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Destination"
        Me.ButtonDest.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.myToolTip.SetToolTip(Me.ButtonDest, resources.GetString("ButtonDest.ToolTip"))
        Me.ButtonDest.UseVisualStyleBackColor = True
        '
        'ButtonDestDel
        '
        Me.ButtonDestDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDestDel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonDestDel.ImageIndex = 6
        Me.ButtonDestDel.ImageList = Me.ImageList4
        Me.ButtonDestDel.Location = New System.Drawing.Point(330, 42)
        Me.ButtonDestDel.Name = "ButtonDestDel"
        Me.ButtonDestDel.Size = New System.Drawing.Size(21, 21)
        Me.ButtonDestDel.TabIndex = 6
        Me.myToolTip.SetToolTip(Me.ButtonDestDel, "Enlever le répertoire de la liste")
        Me.ButtonDestDel.UseVisualStyleBackColor = True
        '
        'ImageList4
        '
        Me.ImageList4.ImageStream = CType(resources.GetObject("ImageList4.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList4.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList4.Images.SetKeyName(0, "trash_can_delete.png")
        Me.ImageList4.Images.SetKeyName(1, "trash_can2_delete.png")
        Me.ImageList4.Images.SetKeyName(2, "trash_can_delete3.png")
        Me.ImageList4.Images.SetKeyName(3, "delete.png")
        Me.ImageList4.Images.SetKeyName(4, "edit_delete.png")
        Me.ImageList4.Images.SetKeyName(5, "delete2.png")
        Me.ImageList4.Images.SetKeyName(6, "deletered.png")
        Me.ImageList4.Images.SetKeyName(7, "document_delete.png")
        Me.ImageList4.Images.SetKeyName(8, "remove.png")
        Me.ImageList4.Images.SetKeyName(9, "accept.ico")
        '
        'ButtonSrcDel
        '
        Me.ButtonSrcDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSrcDel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonSrcDel.ImageIndex = 6
        Me.ButtonSrcDel.ImageList = Me.ImageList4
        Me.ButtonSrcDel.Location = New System.Drawing.Point(330, 2)
        Me.ButtonSrcDel.Name = "ButtonSrcDel"
        Me.ButtonSrcDel.Size = New System.Drawing.Size(21, 21)
        Me.ButtonSrcDel.TabIndex = 2
        Me.myToolTip.SetToolTip(Me.ButtonSrcDel, "Enlever le répertoire de la liste")
        Me.ButtonSrcDel.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.ImageIndex = 6
        Me.Button2.ImageList = Me.ImageList1
        Me.Button2.Location = New System.Drawing.Point(358, 1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(36, 34)
        Me.Button2.TabIndex = 3
        Me.myToolTip.SetToolTip(Me.Button2, "Explorer le répertoire ""Source""")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.ImageIndex = 31
        Me.Button3.ImageList = Me.ImageList1
        Me.Button3.Location = New System.Drawing.Point(358, 41)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(36, 37)
        Me.Button3.TabIndex = 7
        Me.myToolTip.SetToolTip(Me.Button3, "Explorer le répertoire ""Destination""")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.ImageKey = "clock.png"
        Me.Button5.ImageList = Me.ImageList1
        Me.Button5.Location = New System.Drawing.Point(286, 55)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(33, 27)
        Me.Button5.TabIndex = 21
        Me.myToolTip.SetToolTip(Me.Button5, "Date / Heure")
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'ButtonExclDel
        '
        Me.ButtonExclDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExclDel.Enabled = False
        Me.ButtonExclDel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonExclDel.ImageIndex = 0
        Me.ButtonExclDel.ImageList = Me.ImageListAddDel
        Me.ButtonExclDel.Location = New System.Drawing.Point(419, 224)
        Me.ButtonExclDel.Name = "ButtonExclDel"
        Me.ButtonExclDel.Size = New System.Drawing.Size(21, 21)
        Me.ButtonExclDel.TabIndex = 31
        Me.myToolTip.SetToolTip(Me.ButtonExclDel, "Enlever les types de fichiers à inclure")
        Me.ButtonExclDel.UseVisualStyleBackColor = True
        '
        'ImageListAddDel
        '
        Me.ImageListAddDel.ImageStream = CType(resources.GetObject("ImageListAddDel.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListAddDel.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListAddDel.Images.SetKeyName(0, "remove.ico")
        Me.ImageListAddDel.Images.SetKeyName(1, "add.ico")
        Me.ImageListAddDel.Images.SetKeyName(2, "delete.ico")
        Me.ImageListAddDel.Images.SetKeyName(3, "documents_remove.ico")
        Me.ImageListAddDel.Images.SetKeyName(4, "document_delete2.ico")
        Me.ImageListAddDel.Images.SetKeyName(5, "document_delete.ico")
        Me.ImageListAddDel.Images.SetKeyName(6, "documents_add.ico")
        Me.ImageListAddDel.Images.SetKeyName(7, "document_add.ico")
        '
        'ButtonExclAdd
        '
        Me.ButtonExclAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExclAdd.Enabled = False
        Me.ButtonExclAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonExclAdd.ImageIndex = 1
        Me.ButtonExclAdd.ImageList = Me.ImageListAddDel
        Me.ButtonExclAdd.Location = New System.Drawing.Point(397, 224)
        Me.ButtonExclAdd.Name = "ButtonExclAdd"
        Me.ButtonExclAdd.Size = New System.Drawing.Size(21, 21)
        Me.ButtonExclAdd.TabIndex = 30
        Me.myToolTip.SetToolTip(Me.ButtonExclAdd, "Ajouter les types de fichiers à exclure")
        Me.ButtonExclAdd.UseVisualStyleBackColor = True
        '
        'ButtonInclDel
        '
        Me.ButtonInclDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonInclDel.Enabled = False
        Me.ButtonInclDel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonInclDel.ImageIndex = 0
        Me.ButtonInclDel.ImageList = Me.ImageListAddDel
        Me.ButtonInclDel.Location = New System.Drawing.Point(419, 201)
        Me.ButtonInclDel.Name = "ButtonInclDel"
        Me.ButtonInclDel.Size = New System.Drawing.Size(21, 21)
        Me.ButtonInclDel.TabIndex = 27
        Me.myToolTip.SetToolTip(Me.ButtonInclDel, "Enlever les types de fichiers à inclure")
        Me.ButtonInclDel.UseVisualStyleBackColor = True
        '
        'ButtonInclAdd
        '
        Me.ButtonInclAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonInclAdd.Enabled = False
        Me.ButtonInclAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonInclAdd.ImageIndex = 1
        Me.ButtonInclAdd.ImageList = Me.ImageListAddDel
        Me.ButtonInclAdd.Location = New System.Drawing.Point(397, 201)
        Me.ButtonInclAdd.Name = "ButtonInclAdd"
        Me.ButtonInclAdd.Size = New System.Drawing.Size(21, 21)
        Me.ButtonInclAdd.TabIndex = 26
        Me.myToolTip.SetToolTip(Me.ButtonInclAdd, "Ajouter les types de fichiers à inclure")
        Me.ButtonInclAdd.UseVisualStyleBackColor = True
        '
        'ButtonExcDel
        '
        Me.ButtonExcDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExcDel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonExcDel.ImageIndex = 6
        Me.ButtonExcDel.ImageList = Me.ImageList4
        Me.ButtonExcDel.Location = New System.Drawing.Point(375, 224)
        Me.ButtonExcDel.Name = "ButtonExcDel"
        Me.ButtonExcDel.Size = New System.Drawing.Size(21, 21)
        Me.ButtonExcDel.TabIndex = 29
        Me.myToolTip.SetToolTip(Me.ButtonExcDel, "Enlever cette ligne de la liste des types de fichiers à exclure")
        Me.ButtonExcDel.UseVisualStyleBackColor = True
        '
        'ButtonIncDel
        '
        Me.ButtonIncDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonIncDel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonIncDel.ImageIndex = 6
        Me.ButtonIncDel.ImageList = Me.ImageList4
        Me.ButtonIncDel.Location = New System.Drawing.Point(375, 201)
        Me.ButtonIncDel.Name = "ButtonIncDel"
        Me.ButtonIncDel.Size = New System.Drawing.Size(21, 21)
        Me.ButtonIncDel.TabIndex = 25
        Me.myToolTip.SetToolTip(Me.ButtonIncDel, "Enlever cette ligne de la liste des types de fichiers à inclure" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.ButtonIncDel.UseVisualStyleBackColor = True
        '
        'ButtonShowDest
        '
        Me.ButtonShowDest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonShowDest.Enabled = False
        Me.ButtonShowDest.ImageIndex = 34
        Me.ButtonShowDest.ImageList = Me.ImageList1
        Me.ButtonShowDest.Location = New System.Drawing.Point(556, 215)
        Me.ButtonShowDest.Name = "ButtonShowDest"
        Me.ButtonShowDest.Size = New System.Drawing.Size(31, 31)
        Me.ButtonShowDest.TabIndex = 35
        Me.myToolTip.SetToolTip(Me.ButtonShowDest, "Ouvrir le fichier ""destination""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(sur le disque dur)")
        Me.ButtonShowDest.UseVisualStyleBackColor = True
        '
        'ButtonShowDestDir
        '
        Me.ButtonShowDestDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonShowDestDir.Enabled = False
        Me.ButtonShowDestDir.ImageIndex = 31
        Me.ButtonShowDestDir.ImageList = Me.ImageList1
        Me.ButtonShowDestDir.Location = New System.Drawing.Point(519, 215)
        Me.ButtonShowDestDir.Name = "ButtonShowDestDir"
        Me.ButtonShowDestDir.Size = New System.Drawing.Size(31, 31)
        Me.ButtonShowDestDir.TabIndex = 34
        Me.myToolTip.SetToolTip(Me.ButtonShowDestDir, "Localiser le fichier ""Destination"" dans " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "l'explorateur de Windows")
        Me.ButtonShowDestDir.UseVisualStyleBackColor = True
        '
        'ButtonShowSrc
        '
        Me.ButtonShowSrc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonShowSrc.Enabled = False
        Me.ButtonShowSrc.ImageIndex = 34
        Me.ButtonShowSrc.ImageList = Me.ImageList1
        Me.ButtonShowSrc.Location = New System.Drawing.Point(482, 215)
        Me.ButtonShowSrc.Name = "ButtonShowSrc"
        Me.ButtonShowSrc.Size = New System.Drawing.Size(31, 31)
        Me.ButtonShowSrc.TabIndex = 33
        Me.myToolTip.SetToolTip(Me.ButtonShowSrc, "Ouvrir le fichier ""source""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(le support amovible)")
        Me.ButtonShowSrc.UseVisualStyleBackColor = True
        '
        'ButtonShowSrcDir
        '
        Me.ButtonShowSrcDir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonShowSrcDir.Enabled = False
        Me.ButtonShowSrcDir.ImageIndex = 6
        Me.ButtonShowSrcDir.ImageList = Me.ImageList1
        Me.ButtonShowSrcDir.Location = New System.Drawing.Point(445, 215)
        Me.ButtonShowSrcDir.Name = "ButtonShowSrcDir"
        Me.ButtonShowSrcDir.Size = New System.Drawing.Size(31, 31)
        Me.ButtonShowSrcDir.TabIndex = 32
        Me.myToolTip.SetToolTip(Me.ButtonShowSrcDir, "Localiser le fichier ""Source"" dans " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "l'explorateur de Windows")
        Me.ButtonShowSrcDir.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.ImageIndex = 5
        Me.Button1.ImageList = Me.ImageList2
        Me.Button1.Location = New System.Drawing.Point(6, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(215, 36)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Classer selon ""Année/Mois-Jour"""
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.myToolTip.SetToolTip(Me.Button1, "Lancer le traitement")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "tick_small.png")
        Me.ImageList2.Images.SetKeyName(1, "stock_navigator_insert_as_copy.png")
        Me.ImageList2.Images.SetKeyName(2, "file_move.png")
        Me.ImageList2.Images.SetKeyName(3, "tick_circle_frame.png")
        Me.ImageList2.Images.SetKeyName(4, "ui_check_boxes_series.png")
        Me.ImageList2.Images.SetKeyName(5, "16_image_check.png")
        Me.ImageList2.Images.SetKeyName(6, "24_imageset_check.png")
        Me.ImageList2.Images.SetKeyName(7, "ui_check_box.png")
        Me.ImageList2.Images.SetKeyName(8, "ui_check_boxes.png")
        Me.ImageList2.Images.SetKeyName(9, "stop_sign2.png")
        Me.ImageList2.Images.SetKeyName(10, "stop_sign.png")
        Me.ImageList2.Images.SetKeyName(11, "media_playlist_refresh.png")
        Me.ImageList2.Images.SetKeyName(12, "stop_sign2.ico")
        Me.ImageList2.Images.SetKeyName(13, "stop_sign.ico")
        '
        'ButtonStop
        '
        Me.ButtonStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonStop.Enabled = False
        Me.ButtonStop.ImageIndex = 13
        Me.ButtonStop.ImageList = Me.ImageList2
        Me.ButtonStop.Location = New System.Drawing.Point(227, 16)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(49, 36)
        Me.ButtonStop.TabIndex = 13
        Me.myToolTip.SetToolTip(Me.ButtonStop, "Arreter le traitement." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cliquez même si la souris est en sablier.")
        Me.ButtonStop.UseVisualStyleBackColor = True
        '
        'ButtonShowPic2
        '
        Me.ButtonShowPic2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonShowPic2.Enabled = False
        Me.ButtonShowPic2.ImageIndex = 34
        Me.ButtonShowPic2.ImageList = Me.ImageList1
        Me.ButtonShowPic2.Location = New System.Drawing.Point(184, 1)
        Me.ButtonShowPic2.Name = "ButtonShowPic2"
        Me.ButtonShowPic2.Size = New System.Drawing.Size(36, 37)
        Me.ButtonShowPic2.TabIndex = 49
        Me.myToolTip.SetToolTip(Me.ButtonShowPic2, "Ouvrir le fichier")
        Me.ButtonShowPic2.UseVisualStyleBackColor = True
        '
        'ButtonShowDir2
        '
        Me.ButtonShowDir2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonShowDir2.Enabled = False
        Me.ButtonShowDir2.ImageIndex = 31
        Me.ButtonShowDir2.ImageList = Me.ImageList1
        Me.ButtonShowDir2.Location = New System.Drawing.Point(4, 1)
        Me.ButtonShowDir2.Name = "ButtonShowDir2"
        Me.ButtonShowDir2.Size = New System.Drawing.Size(36, 37)
        Me.ButtonShowDir2.TabIndex = 48
        Me.myToolTip.SetToolTip(Me.ButtonShowDir2, "Localiser le fichier dans l'explorateur de Windows")
        Me.ButtonShowDir2.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.ImageIndex = 11
        Me.Button11.ImageList = Me.ImageList2
        Me.Button11.Location = New System.Drawing.Point(49, 3)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(40, 36)
        Me.Button11.TabIndex = 9
        Me.myToolTip.SetToolTip(Me.Button11, "Recharger la liste")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Enabled = False
        Me.Button10.ImageIndex = 20
        Me.Button10.ImageList = Me.ImageList1
        Me.Button10.Location = New System.Drawing.Point(3, 3)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(40, 36)
        Me.Button10.TabIndex = 8
        Me.myToolTip.SetToolTip(Me.Button10, "Explorer le répertoire des ""Logs""")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'ButtonReloadListe3
        '
        Me.ButtonReloadListe3.ImageIndex = 11
        Me.ButtonReloadListe3.ImageList = Me.ImageList2
        Me.ButtonReloadListe3.Location = New System.Drawing.Point(213, 10)
        Me.ButtonReloadListe3.Name = "ButtonReloadListe3"
        Me.ButtonReloadListe3.Size = New System.Drawing.Size(40, 36)
        Me.ButtonReloadListe3.TabIndex = 47
        Me.myToolTip.SetToolTip(Me.ButtonReloadListe3, "Recharger la liste")
        Me.ButtonReloadListe3.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPageLog)
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(860, 406)
        Me.TabControl2.TabIndex = 18
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Controls.Add(Me.LabelCount)
        Me.TabPage3.Controls.Add(Me.SplitContainer1)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.LabelInfos)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(852, 380)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Classement"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Location = New System.Drawing.Point(411, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(151, 115)
        Me.Panel2.TabIndex = 42
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioDeplacer)
        Me.GroupBox2.Controls.Add(Me.RadioCopier)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(2, 58)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(143, 56)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Type de transfert"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioTransfert)
        Me.GroupBox1.Controls.Add(Me.RadioVerifier)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(2, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(143, 56)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mode"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.CbbDest)
        Me.Panel1.Controls.Add(Me.CbbSource)
        Me.Panel1.Controls.Add(Me.Button7)
        Me.Panel1.Controls.Add(Me.ButtonDest)
        Me.Panel1.Controls.Add(Me.ButtonDestDel)
        Me.Panel1.Controls.Add(Me.ButtonSrcDel)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.ImageDriveSrc)
        Me.Panel1.Controls.Add(Me.ImageDriveDest)
        Me.Panel1.Controls.Add(Me.LabelDetectDest)
        Me.Panel1.Controls.Add(Me.LabelDetect)
        Me.Panel1.Location = New System.Drawing.Point(10, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(397, 81)
        Me.Panel1.TabIndex = 41
        '
        'ImageDriveSrc
        '
        Me.ImageDriveSrc.FlatAppearance.BorderSize = 0
        Me.ImageDriveSrc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImageDriveSrc.ImageIndex = 0
        Me.ImageDriveSrc.ImageList = Me.ImageList3
        Me.ImageDriveSrc.Location = New System.Drawing.Point(103, 24)
        Me.ImageDriveSrc.Name = "ImageDriveSrc"
        Me.ImageDriveSrc.Size = New System.Drawing.Size(17, 17)
        Me.ImageDriveSrc.TabIndex = 4
        Me.ImageDriveSrc.TabStop = False
        Me.ImageDriveSrc.UseVisualStyleBackColor = True
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "unknown.png")
        Me.ImageList3.Images.SetKeyName(1, "unknown2.png")
        Me.ImageList3.Images.SetKeyName(2, "harddisk_removable_drive.png")
        Me.ImageList3.Images.SetKeyName(3, "g5_hard_drive.png")
        Me.ImageList3.Images.SetKeyName(4, "drive_network.png")
        Me.ImageList3.Images.SetKeyName(5, "cdrom.png")
        Me.ImageList3.Images.SetKeyName(6, "ram_drive.png")
        Me.ImageList3.Images.SetKeyName(7, "network_drive.png")
        Me.ImageList3.Images.SetKeyName(8, "drive_removable_media_usb_pendrive.png")
        '
        'ImageDriveDest
        '
        Me.ImageDriveDest.FlatAppearance.BorderSize = 0
        Me.ImageDriveDest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImageDriveDest.ImageIndex = 0
        Me.ImageDriveDest.ImageList = Me.ImageList3
        Me.ImageDriveDest.Location = New System.Drawing.Point(103, 63)
        Me.ImageDriveDest.Name = "ImageDriveDest"
        Me.ImageDriveDest.Size = New System.Drawing.Size(17, 17)
        Me.ImageDriveDest.TabIndex = 10
        Me.ImageDriveDest.TabStop = False
        Me.ImageDriveDest.UseVisualStyleBackColor = True
        '
        'LabelDetectDest
        '
        Me.LabelDetectDest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelDetectDest.Location = New System.Drawing.Point(126, 64)
        Me.LabelDetectDest.Name = "LabelDetectDest"
        Me.LabelDetectDest.Size = New System.Drawing.Size(226, 13)
        Me.LabelDetectDest.TabIndex = 11
        Me.LabelDetectDest.Text = "Label5"
        '
        'LabelDetect
        '
        Me.LabelDetect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelDetect.Location = New System.Drawing.Point(126, 24)
        Me.LabelDetect.Name = "LabelDetect"
        Me.LabelDetect.Size = New System.Drawing.Size(226, 13)
        Me.LabelDetect.TabIndex = 5
        Me.LabelDetect.Text = "Label5"
        '
        'LabelCount
        '
        Me.LabelCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCount.Location = New System.Drawing.Point(8, 88)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(400, 16)
        Me.LabelCount.TabIndex = 1
        Me.LabelCount.Text = "..."
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 124)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RadioExtensions)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RadioDirs)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RadioFiles)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonInv)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonNothing)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonAll)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBoxTypes)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonExclDel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonExclAdd)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonInclDel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonInclAdd)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonExcDel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonIncDel)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBoxFiltreExclude)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBoxFiltre)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonShowDest)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonShowDestDir)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonShowSrc)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonShowSrcDir)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBoxMovie1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.LabelFileTitle)
        Me.SplitContainer1.Panel2.Controls.Add(Me.RadioButtonDest)
        Me.SplitContainer1.Panel2.Controls.Add(Me.RadioButtonSrc)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PictureBox1)
        Me.SplitContainer1.Size = New System.Drawing.Size(838, 250)
        Me.SplitContainer1.SplitterDistance = 597
        Me.SplitContainer1.SplitterWidth = 10
        Me.SplitContainer1.TabIndex = 26
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(0, 0)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(590, 184)
        Me.ListBox1.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(0, 188)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 13)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Sélection :"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(469, 14)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(75, 23)
        Me.Button9.TabIndex = 33
        Me.Button9.Text = "Stop"
        Me.Button9.UseVisualStyleBackColor = True
        Me.Button9.Visible = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(388, 14)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 23)
        Me.Button6.TabIndex = 32
        Me.Button6.Text = "Start"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(445, 200)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 17)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Source"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(519, 200)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 17)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Destination"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(253, 227)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Exclure"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(253, 204)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Inclure"
        '
        'PictureBoxMovie1
        '
        Me.PictureBoxMovie1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxMovie1.Image = Global.SynchroPhotoDirs.My.Resources.Resources.video_file256
        Me.PictureBoxMovie1.Location = New System.Drawing.Point(142, 0)
        Me.PictureBoxMovie1.Name = "PictureBoxMovie1"
        Me.PictureBoxMovie1.Size = New System.Drawing.Size(49, 53)
        Me.PictureBoxMovie1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxMovie1.TabIndex = 40
        Me.PictureBoxMovie1.TabStop = False
        Me.PictureBoxMovie1.Visible = False
        '
        'LabelFileTitle
        '
        Me.LabelFileTitle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelFileTitle.ForeColor = System.Drawing.Color.Black
        Me.LabelFileTitle.ImageIndex = 1
        Me.LabelFileTitle.ImageList = Me.Image256
        Me.LabelFileTitle.Location = New System.Drawing.Point(3, 1)
        Me.LabelFileTitle.Name = "LabelFileTitle"
        Me.LabelFileTitle.Size = New System.Drawing.Size(185, 216)
        Me.LabelFileTitle.TabIndex = 39
        Me.LabelFileTitle.Text = "Label10"
        Me.LabelFileTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelFileTitle.Visible = False
        '
        'Image256
        '
        Me.Image256.ImageStream = CType(resources.GetObject("Image256.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Image256.TransparentColor = System.Drawing.Color.Transparent
        Me.Image256.Images.SetKeyName(0, "documents.png")
        Me.Image256.Images.SetKeyName(1, "photoshop_file.png")
        Me.Image256.Images.SetKeyName(2, "video_file256.png")
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(221, 214)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.CheckBoxNoSubDirs)
        Me.GroupBox3.Controls.Add(Me.CheckBoxExclure)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.CheckBoxVoirExist)
        Me.GroupBox3.Controls.Add(Me.ButtonStop)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(562, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(282, 114)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Action !"
        '
        'LabelInfos
        '
        Me.LabelInfos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelInfos.Location = New System.Drawing.Point(8, 106)
        Me.LabelInfos.Name = "LabelInfos"
        Me.LabelInfos.Size = New System.Drawing.Size(400, 16)
        Me.LabelInfos.TabIndex = 20
        Me.LabelInfos.Text = "..."
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ButtonReloadListe3)
        Me.TabPage4.Controls.Add(Me.LabelRoot)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.ButtonNewDate)
        Me.TabPage4.Controls.Add(Me.BtnDate2)
        Me.TabPage4.Controls.Add(Me.BtnDate1)
        Me.TabPage4.Controls.Add(Me.MaskedTextBox1)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.MaskedTextBox2)
        Me.TabPage4.Controls.Add(Me.Button13)
        Me.TabPage4.Controls.Add(Me.LabelPath)
        Me.TabPage4.Controls.Add(Me.SplitContainer2)
        Me.TabPage4.Controls.Add(Me.ButtonApplyDecal)
        Me.TabPage4.Controls.Add(Me.TextBoxNbMin)
        Me.TabPage4.Controls.Add(Me.Button4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(852, 380)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Date / Heure"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'LabelRoot
        '
        Me.LabelRoot.AutoSize = True
        Me.LabelRoot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRoot.Location = New System.Drawing.Point(8, 58)
        Me.LabelRoot.Name = "LabelRoot"
        Me.LabelRoot.Size = New System.Drawing.Size(65, 13)
        Me.LabelRoot.TabIndex = 40
        Me.LabelRoot.Text = "LabelRoot"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(816, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Min."
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaskedTextBox1.Location = New System.Drawing.Point(396, 5)
        Me.MaskedTextBox1.Mask = "00/00/0000 00:00"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(100, 20)
        Me.MaskedTextBox1.TabIndex = 40
        Me.MaskedTextBox1.ValidatingType = GetType(Date)
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(926, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Min."
        '
        'MaskedTextBox2
        '
        Me.MaskedTextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaskedTextBox2.Location = New System.Drawing.Point(396, 33)
        Me.MaskedTextBox2.Mask = "00/00/0000 00:00"
        Me.MaskedTextBox2.Name = "MaskedTextBox2"
        Me.MaskedTextBox2.Size = New System.Drawing.Size(100, 20)
        Me.MaskedTextBox2.TabIndex = 45
        Me.MaskedTextBox2.ValidatingType = GetType(Date)
        '
        'LabelPath
        '
        Me.LabelPath.AutoSize = True
        Me.LabelPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPath.Location = New System.Drawing.Point(238, 58)
        Me.LabelPath.Name = "LabelPath"
        Me.LabelPath.Size = New System.Drawing.Size(64, 13)
        Me.LabelPath.TabIndex = 33
        Me.LabelPath.Text = "LabelPath"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.Location = New System.Drawing.Point(8, 74)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel6)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Button8)
        Me.SplitContainer2.Panel2.Controls.Add(Me.CbbPattern)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer2.Size = New System.Drawing.Size(858, 282)
        Me.SplitContainer2.SplitterDistance = 223
        Me.SplitContainer2.SplitterWidth = 10
        Me.SplitContainer2.TabIndex = 31
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.ListBox3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(223, 244)
        Me.Panel6.TabIndex = 51
        '
        'ListBox3
        '
        Me.ListBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(0, 0)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox3.Size = New System.Drawing.Size(223, 244)
        Me.ListBox3.TabIndex = 47
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ButtonNewDescOK)
        Me.Panel3.Controls.Add(Me.LabelDescriptionRep)
        Me.Panel3.Controls.Add(Me.TextBoxDescriptionRep)
        Me.Panel3.Controls.Add(Me.ButtonShowPic2)
        Me.Panel3.Controls.Add(Me.ButtonShowDir2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 244)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(223, 38)
        Me.Panel3.TabIndex = 50
        '
        'ButtonNewDescOK
        '
        Me.ButtonNewDescOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonNewDescOK.Enabled = False
        Me.ButtonNewDescOK.ImageIndex = 9
        Me.ButtonNewDescOK.ImageList = Me.ImageList4
        Me.ButtonNewDescOK.Location = New System.Drawing.Point(157, 17)
        Me.ButtonNewDescOK.Name = "ButtonNewDescOK"
        Me.ButtonNewDescOK.Size = New System.Drawing.Size(24, 21)
        Me.ButtonNewDescOK.TabIndex = 52
        Me.ButtonNewDescOK.UseVisualStyleBackColor = True
        '
        'LabelDescriptionRep
        '
        Me.LabelDescriptionRep.AutoSize = True
        Me.LabelDescriptionRep.Location = New System.Drawing.Point(46, 3)
        Me.LabelDescriptionRep.Name = "LabelDescriptionRep"
        Me.LabelDescriptionRep.Size = New System.Drawing.Size(58, 13)
        Me.LabelDescriptionRep.TabIndex = 51
        Me.LabelDescriptionRep.Text = "Renommer"
        '
        'TextBoxDescriptionRep
        '
        Me.TextBoxDescriptionRep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDescriptionRep.Location = New System.Drawing.Point(47, 17)
        Me.TextBoxDescriptionRep.Name = "TextBoxDescriptionRep"
        Me.TextBoxDescriptionRep.Size = New System.Drawing.Size(110, 20)
        Me.TextBoxDescriptionRep.TabIndex = 50
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel5)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel4)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.PictureBoxMovie2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.ButtonMiniatures2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.LabelFileTitle2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.PictureBox2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.LabelImgNom)
        Me.SplitContainer3.Size = New System.Drawing.Size(625, 282)
        Me.SplitContainer3.SplitterDistance = 246
        Me.SplitContainer3.TabIndex = 49
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ListBox2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 27)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(246, 255)
        Me.Panel5.TabIndex = 1
        '
        'ListBox2
        '
        Me.ListBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(0, 0)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox2.Size = New System.Drawing.Size(246, 255)
        Me.ListBox2.TabIndex = 48
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.RadioClassByName)
        Me.Panel4.Controls.Add(Me.RadioClassByFiledate)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(246, 27)
        Me.Panel4.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Trier"
        '
        'RadioClassByName
        '
        Me.RadioClassByName.AutoSize = True
        Me.RadioClassByName.Location = New System.Drawing.Point(119, 3)
        Me.RadioClassByName.Name = "RadioClassByName"
        Me.RadioClassByName.Size = New System.Drawing.Size(77, 17)
        Me.RadioClassByName.TabIndex = 1
        Me.RadioClassByName.Text = "Par le Nom"
        Me.RadioClassByName.UseVisualStyleBackColor = True
        '
        'RadioClassByFiledate
        '
        Me.RadioClassByFiledate.AutoSize = True
        Me.RadioClassByFiledate.Checked = True
        Me.RadioClassByFiledate.Location = New System.Drawing.Point(37, 3)
        Me.RadioClassByFiledate.Name = "RadioClassByFiledate"
        Me.RadioClassByFiledate.Size = New System.Drawing.Size(76, 17)
        Me.RadioClassByFiledate.TabIndex = 0
        Me.RadioClassByFiledate.TabStop = True
        Me.RadioClassByFiledate.Text = "Par la date"
        Me.RadioClassByFiledate.UseVisualStyleBackColor = True
        '
        'PictureBoxMovie2
        '
        Me.PictureBoxMovie2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxMovie2.Image = Global.SynchroPhotoDirs.My.Resources.Resources.video_file
        Me.PictureBoxMovie2.Location = New System.Drawing.Point(309, 29)
        Me.PictureBoxMovie2.Name = "PictureBoxMovie2"
        Me.PictureBoxMovie2.Size = New System.Drawing.Size(52, 53)
        Me.PictureBoxMovie2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxMovie2.TabIndex = 42
        Me.PictureBoxMovie2.TabStop = False
        Me.PictureBoxMovie2.Visible = False
        '
        'ButtonMiniatures2
        '
        Me.ButtonMiniatures2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonMiniatures2.Location = New System.Drawing.Point(0, 259)
        Me.ButtonMiniatures2.Name = "ButtonMiniatures2"
        Me.ButtonMiniatures2.Size = New System.Drawing.Size(375, 23)
        Me.ButtonMiniatures2.TabIndex = 41
        Me.ButtonMiniatures2.Text = "Miniatures"
        Me.ButtonMiniatures2.UseVisualStyleBackColor = True
        '
        'LabelFileTitle2
        '
        Me.LabelFileTitle2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelFileTitle2.ImageList = Me.Image256
        Me.LabelFileTitle2.Location = New System.Drawing.Point(12, 40)
        Me.LabelFileTitle2.Name = "LabelFileTitle2"
        Me.LabelFileTitle2.Size = New System.Drawing.Size(357, 229)
        Me.LabelFileTitle2.TabIndex = 40
        Me.LabelFileTitle2.Text = "Label10"
        Me.LabelFileTitle2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelFileTitle2.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(0, 27)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(375, 255)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 39
        Me.PictureBox2.TabStop = False
        '
        'LabelImgNom
        '
        Me.LabelImgNom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelImgNom.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelImgNom.Location = New System.Drawing.Point(0, 0)
        Me.LabelImgNom.Name = "LabelImgNom"
        Me.LabelImgNom.Size = New System.Drawing.Size(375, 27)
        Me.LabelImgNom.TabIndex = 38
        Me.LabelImgNom.Text = "..."
        Me.LabelImgNom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(-291, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Filtrage de fichiers :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label3.Visible = False
        '
        'TextBoxNbMin
        '
        Me.TextBoxNbMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxNbMin.Location = New System.Drawing.Point(757, 4)
        Me.TextBoxNbMin.Name = "TextBoxNbMin"
        Me.TextBoxNbMin.Size = New System.Drawing.Size(53, 20)
        Me.TextBoxNbMin.TabIndex = 43
        '
        'TabPageLog
        '
        Me.TabPageLog.Controls.Add(Me.Button11)
        Me.TabPageLog.Controls.Add(Me.Button10)
        Me.TabPageLog.Controls.Add(Me.LabelLog)
        Me.TabPageLog.Controls.Add(Me.TextBoxLog)
        Me.TabPageLog.Controls.Add(Me.ListBoxLogs)
        Me.TabPageLog.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLog.Name = "TabPageLog"
        Me.TabPageLog.Size = New System.Drawing.Size(852, 380)
        Me.TabPageLog.TabIndex = 2
        Me.TabPageLog.Text = "Rapports de copie"
        Me.TabPageLog.UseVisualStyleBackColor = True
        '
        'LabelLog
        '
        Me.LabelLog.AutoSize = True
        Me.LabelLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLog.Location = New System.Drawing.Point(95, 15)
        Me.LabelLog.Name = "LabelLog"
        Me.LabelLog.Size = New System.Drawing.Size(57, 20)
        Me.LabelLog.TabIndex = 2
        Me.LabelLog.Text = "Label8"
        '
        'TextBoxLog
        '
        Me.TextBoxLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxLog.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxLog.Location = New System.Drawing.Point(173, 45)
        Me.TextBoxLog.Multiline = True
        Me.TextBoxLog.Name = "TextBoxLog"
        Me.TextBoxLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxLog.Size = New System.Drawing.Size(687, 317)
        Me.TextBoxLog.TabIndex = 1
        Me.TextBoxLog.WordWrap = False
        '
        'ListBoxLogs
        '
        Me.ListBoxLogs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListBoxLogs.FormattingEnabled = True
        Me.ListBoxLogs.Location = New System.Drawing.Point(3, 45)
        Me.ListBoxLogs.Name = "ListBoxLogs"
        Me.ListBoxLogs.Size = New System.Drawing.Size(164, 316)
        Me.ListBoxLogs.TabIndex = 0
        '
        'Timer1
        '
        '
        'CbbDest
        '
        Me.CbbDest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CbbDest.Enabled = False
        Me.CbbDest.FormattingEnabled = True
        Me.CbbDest.Location = New System.Drawing.Point(103, 42)
        Me.CbbDest.Name = "CbbDest"
        Me.CbbDest.OldText = Nothing
        Me.CbbDest.RegAppName = "SyncroPhotoDirs"
        Me.CbbDest.RegSection = "Destinations"
        Me.CbbDest.Size = New System.Drawing.Size(227, 21)
        Me.CbbDest.Sorted = True
        Me.CbbDest.TabIndex = 5
        Me.myToolTip.SetToolTip(Me.CbbDest, "Liste des différents emplacements de type ""Destination""." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<Ctrl><suppr> pour effac" & _
                "er la ligne, <Entrée> pour ajouter.")
        '
        'CbbSource
        '
        Me.CbbSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CbbSource.Enabled = False
        Me.CbbSource.FormattingEnabled = True
        Me.CbbSource.Location = New System.Drawing.Point(103, 2)
        Me.CbbSource.Name = "CbbSource"
        Me.CbbSource.OldText = Nothing
        Me.CbbSource.RegAppName = "SyncroPhotoDirs"
        Me.CbbSource.RegSection = "Sources"
        Me.CbbSource.Size = New System.Drawing.Size(227, 21)
        Me.CbbSource.Sorted = True
        Me.CbbSource.TabIndex = 1
        Me.myToolTip.SetToolTip(Me.CbbSource, "Liste des différents emplacements de type ""Source""." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<Ctrl><suppr> pour effac" & _
                "er la ligne, <Entrée> pour ajouter.")
        '
        'ComboBoxFiltreExclude
        '
        Me.ComboBoxFiltreExclude.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxFiltreExclude.FormattingEnabled = True
        Me.ComboBoxFiltreExclude.Location = New System.Drawing.Point(299, 224)
        Me.ComboBoxFiltreExclude.Name = "ComboBoxFiltreExclude"
        Me.ComboBoxFiltreExclude.OldText = Nothing
        Me.ComboBoxFiltreExclude.RegAppName = "SyncroPhotoDirs"
        Me.ComboBoxFiltreExclude.RegSection = "FiltresExclude"
        Me.ComboBoxFiltreExclude.Size = New System.Drawing.Size(72, 21)
        Me.ComboBoxFiltreExclude.TabIndex = 28
        Me.myToolTip.SetToolTip(Me.ComboBoxFiltreExclude, "Liste des extensions de fichiers à ne pas traiter." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Séparer les extensions par ""p" & _
                "oint virgule""." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<Ctrl><suppr> pour effacer la ligne, <Ent" & _
                "rée> pour ajouter.")
        '
        'ComboBoxFiltre
        '
        Me.ComboBoxFiltre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxFiltre.FormattingEnabled = True
        Me.ComboBoxFiltre.Location = New System.Drawing.Point(299, 201)
        Me.ComboBoxFiltre.Name = "ComboBoxFiltre"
        Me.ComboBoxFiltre.OldText = Nothing
        Me.ComboBoxFiltre.RegAppName = "SyncroPhotoDirs"
        Me.ComboBoxFiltre.RegSection = "Filtres"
        Me.ComboBoxFiltre.Size = New System.Drawing.Size(72, 21)
        Me.ComboBoxFiltre.TabIndex = 24
        Me.myToolTip.SetToolTip(Me.ComboBoxFiltre, "Liste des extensions de fichiers à traiter." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Séparer les extensions par ""point" & _
                " virgule""." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<Ctrl><suppr> pour effacer la ligne, <Entrée>" & _
                " pour ajouter.")
        '
        'CbbPattern
        '
        Me.CbbPattern.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CbbPattern.FormattingEnabled = True
        Me.CbbPattern.Items.AddRange(New Object() {"ComboBoxEx1"})
        Me.CbbPattern.Location = New System.Drawing.Point(-59, 50)
        Me.CbbPattern.Name = "CbbPattern"
        Me.CbbPattern.OldText = ""
        Me.CbbPattern.RegAppName = "SyncroPhotoDirs"
        Me.CbbPattern.RegSection = "Pattern"
        Me.CbbPattern.Size = New System.Drawing.Size(154, 21)
        Me.CbbPattern.TabIndex = 34
        Me.CbbPattern.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(859, 406)
        Me.Controls.Add(Me.TabControl2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Synchronisation de photos et videos entre support amovible et support de sauveg" & _
            "arde (classement par date de prise de vue)"
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBoxMovie1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBoxMovie2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageLog.ResumeLayout(False)
        Me.TabPageLog.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DirectoryEntry1 As System.DirectoryServices.DirectoryEntry
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents myToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents MaskedTextBox2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBox1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents TextBoxNbMin As System.Windows.Forms.TextBox
    Friend WithEvents ButtonApplyDecal As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonDest As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSrc As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBoxVoirExist As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonStop As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ButtonShowDest As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ButtonDest As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioDeplacer As System.Windows.Forms.RadioButton
    Friend WithEvents RadioCopier As System.Windows.Forms.RadioButton
    Friend WithEvents LabelInfos As System.Windows.Forms.Label
    Friend WithEvents ButtonShowSrc As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioTransfert As System.Windows.Forms.RadioButton
    Friend WithEvents RadioVerifier As System.Windows.Forms.RadioButton
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ComboBoxFiltre As ComboBoxEx
    Friend WithEvents CbbSource As ComboBoxEx
    Friend WithEvents CbbDest As ComboBoxEx
    Friend WithEvents LabelPath As System.Windows.Forms.Label
    Friend WithEvents CbbPattern As ComboBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BtnDate2 As System.Windows.Forms.Button
    Friend WithEvents BtnDate1 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents LabelImgNom As System.Windows.Forms.Label

End Class
