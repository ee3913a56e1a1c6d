' Turns the Windows Forms combo box into a history list that maintains itself. Pressing Enter or
' assigning Text adds the text as a new entry, unless it is blank or already present ignoring
' case. Shift+Delete or Ctrl+Delete removes the selected entry after a confirmation box. Entries
' starting with "<" are markers: they are never removed by the user, never loaded and never
' recorded in OldText. SaveItems and LoadItems keep the list as string values under
' HKEY_LOCAL_MACHINE\Software\RegAppName, named with the RegSection prefix; every registry helper
' does nothing while RegAppName is empty, so it must be set first.
Imports Microsoft.VisualBasic

Public Class ComboBoxEx
    Inherits System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Setting this creates the application key at once through RegCreate, before any value is read
    ''' or written.
    ''' </summary>
    Private m_RegAppName As String
    Property RegAppName() As String
        Set(ByVal value As String)
            m_RegAppName = value
            RegCreate()
        End Set
        Get
            Return m_RegAppName
        End Get
    End Property

    ''' <summary>
    ''' Prefix of every value name: with RegSection "Paths" the values are Paths.count, Paths.sel,
    ''' Paths.0, Paths.1 and so on, so several boxes can share one application key.
    ''' </summary>
    Private m_RegSection As String
    Property RegSection() As String
        Set(ByVal value As String)
            m_RegSection = value
        End Set
        Get
            Return m_RegSection
        End Get
    End Property

    ''' <summary>
    ''' OnTextChanged copies the new text here unless it starts with "&lt;", so while a marker is
    ''' shown this still holds the last text that did not start with "&lt;".
    ''' </summary>
    Private m_OldText As String
    Property OldText() As String
        Set(ByVal value As String)
            m_OldText = value
        End Set
        Get
            Return m_OldText
        End Get
    End Property

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Suppressing the key press keeps the underlying control from also acting on the Delete
        ' after the whole entry has been removed.
        If e.KeyCode = Keys.Delete And (e.Shift Or e.Control) Then
            RemoveCurrLine()
            e.SuppressKeyPress = True
        End If
        MyBase.OnKeyDown(e)
    End Sub

    Sub RemoveCurrLine()
        Dim idx As Integer = SelectedIndex
        ' Only a selected entry can be removed, and a "<" entry never is; the box asks for
        ' confirmation, naming the current text.
        If idx >= 0 Then
            If Strings.Left(Text, 1) <> "<" Then

                If MsgBox("Enlever " & Text & " ?", MsgBoxStyle.YesNo) = vbYes Then
                    Me.Items.RemoveAt(idx)
                    ' Selects the entry that moved into the removed slot, or else the new last
                    ' entry, passing over a "<" entry. With no other entry left, idx is -1, which
                    ' clears the selection and the text; SelectedIndexChanged is raised then, since
                    ' RemoveAt may have cleared the selection already. The focus, which the message
                    ' box took, makes the change the user's for the form.
                    If idx >= Items.Count Then idx = Items.Count - 1
                    If idx >= 0 AndAlso Strings.Left(Items(idx), 1) = "<" Then idx = If(idx + 1 < Items.Count, idx + 1, idx - 1)
                    Focus()
                    SelectedIndex = idx
                    If idx < 0 Then
                        Text = ""
                        OnSelectedIndexChanged(EventArgs.Empty)
                    End If
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Releasing Enter commits the typed text as a list entry.
        If e.KeyValue = Keys.Return Then
            AddNewText()
        End If
        MyBase.OnKeyUp(e)
    End Sub

    Sub AddNewText()
        Dim Value As String = Me.Text
        ' Whitespace-only text is never added. The comparison ignores case, so with "Foo" in the
        ' list, typing "FOO" adds nothing and leaves the selection unchanged.
        If Trim(Value) <> "" Then
            Dim Existe As Boolean = False
            Dim x As Integer
            For x = 0 To Me.Items.Count - 1
                If LCase(Value) = LCase(Me.Items(x).ToString) Then
                    Existe = True
                End If

            Next
            If Not Existe Then
                ' The new entry is selected by the index Add returns, which stays correct even
                ' when the list is sorted.
                Dim lg As Long = Me.Items.Add(Value)
                Me.SelectedIndex = lg
            End If
        End If
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        If Strings.Left(Text, 1) <> "<" Then m_OldText = MyBase.Text
        MyBase.OnTextChanged(e)
    End Sub

    Public Overrides Property Text() As String
        Set(ByVal value As String)
            ' Assigning Text from code also goes through AddNewText, so clearing with "" adds
            ' nothing but any non-blank assignment can grow the list.
            If Strings.Left(value, 1) <> "<" Then m_OldText = MyBase.Text
            MyBase.Text = value
            AddNewText()
        End Set
        Get
            Return MyBase.Text
        End Get
    End Property

    Private Sub RegCreate()
        ' CreateSubKey opens the key if it already exists, leaving its values alone, so setting
        ' RegAppName again is harmless.
        If m_RegAppName <> "" Then
            Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
            reg.CreateSubKey(m_RegAppName).Close()
            reg.Close()
        End If
    End Sub

    Private Sub RegSetValue(ByVal Key As String, ByVal Value As String)
        If m_RegAppName <> "" Then
            Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & m_RegAppName, True)
            reg.SetValue(Key, Value)
            reg.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns "" for a missing value or an unset RegAppName; LoadItems treats "" as an empty slot,
    ''' and Val turns it into a count of 0.
    ''' </summary>
    Private Function regGetValue(ByVal Key As String) As String
        Dim RegString As String = ""
        If m_RegAppName <> "" Then
            Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & m_RegAppName, True)
            RegString = reg.GetValue(Key, "")
            reg.Close()
        End If
        Return RegString
    End Function

    Private Sub RegDelete()
        If m_RegAppName <> "" Then
            Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            reg.DeleteSubKey(m_RegAppName, True)
            reg.Close()
        End If
    End Sub

    Public Sub LoadItems(Optional ByVal ClearBefore As Boolean = True, Optional ByVal DefValue As String = "")
        ' The count value holds the last index, not the number of entries, hence the inclusive
        ' loop: three saved entries store 2 and are read from .0, .1 and .2. A missing count gives
        ' 0, so only .0 is tried; a saved empty list gives -1, so nothing is read.
        Dim count As Integer = Val(regGetValue(m_RegSection & ".count"))
        Dim defCb As String = regGetValue(m_RegSection & ".sel")
        Dim idx As Integer = -1

        If ClearBefore Then
            Me.Items.Clear()
            Me.Text = ""
        End If
        For x As Integer = 0 To count
            Dim Entry As String = regGetValue(m_RegSection & "." & x)
            ' Empty slots, markers and exact duplicates are skipped; Items.Contains compares with
            ' case, unlike AddNewText.
            If Entry <> "" And Strings.Left(Entry, 1) <> "<" Then
                If Not Items.Contains(Entry) Then
                    Items.Add(Entry)
                End If
            End If
        Next
        ' An empty result gets DefValue, so the box always ends with at least one entry, even when
        ' DefValue is "".
        If Items.Count = 0 Then
            Items.Add(DefValue)
        End If
        ' The first entry is the fallback; the scan then moves the selection to an entry exactly
        ' equal to the saved .sel text, if one exists.
        If Items.Count > 0 Then Me.SelectedIndex = 0
        For x As Integer = 0 To Items.Count - 1
            If Items(x).ToString = defCb Then
                SelectedIndex = x
            End If
        Next
    End Sub

    Public Sub LoadIniSectionKeys(ByVal IniFile As String, ByVal Section As String, Optional ByVal ClearBefore As Boolean = True)
        Dim ini As New ComINI
        Dim coll As Collection
        coll = ini.GetSectionCles(IniFile, Section)
        ' The current text is captured before clearing and, after a clearing reload, restored
        ' through the Text override if the new list still contains it.
        Dim SelValue As String = Me.Text
        Dim Value As String, AtomValue As String
        If ClearBefore Then
            Me.Items.Clear()
            Me.Text = ""
        End If
        ' The Collection is 1-based, so the loop runs from 1 to Count; each result of ExtractAtom
        ' with "=" is filtered the same way as registry entries.
        For x As Integer = 1 To coll.Count
            AtomValue = coll(x)
            Value = ExtractAtom(AtomValue, "=")
            If Value <> "" And Strings.Left(Value, 1) <> "<" Then
                If Not Items.Contains(Value) Then
                    Items.Add(Value)
                End If
            End If
        Next
        If ClearBefore Then
            If Items.Contains(SelValue) Then Me.Text = SelValue
        End If
    End Sub

    Public Sub SaveItems()
        ' Stores the last index as the count, so an empty list stores -1. Slots beyond it, left by
        ' an earlier and longer save, stay in the registry, but LoadItems never reads past the
        ' count.
        RegSetValue(m_RegSection & ".count", Items.Count - 1)
        RegSetValue(m_RegSection & ".sel", Me.Text)
        For x As Integer = 0 To Items.Count - 1
            RegSetValue(m_RegSection & "." & x, Items(x).ToString)
        Next
    End Sub

    Public Sub SaveIniSection(ByVal IniFile As String, ByVal Section As String)
        Dim ini As New ComINI
        For x As Integer = 0 To Items.Count - 1
            Dim AtomValue As String = Items(x)
            Dim Value As String = ExtractAtom(AtomValue, "=")
            ini.SetCle(IniFile, Section, Value, AtomValue)
        Next
    End Sub
End Class
