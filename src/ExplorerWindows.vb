' Opens Explorer windows through WMI and remembers which explorer.exe process each one started, so
' they can be closed later. A process is recognized by the Win32_Process property named in Member,
' CreationDate by default. That value is listed for all EXPLORER.EXE processes before and after
' the launch, and a value found only afterwards marks the new window. ht maps a folder to that
' value: ProcessCreate fills it, and ProcessTerminate removes the entry once the matching process
' is terminated.
Imports System
Imports System.Management
Imports System.Collections
Imports System.Collections.Generic
Imports System.Threading

Public Class ExplorerWindows

    Private l As New List(Of s)
    Private ht As New Hashtable
    Dim vlProcess As New ArrayList
    Dim NewProcessId As String
    Dim CreationTime As String

    ''' <summary>
    ''' The property is read with ToString on every EXPLORER.EXE instance, so a null value there
    ''' ends getProcessIdList early with a message box.
    ''' </summary>
    Public Member As String = "CreationDate"


    Public Sub ProcessCreate(ByVal Cmd1 As String)

        Try
            Dim Cmd As String

            ' The key is the parent folder of Cmd1, so two paths in the same folder share one
            ' window entry. A drive root has no parent and is its own key.
            Cmd = If(System.IO.Path.GetDirectoryName(Cmd1), Cmd1)

            Dim lProcessInit As ArrayList
            Dim lProcess As ArrayList

            ' An existing window for the same folder is closed first, so ht tracks at most one
            ' window per folder.
            If ht.ContainsKey(Cmd) Then
                ProcessTerminate(Cmd)
            End If
            ' The snapshot must come before Create, or the new process would appear in both lists
            ' and never be found.
            lProcessInit = getProcessIdList()


            Dim oWshClass As New ManagementClass("Win32_Process")
            Dim oInputArgs As ManagementBaseObject = oWshClass.GetMethodParameters("Create")
            oInputArgs("CommandLine") = "explorer.exe " & Cmd1
            Dim oOutParams As ManagementBaseObject = oWshClass.InvokeMethod("Create", oInputArgs, Nothing)

            Dim t As Double = DateAndTime.Timer
            ' Waits about one second while pumping messages, giving Explorer time to start before
            ' the second snapshot; the form's event handlers can run during the wait.
            Do While DateAndTime.Timer - t < 1
                Console.WriteLine(DateAndTime.Timer & ", " & t & ", " & (DateAndTime.Timer - t))
                Application.DoEvents()
            Loop
            Application.DoEvents()

            lProcess = getProcessIdList()
            lProcessInit.Sort()
            lProcess.Sort()

            Dim AttributeValue As String = ""
            NewProcessId = ""
            CreationTime = ""

            ' Each value missing from the first snapshot is written to ht, and the last one wins;
            ' CreationDate strings sort in time order, so that is the latest new process. If
            ' Explorer reuses an existing process, nothing is new, NewProcessId stays "" and the
            ' folder gets no entry.
            For Each AttributeValue In lProcess
                If lProcessInit.Contains(AttributeValue) = False Then
                    NewProcessId = AttributeValue
                    ht.Item(Cmd) = AttributeValue
                End If
            Next
            Debug.Print("1.NewProcessId=" & NewProcessId & " " & oOutParams("ProcessId").ToString)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        End Try
    End Sub

    Public Sub ProcessTerminate(ByVal Cmd As String)

        Try
            Dim objWMIService As Management.ManagementObjectSearcher
            Dim oColItems As Management.SelectQuery
            Dim objItem As Management.ManagementObject

            oColItems = New SelectQuery("SELECT * FROM Win32_Process WHERE Name = 'EXPLORER.EXE'")
            objWMIService = New ManagementObjectSearcher(oColItems)
            ' Cmd is the folder key built by ProcessCreate; a key missing from ht throws here and
            ' ends in the message box. The entry is removed only when a matching process is
            ' terminated, so a window the user already closed stays in ht.
            Dim RecordedId As String = ht.Item(Cmd).ToString
            For Each objItem In objWMIService.Get()
                If objItem(Member).ToString = RecordedId Then

                    objItem.InvokeMethod("Terminate", Nothing)
                    ht.Remove(Cmd)
                    Exit For
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        End Try
    End Sub

    Public Sub ProcessTerminateAll()
        ' Repeats passes while entries remain and the last pass removed at least one, stopping
        ' once a pass changes nothing; errors inside a pass are ignored.
        On Error Resume Next
        Dim count As Integer
        Dim key As String = ""
        Do
            count = ht.Count
            For Each key In ht.Keys
                ProcessTerminate(key)
            Next
        Loop While ht.Count > 0 And ht.Count <> count
    End Sub

    Public Sub btnExStart()

        Try
            Dim lProcessInit As ArrayList
            Dim lProcess As ArrayList

            ' Same launch-and-compare sequence as ProcessCreate, but the new value is kept only in
            ' NewProcessId, for btnExClose.
            lProcessInit = getProcessIdList()

            Dim oWshClass As New ManagementClass("Win32_Process")
            Dim oInputArgs As ManagementBaseObject = oWshClass.GetMethodParameters("Create")
            oInputArgs("CommandLine") = "explorer.exe /select, d:\@Photos\2009\01-09 Lunettes\IMG_3528.JPG"
            Dim oOutParams As ManagementBaseObject = oWshClass.InvokeMethod("Create", oInputArgs, Nothing)

            Dim t As Double = DateAndTime.Timer
            Do While DateAndTime.Timer - t < 1
                Console.WriteLine(DateAndTime.Timer & ", " & t & ", " & (DateAndTime.Timer - t))
                Application.DoEvents()
            Loop
            Application.DoEvents()

            lProcess = getProcessIdList()
            lProcessInit.Sort()
            lProcess.Sort()

            Dim AttributeValue As String = ""
            NewProcessId = ""
            CreationTime = ""

            For Each AttributeValue In lProcess
                If lProcessInit.Contains(AttributeValue) = False Then NewProcessId = AttributeValue
            Next

            Debug.Print("1.NewProcessId=" & NewProcessId & " " & oOutParams("ProcessId").ToString)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        End Try
    End Sub

    Public Structure s
        Public ProcessId As String
        Public Cmd As String
    End Structure

    ''' <summary>
    ''' Property values that cannot be printed are skipped. On a WMI failure, the values gathered so
    ''' far are returned after the message box.
    ''' </summary>
    Public Function getProcessIdList() As ArrayList
        Dim list As New ArrayList
        Try
            Dim objWMIService As Management.ManagementObjectSearcher
            Dim oColItems As Management.SelectQuery
            Dim objItem As Management.ManagementObject

            oColItems = New SelectQuery("SELECT * FROM Win32_Process WHERE Name = 'EXPLORER.EXE'")
            objWMIService = New ManagementObjectSearcher(oColItems)
            For Each objItem In objWMIService.Get()
                Debug.Print("-----------------------------------------------------------------")
                For Each Oprop As PropertyData In objItem.Properties
                    Try
                        Debug.Print(Oprop.Name & "=" & objItem(Oprop.Name).ToString)
                    Catch ex2 As Exception
                    End Try
                Next
                list.Add(objItem(Member).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        End Try
        Return list
    End Function


    Public Sub btnExClose()

        Try
            Dim objWMIService As Management.ManagementObjectSearcher
            Dim oColItems As Management.SelectQuery
            Dim objItem As Management.ManagementObject

            oColItems = New SelectQuery("SELECT * FROM Win32_Process WHERE Name = 'EXPLORER.EXE'")
            objWMIService = New ManagementObjectSearcher(oColItems)
            ' Terminates the first EXPLORER.EXE whose Member value equals the NewProcessId left by
            ' the last ProcessCreate or btnExStart call.
            For Each objItem In objWMIService.Get()
                Dim t(1) As String
                Debug.Print("-----------------------------------------------------------------")
                Debug.Print(objItem(Member).ToString & "=" & NewProcessId & "? ProcessId=" & objItem("ProcessId").ToString)
                If objItem(Member).ToString = NewProcessId Then
                    Debug.Print("Terminate ProcessId=" & objItem("ProcessId").ToString)
                    objItem.InvokeMethod("Terminate", Nothing)
                    Exit For
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        End Try
    End Sub


End Class
