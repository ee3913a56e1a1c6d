Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    ''' <summary>
    ''' Declared WithEvents and created with the form, so any method with a Handles ep clause
    ''' receives its events from this single instance for the form's whole lifetime.
    ''' </summary>
    WithEvents ep As New EventWatcherPolling
    ''' <summary>
    ''' Created once per form as a field initializer, so it exists before the constructor body runs
    ''' and is shared by every method of the form.
    ''' </summary>
    Dim myComINI As New ComINI

    Private bStop As Boolean
    Private bGen As Boolean
    Private Gapy As Integer = 0
    Private GapyLb As Integer = 0

    Private m_CountFiles As Integer
    Private m_CountExt As Integer

    ''' <summary>
    ''' These counters are Long rather than Integer, so tallies can pass Integer.MaxValue
    ''' (2,147,483,647) without overflowing. Only CntTodo is given an explicit 0; the others start
    ''' at the Long default of 0 as well.
    ''' </summary>
    Private CntCopy As Long
    Private CntNotCopy As Long
    Private CntMove As Long
    Private CntNotMove As Long
    Private CntNotDeleted As Long
    Private CntDel As Long
    Private CntStillCopied As Long
    Private CntTodo As Long = 0
    Private gNoResetDates As Boolean

    ''' <summary>
    ''' Const names are fixed at compile time and cannot be changed at run time. FILES_TXT,
    ''' REDATE_INI and ThumbDir are bare names with no folder, so each use must combine them with a
    ''' directory to form a full path.
    ''' </summary>
    Const FILES_TXT As String = "__Files.cpd"
    Const REDATE_INI As String = "__Redate.ini"
    Const ThumbDir As String = "Thumbs"
    Private FirstDir As String
    Private AppName As String = "SyncroPhotoDirs"

    ''' <summary>
    ''' DirDates starts as an empty string rather than Nothing, so string operations on it work
    ''' before it is first assigned. myProc, by contrast, starts as Nothing and must be checked
    ''' before use.
    ''' </summary>
    Private DirDates As String = ""
    Private myProc As Process = Nothing
    Dim Explorers As New ExplorerWindows

    Private m_Type As String
    Private m_Name As String
    Private m_Caption As String
    Private m_Drive As String
    Private m_Notification As Boolean

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is read, because every Friend
    ''' WithEvents control below stays Nothing until it is assigned. Field initializers such as ep,
    ''' myComINI and Explorers have already run by this point.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws, so
        ' the base form's resources are still released.
        Try
            ' Components are disposed only when disposing is True, meaning the call came from
            ' Dispose() rather than the finalizer. On the finalizer path (False) other managed
            ' objects may already be finalized and must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring each control WithEvents lets event handlers bind to it with Handles clauses. A
    ''' control is Nothing until it is assigned, so reading one early fails.
    ''' </summary>
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxExclure As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonNewDate As System.Windows.Forms.Button
    Friend WithEvents LabelRoot As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared as a CheckedListBox, so ListBox1 keeps a checked state for every item as well as
    ''' the current selection.
    ''' </summary>
    Friend WithEvents ListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents LabelDetect As System.Windows.Forms.Label
    Friend WithEvents LabelDetectDest As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents ImageDriveSrc As System.Windows.Forms.Button
    Friend WithEvents ImageDriveDest As System.Windows.Forms.Button
    Friend WithEvents ButtonDestDel As System.Windows.Forms.Button
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
    Friend WithEvents ButtonSrcDel As System.Windows.Forms.Button
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents RadioDirs As System.Windows.Forms.RadioButton
    Friend WithEvents RadioFiles As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonInv As System.Windows.Forms.Button
    Friend WithEvents ButtonNothing As System.Windows.Forms.Button
    Friend WithEvents ButtonAll As System.Windows.Forms.Button
    Friend WithEvents ButtonShowSrcDir As System.Windows.Forms.Button
    Friend WithEvents ButtonShowDestDir As System.Windows.Forms.Button
    ''' <summary>
    ''' Typed as ComboBoxEx from the SynchroPhotoDirs namespace rather than the standard ComboBox,
    ''' so that type must be available for the form to be built.
    ''' </summary>
    Friend WithEvents ComboBoxFiltreExclude As SynchroPhotoDirs.ComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonExcDel As System.Windows.Forms.Button
    Friend WithEvents ButtonIncDel As System.Windows.Forms.Button
    Friend WithEvents ImageListAddDel As System.Windows.Forms.ImageList
    Friend WithEvents ButtonExclDel As System.Windows.Forms.Button
    Friend WithEvents ButtonExclAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonInclDel As System.Windows.Forms.Button
    Friend WithEvents ButtonInclAdd As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioExtensions As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxTypes As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents ButtonShowDir2 As System.Windows.Forms.Button
    Friend WithEvents ButtonShowPic2 As System.Windows.Forms.Button
    Friend WithEvents TabPageLog As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxLog As System.Windows.Forms.TextBox
    Friend WithEvents ListBoxLogs As System.Windows.Forms.ListBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LabelLog As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents RadioClassByName As System.Windows.Forms.RadioButton
    Friend WithEvents RadioClassByFiledate As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents CheckBoxNoSubDirs As System.Windows.Forms.CheckBox
    Friend WithEvents LabelFileTitle As System.Windows.Forms.Label
    Friend WithEvents LabelFileTitle2 As System.Windows.Forms.Label
    Friend WithEvents ButtonMiniatures2 As System.Windows.Forms.Button
    Friend WithEvents Image256 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBoxMovie1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxMovie2 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelDescriptionRep As System.Windows.Forms.Label
    Friend WithEvents TextBoxDescriptionRep As System.Windows.Forms.TextBox
    Friend WithEvents ButtonNewDescOK As System.Windows.Forms.Button
    ''' <summary>
    ''' The bare type name Button resolves through the System.Windows.Forms import, so it is the
    ''' same type as the fully qualified declarations above.
    ''' </summary>
    Friend WithEvents ButtonReloadListe3 As Button

End Class
