' Shared helpers for a Windows Forms program: they tokenize delimited text and space-separated
' name=value commands, recase names and strip accents, join and split file paths, read and write
' text files, convert between seconds and h:m:s text, show a wait cursor and walk control trees.
' ExtractAtom is the consuming splitter behind SetListBuffer and getSeconds, and getWord decides
' word boundaries through isInWord. The only shared state is the nesting count in m_MouseOnOff, so
' every MouseOff call must be matched by a MouseOn call before the forms get their arrow cursor
' back.
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports System.Security
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Module ModuleTools2

    ''' <summary>
    ''' Milliseconds since system start, declared as a signed 32-bit value; getTimer turns it into
    ''' seconds.
    ''' </summary>
    Declare Function GetTickCount Lib "kernel32" () As Integer
    Public Stopit As Integer
    ''' <summary>
    ''' Nesting depth of MouseOff calls still waiting for their MouseOn; kept at zero or above.
    ''' </summary>
    Public m_MouseOnOff As Integer
    ''' <summary>
    ''' Set to Nothing when the last pending MouseOn brings the nesting count back to zero.
    ''' </summary>
    Public m_MouseOnOffCtrl As System.Windows.Forms.Control

    ''' <summary>
    ''' Win32 INI read: copies at most nSize characters of the value into lpReturnedString, or
    ''' lpDefault when the key is absent, and returns the number of characters copied.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileString", SetLastError:=True)>
    Public Function GetPrivateProfileString(ByVal lpAppName As String,
        ByVal lpKeyName As String, ByVal lpDefault As String,
        ByVal lpReturnedString As System.Text.StringBuilder,
        ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    End Function
    ''' <summary>
    ''' Win32 INI write: stores lpString under the given section and key of the named file, and
    ''' returns nonzero on success.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="WritePrivateProfileString", SetLastError:=True)>
    Public Function WritePrivateProfileString(ByVal lpAppName As String,
        ByVal lpKeyName As String, ByVal lpString As String,
        ByVal lpFileName As String) As Integer
    End Function

    '-----------------------------------------------------------------------------------
    Function TF(ByVal b As Boolean) As String
        TF = IIf(b, "T", "F")
    End Function


    ''' <summary>
    ''' Returns the position just past the match. For example, searching "cd" in "abcdef" from 1
    ''' finds 3 and returns 5; no match stays 0.
    ''' </summary>
    Public Function InstrEnd(p As Integer, s1 As String, s2 As String, cp As CompareMethod) As Integer
        InstrEnd = InStr(p, s1, s2, cp)
        If InstrEnd <> 0 Then InstrEnd = InstrEnd + Len(s2)
    End Function
    ''' <summary>
    ''' Splits s at the first r, matched case-insensitively: it returns the text after r and leaves
    ''' only the text before it in s. With s="a=b" and r="=", it returns "b" and s becomes "a". With
    ''' no match it returns "" and s is unchanged.
    ''' </summary>
    Public Function NextAtom(ByRef s As String, r As String) As String
        Dim p As Long
        p = InStr(1, s, r, CompareMethod.Text)
        If p <> 0 Then
            NextAtom = Mid(s, p + Len(r))
            s = Left(s, p - 1)
        Else
            NextAtom = ""
        End If
    End Function
    ''' <summary>
    ''' Consuming splitter, the mirror of NextAtom: it returns the text before the first r and
    ''' leaves the remainder in s. With s="x,y,z" it returns "x" and s becomes "y,z". With no match
    ''' it returns all of s and empties it, so loops over s end when s reaches "".
    ''' </summary>
    Public Function ExtractAtom(ByRef s As String, r As String) As String
        Dim p As Long
        p = InStr(1, s, r, CompareMethod.Text)
        If p <> 0 Then
            ExtractAtom = Left(s, p - 1)
            s = Mid(s, p + Len(r))
        Else
            ExtractAtom = s
            s = ""
        End If
    End Function
    '--------------------------------------------------------------
    Public Function MinExceptZero(ByVal v1 As VariantType, ByVal v2 As VariantType) As VariantType
        On Error Resume Next
        ' Empty, the enum's zero member, counts as absent: with one argument Empty the other is
        ' returned, and otherwise the smaller of the two enum values is returned.
        If v1 = VariantType.Empty And v2 <> VariantType.Empty Then Return v2
        If v2 = VariantType.Empty And v1 <> VariantType.Empty Then Return v1
        If v1 > v2 Then
            MinExceptZero = v2
        Else
            MinExceptZero = v1
        End If
    End Function
    '--------------------------------------------------------------
    Public Function isInWord(ByVal c As String, Optional ByVal e As Boolean = False) As Boolean
        If Len(c) Then
            ' The nonzero InStr result converts to True, so tag brackets, slash, underscore and
            ' hyphen count as word characters.
            isInWord = InStr("<[/]>_-", c)
            If Not isInWord Then
                c = UCase(c)
                ' Only ASCII letters (compared after UCase) and digits pass here; accented letters
                ' do not.
                isInWord = (c >= "A" And c <= "Z") Or (c >= "0" And c <= "9")
            End If
            ' With e set, the brackets [ < > ] end a word, which lets getWord stop before a
            ' closing bracket once a word has started.
            If e Then
                If InStr("[<>]", c) Then isInWord = False
            End If
        Else
            isInWord = False
        End If
    End Function
    '--------------------------------------------------------------
    Public Function getValue(ByVal Cmd As String, ByVal nm As String) As String
        Dim p As Integer
        Dim pe As Integer
        getValue = ""
        ' Padding both sides with a space means a name matches only at the start of Cmd or after a
        ' space, case-insensitively. The padded position p then equals the index in Cmd of the
        ' name's first character.
        p = InStr(1, " " & Cmd, " " & nm & "=", CompareMethod.Text)
        If p Then
            pe = InStr(p + 1, Cmd, " ")
            If pe = 0 Then pe = Len(Cmd) + 1
            ' p moves past the name and "=" to the first character of the value.
            p = p + Len(nm) + 1
            ' The slice also takes the following space, if there is one, and Trim removes it. For
            ' Cmd="b=22 a=1" and nm="b", p=1 and pe=5, so Mid(Cmd,3,3) is "22 ", which becomes
            ' "22".
            getValue = Mid(Cmd, p, pe - p + 1)
        End If
        getValue = Trim(getValue)
    End Function

    Public Function getWord(ByVal Txt As String, ByVal p As Long, ByVal pe As Long, ByVal Ret As Long) As String
        Dim b As String, p1 As Long, i As Long, OnSep As Boolean, c As String
        Dim tk As String
        tk = "" & Chr(34) & Chr(39)
        ' The start must lie before the last character, so a start on the final character yields
        ' "".
        If p < Len(Txt) And p <= pe Then
            b = Mid(Txt, p, 1)
            ' Skips separators until a word character or a quote is reached, staying within pe.
            Do While isInWord(b) = False And p < Len(Txt) And p <= pe And InStr(tk, b) = 0
                p = p + 1
                b = Mid(Txt, p, 1)
            Loop
            p1 = p
            Ret = p1

            i = 0
            OnSep = False
            b = Mid(Txt, p, 1)
            If InStr(tk, b) Then
                ' A quoted token runs to the matching quote or to a CR/LF, whichever comes first.
                ' At the end of the text Mid returns "", which InStr treats as a match, so the
                ' scan stops there.
                c = vbCrLf & b
                p = p + 1
                Do While InStr(c, Mid(Txt, p, 1)) = 0
                    p = p + 1
                Loop
                If p = 0 Then p = Len(Txt)
                p = p + 1
                ' The returned token includes the opening quote and the closing character.
                getWord = Mid(Txt, p1, p - p1)
                Exit Function
            Else
                ' The first character is tested without e and every later one with e. For "<tag>
                ' rest", '<' opens the word, the letters continue it, and '>' stops the loop,
                ' leaving p at 5.
                Do While isInWord(Mid(Txt, p, 1), OnSep) And p <= pe
                    OnSep = True
                    p = p + 1
                Loop
                ' The closing '>' or ']' is then taken into the token, so the example returns
                ' "<tag>".
                If InStr(">]", Mid(Txt, p, 1)) And p <= pe Then
                    p = p + 1
                End If
                getWord = Mid(Txt, p1, p - p1)
                Exit Function
            End If
        End If
        getWord = ""
    End Function

    '--------------------------------------------------------------
    Public Function isTok(ByVal p As Long, ByVal l As Long, ByVal x As String) As Boolean
        Dim b As String
        Dim r1 As Boolean
        Dim r2 As Boolean
        If p = 1 Then
            r1 = True
        ElseIf p = 0 Then
            r1 = False
        Else
            b = UCase(Mid(x, p - 1, 1))
            r1 = True
            If (b >= "A" And b <= "Z") Or InStr("_0123456789", b) <> 0 Then r1 = False
        End If
        If r1 Then
            b = UCase(Mid(x, p + l, 1))
            ' Running past the end of x counts as a boundary.
            If b = "" Then
                r2 = True
            Else
                r2 = True
                If (b >= "A" And b <= "Z") Or InStr("_0123456789", b) <> 0 Then r2 = False
            End If
        End If
        isTok = r1 And r2
    End Function

    '------------------------------------------------------------------
    Public Function MyDate(ByVal dtva As String) As String
        Dim t As String
        On Error Resume Next
        MyDate = dtva
        If dtva <> "" Then
            ' Text that already contains "/" comes back unchanged. Other input is read as two day
            ' digits, two month digits and the rest as the year, and the code inserts slashes
            ' before formatting it.
            If InStr(dtva, "/") = 0 Then
                dtva = Left(dtva, 2) & "/" & Mid(dtva, 3, 2) & "/" & Mid(dtva, 5)
                On Error Resume Next
                dtva = Format(dtva, "dd/MM/yyyy")
                MyDate = dtva
                If Err.Number > 0 Then
                    MsgBox(Err.Description)
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Parses a number that may use a comma as the decimal mark and spaces as thousands separators:
    ''' "1 234,5" becomes "1234.5", which gives 1234.5.
    ''' </summary>
    Public Function myval(ByVal x As String) As Single
        Dim c As Single
        On Error Resume Next
        c = InStr(x, ",")
        If x = "" Then
            myval = 0
            Exit Function
        End If
        ' Only the first comma becomes a dot. Val stops at the first character it cannot use, so
        ' "12,5,3" gives 12.5.
        If c Then Mid(x, c, 1) = "."
        myval = Val(Replace(x, " ", "", , , CompareMethod.Binary))
    End Function

    Function InitCap(ByVal s As String) As String
        Dim i As Integer
        If Len(s) = 0 Then Return s
        ' Everything is lowercased first, and then only the first character and the character
        ' after each separator are raised.
        s = LCase(s)
        Mid(s, 1, 1) = UCase(Mid(s, 1, 1))
        i = 0
        Do
            i = InStr(i + 1, s, "_")
            If i > 0 And i < Len(s) Then
                Mid(s, i + 1, 1) = UCase(Mid(s, i + 1, 1))
            End If
        Loop While i
        i = 0
        Do
            i = InStr(i + 1, s, " ")
            If i > 0 And i < Len(s) Then
                Mid(s, i + 1, 1) = UCase(Mid(s, i + 1, 1))
            End If
        Loop While i
        ' The tab, line-feed and apostrophe loops need no reset of i, because each previous loop
        ' ends only when InStr has returned 0.
        Do
            i = InStr(i + 1, s, vbTab)
            If i > 0 And i < Len(s) Then
                Mid(s, i + 1, 1) = UCase(Mid(s, i + 1, 1))
            End If
        Loop While i
        Do
            i = InStr(i + 1, s, vbLf)
            If i > 0 And i < Len(s) Then
                Mid(s, i + 1, 1) = UCase(Mid(s, i + 1, 1))
            End If
        Loop While i
        Do
            i = InStr(i + 1, s, "'")
            If i > 1 And i < Len(s) Then
                ' After d' the d stays lowercase and the next letter is raised, so "d'arc" becomes
                ' "d'Arc".
                If LCase(Mid(s, i - 1, 1)) = "d" Then
                    Mid(s, i - 1, 1) = LCase(Mid(s, i - 1, 1))
                    Mid(s, i + 1, 1) = UCase(Mid(s, i + 1, 1))
                End If
            End If
        Loop While i
        ' "JEAN_PAUL de la tour" becomes "Jean_Paul De La Tour", and this line then turns it into
        ' "Jean_Paul de La Tour".
        s = Replace(s, " De ", " de ")
        Return s
    End Function

    Public Function repString(str As String, s As String, r As String) As String
        Dim i As Integer
        If s = r Then Return str
        Do
            i = InStr(i + 1, str, s)
            If i Then
                If Len(s) <> Len(r) Then
                    str = Left(str, i - 1) & r & Mid(str, i + Len(s))
                Else
                    ' When s and r have the same length the text is overwritten in place instead
                    ' of being rebuilt.
                    Mid(str, i, Len(r)) = r
                End If
                ' The search resumes right after the inserted text, so an r that contains s is not
                ' replaced again. For example, "aa" with "a" replaced by "ba" gives "baba".
                i = i + Len(r) - 1
            Else
                Exit Do
            End If
        Loop
        Return str
    End Function

    Public Sub Rep(ByRef s As String, f As String, r As String)
        s = Replace(s, f, r)
    End Sub
    ''' <summary>
    ''' Joins a directory and a file with exactly one backslash, so "C:\data\" with "sub/x.txt"
    ''' gives "C:\data\sub\x.txt". When f has a drive letter ("D:\y") it is returned alone, and an
    ''' empty f or "\" gives p without its trailing backslash.
    ''' </summary>
    Public Function makefile(p As String, f As String, Optional WinStyle As Boolean = True) As String
        Rep(p, "/", "\")
        Rep(f, "/", "\")
        If f = "\" Then f = ""
        If Mid(f, 2, 1) = ":" Then
            makefile = f
        Else
            makefile = p
            If f <> "" Then
                If Right(p, 1) <> "\" And Left(f, 1) <> "\" Then
                    makefile = makefile & "\" & f
                Else
                    makefile = makefile & f
                End If
            Else
                If Right(p, 1) = "\" Then
                    makefile = Left(makefile, Len(makefile) - 1)
                End If
            End If
        End If
        If WinStyle Then
            Rep(makefile, "/", "\")
        Else
            ' For forward-slash output, any ":/" produced here is then widened to "://".
            Rep(makefile, "\", "/")
        End If
        Rep(makefile, ":/", "://")
    End Function

    Public Sub resetdir(d As String)
        On Error Resume Next
        ' Errors are ignored, so a bad drive or folder leaves the current directory as it was, and
        ' ChDir is still tried after a failed ChDrive.
        ChDrive(Left(d, 2))
        ChDir(d)
    End Sub
    Function getpathFtp(f As String) As String
        Dim i As Integer
        i = InStrRev(f, "\")
        ' Returns the text before the last backslash, without a trailing separator, or "" when
        ' there is none.
        If i Then getpathFtp = Left(f, i - 1) Else getpathFtp = ""
    End Function
    Public Sub ChDirDrive(f As String)
        Dim nd As String
        On Error Resume Next
        nd = Left(f, 2)
        ChDrive(nd)
        ChDir(f)
    End Sub
    '--------------------------------------------------------------
    Public Function myLeft(ByVal st As String, ByVal l As Integer) As String
        myLeft = Left(st, l)
    End Function
    '-------------------------------------------------------------
    Function NoAccent(ByVal s As String) As String
        Dim c As String
        Dim i As Short
        Dim cc As Short
        Dim q As String, q1 As String
        q = "ÀÁÂÃÄÅÆÇÈÉÊËÌÍÎÏÐÑÒÓÔÕÖ×ØÙÚÛÜÝÞßàáâãäåæçèéêëìíîïðñòóôõö÷øùúûüýþÿ"
        q1 = "AAAAAAACEEEEIIIIDNOOOOO OUUUUYabaaaaaaaceeeeiiiionooooo ouuuuy y"
        ' Each character found in q is replaced by the character at the same position in q1;
        ' characters not in q are kept.
        For i = 1 To Len(s)
            c = Mid(s, i, 1)
            cc = InStr(1, q, c)
            If cc Then
                Mid(s, i, 1) = Mid(q1, cc, 1)
            End If
        Next
        NoAccent = s
    End Function

    Public Sub SetListBuffer(Lst As System.Windows.Forms.ListBox, buf As String)
        Dim t As String
        Lst.Items.Clear()
        ' Each CRLF-separated line becomes one item. A trailing CRLF adds no empty item, but an
        ' empty line between two others does.
        While buf <> ""
            t = ExtractAtom(buf, vbCrLf)
            Lst.Items.Add(t)
        End While
    End Sub
    Public Function GetListBuffer(Lst As System.Windows.Forms.ListBox) As String
        Dim i As Integer
        GetListBuffer = ""
        For i = 0 To Lst.Items.Count - 1
            ' A separator is added only once the text is non-empty, so leading empty items
            ' contribute nothing.
            If Len(GetListBuffer) > 0 Then GetListBuffer = GetListBuffer & vbCrLf
            GetListBuffer = GetListBuffer & Lst.Items(i).ToString
        Next
    End Function
    Public Sub MouseOff(Optional ByVal ShowWait As Boolean = False, Optional ByVal ShowStop As Boolean = False,
                        Optional ByVal ShowProgress As Boolean = False)
        On Error Resume Next
        m_MouseOnOff = m_MouseOnOff + 1
        ' Only the outermost call switches the cursors; nested calls just raise the count.
        If m_MouseOnOff = 1 Then
            EnableAllForms(False)
        End If
        If ShowWait = True Then

        End If
    End Sub
    Public Sub MouseOn()
        On Error Resume Next
        ' An extra MouseOn leaves the count at zero instead of going negative.
        If m_MouseOnOff > 0 Then m_MouseOnOff = m_MouseOnOff - 1
        If m_MouseOnOff <= 0 Then
            m_MouseOnOff = 0
            If m_MouseOnOff = 0 Then
                EnableAllForms(True)
                On Error Resume Next
                m_MouseOnOffCtrl = Nothing
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the cursor of each open form changes; the forms stay enabled and still take input.
    ''' </summary>
    Sub EnableAllForms(ByVal b As Boolean)
        Dim frm As Windows.Forms.Form
        For Each frm In My.Application.OpenForms
            If b = False Then
                frm.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Else
                frm.Cursor = System.Windows.Forms.Cursors.Arrow
            End If
        Next
    End Sub
    Public Function getTimer() As Single
        On Error Resume Next
        On Error Resume Next
        Dim i As Integer
        i = GetTickCount()
        ' Gives seconds with a fractional part; the difference between two calls is the elapsed
        ' time.
        getTimer = i / 1000
        If Err.Number Then
            MsgBox("GetTimer::" & Err.Description)
        End If
    End Function

    Public Function StrTime(d As Long) As String
        ' d = secondes
        Dim h As Long, m As Long, S As Long
        ' For 3725 seconds: h=1 leaves 125, then m=2 leaves 5, giving "01:02:05". Hours above 99
        ' print with more digits.
        h = Int(d / 3600)
        d = d - h * 3600
        m = Int(d / 60)
        d = d - m * 60
        S = d
        Return Format(h, "00") & ":" & Format(m, "00") & ":" & Format(S, "00")
    End Function
    ''' <summary>
    ''' Fields are read from the left as hours, minutes, seconds, and missing ones count as 0, so
    ''' "02:05" means 2 hours 5 minutes and "01:02:05" gives 3725.
    ''' </summary>
    Public Function getSeconds(ByVal hms As String) As Long
        Dim s As String
        s = ExtractAtom(hms, ":")
        getSeconds = getSeconds + myval(s) * 3600
        s = ExtractAtom(hms, ":")
        getSeconds = getSeconds + myval(s) * 60
        s = ExtractAtom(hms, ":")
        getSeconds = getSeconds + myval(s)
    End Function

    Public Sub MyDoEvents()
        On Error Resume Next
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Sub wait(ByVal s As Single, Optional ByVal evts As Boolean = False)
        On Error Resume Next
        ' Blocks the calling thread for s seconds, with no message processing while it waits.
        Threading.Thread.Sleep(s * 1000)
    End Sub
    Public Function fileName(path As String) As String
        Dim ndx As Integer
        ' The last backslash takes precedence, and "/" is searched only when there is none:
        ' "a/b\c.txt" gives "c.txt".
        ndx = InStrRev(path, "\")
        If ndx = 0 Then ndx = InStrRev(path, "/")
        If ndx Then Return Mid(path, ndx + 1)
        Return path
    End Function
    Public Function filePath(path As String) As String
        Dim ndx As Integer
        ndx = InStrRev(path, "\")
        If ndx = 0 Then ndx = InStrRev(path, "/")
        ' The separator is dropped, so "C:\x.txt" gives "C:"; a bare name gives "".
        If ndx Then Return Left(path, ndx - 1)
        Return ""
    End Function

    Public Function FileGet(pth As String, Optional Encoding As String = "ISO-8859-15") As String
        Dim t As String
        Dim r As System.IO.StreamReader
        On Error Resume Next
        ' An empty Encoding reads with the system default code page; any other value reads as
        ' ISO-8859-15.
        If Encoding = "" Then
            r = New System.IO.StreamReader(pth, System.Text.Encoding.Default)
        Else
            r = New System.IO.StreamReader(pth, System.Text.Encoding.GetEncoding("ISO-8859-15"))
        End If
        t = ""
        ' Errors are suppressed, so a missing or unreadable file returns "".
        t = r.ReadToEnd
        r.Close()
        r = Nothing
        On Error Resume Next
        Return t
    End Function
    Public Sub FilePut(pth As String, buf As String, Optional Encoding As String = "ISO-8859-15")
        Dim w As System.IO.StreamWriter = Nothing
        Dim fe As Boolean
        Dim at As System.IO.FileAttributes
        fe = System.IO.File.Exists(pth)
        ' The file's attributes, such as read-only, are cleared so it can be overwritten, and
        ' Finally restores them even when the write fails.
        If fe Then
            at = System.IO.File.GetAttributes(pth)
            System.IO.File.SetAttributes(pth, IO.FileAttributes.Normal)
        End If
        Try
            If Encoding = "" Then
                ' The writer is opened with append set to False, so existing content is replaced.
                w = New System.IO.StreamWriter(pth, False, System.Text.Encoding.Default)
            Else
                w = New System.IO.StreamWriter(pth, False, System.Text.Encoding.GetEncoding("ISO-8859-15"))
            End If
            w.Write(buf)
        Finally
            If w IsNot Nothing Then w.Close()
            If fe Then System.IO.File.SetAttributes(pth, at)
        End Try
    End Sub
    Public Function AppPath() As String
        Dim d As String
        d = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "SynchroPhotoDirs")
        ' Creates the folder under My Documents on first use so callers can write into it
        ' directly.
        If Not IO.Directory.Exists(d) Then MkDir(d)
        Return d

    End Function
    Public Function ExePath() As String
        Return System.IO.Path.GetDirectoryName(Windows.Forms.Application.ExecutablePath)
    End Function
    '------------------------------------------------------------
    Public Function DbNVL(v As Object) As String
        ' A database null becomes ""; any other value is converted to String.
        If IsDBNull(v) Then Return "" Else Return v
    End Function
    '------------------------------------------------------------
    Public Function IDEMode() As Boolean
        On Error Resume Next
        ' True when the current directory path contains "\IDE".
        If InStr(CurDir(), "\IDE") <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function BuildControlList(ByVal c As System.Windows.Forms.Control, Optional ByVal Exclude As System.Windows.Forms.Control = Nothing) As Collection
        Dim r As New Collection
        ParseControls(c, r, Exclude)
        Return r
    End Function
    ''' <summary>
    ''' Depth-first walk that adds each control before its children. A direct child of c that is
    ''' Exclude is skipped along with its descendants; deeper levels are walked without an
    ''' exclusion.
    ''' </summary>
    Public Sub ParseControls(ByVal c As System.Windows.Forms.Control,
                              ByVal col As Collection,
                              Optional ByVal Exclude As System.Windows.Forms.Control = Nothing)
        Dim ctrl As System.Windows.Forms.Control
        For Each ctrl In c.Controls
            If Not ctrl Is Exclude Then
                col.Add(ctrl)
                ParseControls(ctrl, col)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Items must be exItem objects and an item must be selected; otherwise reading Key fails.
    ''' </summary>
    Public Function getCbbKey(cbb As System.Windows.Forms.ComboBox) As String
        Dim ex As exItem
        ex = cbb.SelectedItem
        Return ex.Key
    End Function
    ''' <summary>
    ''' index must be a valid position in Items, and the item there must be an exItem.
    ''' </summary>
    Public Function getCbbKeyIndex(cbb As System.Windows.Forms.ComboBox, ByVal index As Integer) As String
        Dim ex As exItem
        ex = cbb.Items(index)
        Return ex.Key
    End Function
    Public Function getCbbText(cbb As System.Windows.Forms.ComboBox) As String
        Dim ex As exItem
        ex = cbb.SelectedItem
        Return ex.Text
    End Function
End Module
