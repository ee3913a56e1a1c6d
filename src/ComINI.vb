Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Reads and writes INI file entries through the profile API declared in ModuleTools2.
''' </summary>
Public Class ComINI

    ' The same API call for a section's key names: they come back separated by nulls, which a
    ' StringBuilder would cut at the first one.
    <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileString")>
    Private Shared Function GetPrivateProfileKeys(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
        ByVal lpReturnedString() As Byte, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    End Function

    ''' <summary>
    ''' One "key=value" string per entry of the section, in file order; empty when the file or the
    ''' section does not exist.
    ''' </summary>
    Public Function GetSectionCles(ByVal IniFile As String, ByVal Section As String) As Collection
        Dim coll As New Collection
        Dim buf(32767) As Byte
        ' With no key name, the API returns the key names of the section, each ended by a null.
        Dim n As Integer = GetPrivateProfileKeys(Section, Nothing, "", buf, buf.Length, IniFile)
        For Each Cle As String In Split(Encoding.Default.GetString(buf, 0, n), vbNullChar)
            If Cle <> "" Then
                Dim Valeur As New StringBuilder(32767)
                GetPrivateProfileString(Section, Cle, "", Valeur, Valeur.Capacity, IniFile)
                coll.Add(Cle & "=" & Valeur.ToString)
            End If
        Next
        Return coll
    End Function

    Public Sub SetCle(ByVal IniFile As String, ByVal Section As String, ByVal Key As String, ByVal Value As String)
        WritePrivateProfileString(Section, Key, Value, IniFile)
    End Sub

End Class
