' Stand-in for WMI's System.Management (Windows Management Instrumentation). Mono does not
' implement WMI: its System.Management throws NotImplementedException, and a ManagementEventWatcher's
' finalizer then kills the process. This library has only the members SynchroPhotoDirs calls, and
' each does its real work on this Linux machine:
' - SELECT * FROM Win32_Process [WHERE Name = '...'] lists the running processes from /proc: Name is
'   /proc/<pid>/comm, CreationDate the start time from /proc/<pid>/stat in WMI's text form.
' - Win32_Process.Create starts a command line (program looked up on PATH), Terminate kills.
' - ManagementEventWatcher on Win32_DiskDrive polls the removable media: each folder directly under
'   the media root (environment variable SYNCHROPHOTODIRS_MEDIA, /media when unset) is one disk.
' - ASSOCIATORS OF a Win32_DiskDrive or Win32_DiskPartition whose DeviceID is an existing folder give
'   that folder back as its one partition and its one logical disk.
' No type here has a finalizer. Members sit on the same classes, with the same signatures, as in the
' real library, so a program compiled against that one also runs with this one in its place.
Namespace System.Management

    Public Class ManagementPath
        Public Property ClassName As String
        Public Sub New(className As String)
            Me.ClassName = className
        End Sub
    End Class

    Public Class PropertyData
        Public ReadOnly Property Name As String
        Public Property Value As Object
        Friend Sub New(name As String, value As Object)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class PropertyDataCollection
        Friend ReadOnly Items As New List(Of PropertyData)
        Public Function GetEnumerator() As PropertyDataEnumerator
            Return New PropertyDataEnumerator(Items)
        End Function
        Public Class PropertyDataEnumerator
            Private ReadOnly m_items As List(Of PropertyData)
            Private m_index As Integer = -1
            Friend Sub New(items As List(Of PropertyData))
                m_items = items
            End Sub
            Public Function MoveNext() As Boolean
                m_index += 1
                Return m_index < m_items.Count
            End Function
            Public ReadOnly Property Current As PropertyData
                Get
                    Return m_items(m_index)
                End Get
            End Property
        End Class
    End Class

    Public Class ManagementBaseObject
        Public ReadOnly Property ClassPath As ManagementPath

        ''' <summary>nameValues: property name, value, name, value...</summary>
        Friend Sub New(className As String, ParamArray nameValues As Object())
            ClassPath = New ManagementPath(className)
            For i = 0 To nameValues.Length - 2 Step 2
                Me(CStr(nameValues(i))) = nameValues(i + 1)
            Next
        End Sub

        Public ReadOnly Property Properties As New PropertyDataCollection()
        Default Public Property Item(propertyName As String) As Object
            Get
                Dim p = Find(propertyName)
                If p Is Nothing Then Throw New ArgumentException("Not found: " & propertyName)
                Return p.Value
            End Get
            Set(value As Object)
                Dim p = Find(propertyName)
                If p Is Nothing Then Properties.Items.Add(New PropertyData(propertyName, value)) Else p.Value = value
            End Set
        End Property

        Private Function Find(name As String) As PropertyData
            Return Properties.Items.Find(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject
        Friend Sub New(className As String, ParamArray nameValues As Object())
            MyBase.New(className, nameValues)
        End Sub

        ''' <summary>Returns the method's ReturnValue (0 for success).</summary>
        Public Function InvokeMethod(methodName As String, args As Object()) As Object
            Return InvokeMethod(methodName, Nothing, Nothing)("ReturnValue")
        End Function

        Public Function InvokeMethod(methodName As String, inParameters As ManagementBaseObject, options As InvokeMethodOptions) As ManagementBaseObject
            If String.Equals(ClassPath.ClassName, "Win32_Process", StringComparison.OrdinalIgnoreCase) Then
                Select Case methodName.ToLowerInvariant()
                    Case "create"
                        Return Linux.CreateProcess(CStr(inParameters("CommandLine")), CStr(inParameters("CurrentDirectory")))
                    Case "terminate"
                        Process.GetProcessById(CInt(Me("ProcessId"))).Kill()
                        Return New ManagementBaseObject("__PARAMETERS", "ReturnValue", 0UI)
                End Select
            End If
            Throw New NotSupportedException(ClassPath.ClassName & "." & methodName & " is not in this stand-in.")
        End Function

        Public Function GetMethodParameters(methodName As String) As ManagementBaseObject
            If Not String.Equals(methodName, "Create", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException(methodName & " is not in this stand-in.")
            Return New ManagementBaseObject("__PARAMETERS", "CommandLine", Nothing, "CurrentDirectory", Nothing, "ProcessStartupInformation", Nothing)
        End Function
    End Class

    Public Class InvokeMethodOptions
    End Class

    Public Class ManagementClass
        Inherits ManagementObject

        ''' <summary>path: "Win32_Process", or with a namespace, "root\cimv2:Win32_Process".</summary>
        Public Sub New(path As String)
            MyBase.New(path.Substring(path.LastIndexOf(":"c) + 1))
        End Sub
    End Class

    Public Class ObjectQuery
        Public Property QueryString As String
        Public Sub New(query As String)
            QueryString = query
        End Sub
    End Class

    Public Class SelectQuery
        Inherits ObjectQuery
        Public Sub New(query As String)
            MyBase.New(query)
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Public Property Query As ObjectQuery
        Public Sub New(query As ObjectQuery)
            Me.Query = query
        End Sub
        Public Function [Get]() As ManagementObjectCollection
            Return New ManagementObjectCollection(Linux.RunQuery(Query.QueryString))
        End Function
    End Class

    Public Class ManagementObjectCollection
        Private ReadOnly m_items As List(Of ManagementBaseObject)
        Friend Sub New(items As List(Of ManagementBaseObject))
            m_items = items
        End Sub
        Public Function GetEnumerator() As ManagementObjectEnumerator
            Return New ManagementObjectEnumerator(m_items)
        End Function
        Public Class ManagementObjectEnumerator
            Implements IDisposable
            Private ReadOnly m_items As List(Of ManagementBaseObject)
            Private m_index As Integer = -1
            Friend Sub New(items As List(Of ManagementBaseObject))
                m_items = items
            End Sub
            Public Function MoveNext() As Boolean
                m_index += 1
                Return m_index < m_items.Count
            End Function
            Public ReadOnly Property Current As ManagementBaseObject
                Get
                    Return m_items(m_index)
                End Get
            End Property
            Public Sub Dispose() Implements IDisposable.Dispose
            End Sub
        End Class
    End Class

    Public Delegate Sub EventArrivedEventHandler(sender As Object, e As EventArrivedEventArgs)

    Public Class EventArrivedEventArgs
        Inherits EventArgs
        Public ReadOnly Property NewEvent As ManagementBaseObject
        Friend Sub New(newEvent As ManagementBaseObject)
            Me.NewEvent = newEvent
        End Sub
    End Class

    ''' <summary>
    ''' Only "... WITHIN n WHERE TargetInstance ISA "Win32_DiskDrive"". Every n seconds a background
    ''' thread lists the media folders; EventArrived comes on that thread.
    ''' </summary>
    Public Class ManagementEventWatcher
        Private ReadOnly m_periodMs As Integer
        Private m_stop As ManualResetEvent
        Public Event EventArrived As EventArrivedEventHandler

        Public Sub New(query As String)
            If query.IndexOf("Win32_DiskDrive", StringComparison.OrdinalIgnoreCase) < 0 Then
                Throw New NotSupportedException("Only Win32_DiskDrive events are in this stand-in: " & query)
            End If
            Dim m = Regex.Match(query, "\bWITHIN\s+([0-9.]+)", RegexOptions.IgnoreCase)
            Dim seconds = If(m.Success, Double.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture), 1.0)
            m_periodMs = Math.Max(100, CInt(seconds * 1000))
        End Sub

        Public Sub Start()
            [Stop]()
            Dim stopped As New ManualResetEvent(False)
            m_stop = stopped
            Dim known As New HashSet(Of String)(MediaFolders()) ' the baseline raises no events
            Dim t As New Thread(Sub()
                                    While Not stopped.WaitOne(m_periodMs)
                                        Poll(known)
                                    End While
                                End Sub) With {.IsBackground = True, .Name = "ManagementEventWatcher"}
            t.Start()
        End Sub

        Public Sub [Stop]()
            Dim stopped = Interlocked.Exchange(m_stop, Nothing)
            If stopped IsNot Nothing Then stopped.Set()
        End Sub

        Private Shared Function MediaFolders() As String()
            Dim root = Environment.GetEnvironmentVariable("SYNCHROPHOTODIRS_MEDIA")
            If String.IsNullOrEmpty(root) Then root = "/media"
            If Not Directory.Exists(root) Then Return New String() {}
            Return Directory.GetDirectories(root).Select(Function(d) Path.GetFullPath(d)).ToArray()
        End Function

        Private Sub Poll(known As HashSet(Of String))
            Dim present As String()
            Try
                present = MediaFolders()
            Catch ex As Exception ' the root was unreadable this time: try again next time
                Return
            End Try
            For Each folder In present.Where(Function(f) Not known.Contains(f)).ToList()
                known.Add(folder)
                Raise("__InstanceCreationEvent", folder)
            Next
            For Each folder In known.Where(Function(f) Not present.Contains(f)).ToList()
                known.Remove(folder)
                Raise("__InstanceDeletionEvent", folder)
            Next
        End Sub

        Private Sub Raise(eventClass As String, folder As String)
            Dim disk As New ManagementBaseObject("Win32_DiskDrive", "Name", folder, "DeviceID", folder, "Caption", Path.GetFileName(folder))
            Try
                RaiseEvent EventArrived(Me, New EventArrivedEventArgs(New ManagementBaseObject(eventClass, "TargetInstance", disk)))
            Catch ex As Exception ' on this thread it would end the program
                Console.Error.WriteLine("ManagementEventWatcher: EventArrived handler failed: " & ex.ToString())
            End Try
        End Sub
    End Class

    Friend Module Linux
        ' Read once, so that a process's CreationDate never changes while this program runs.
        Private ReadOnly BootTime As Long = Long.Parse(File.ReadLines("/proc/stat").First(Function(l) l.StartsWith("btime ")).Substring(6))
        ' USER_HZ, the unit of starttime in /proc/<pid>/stat: fixed at 100 by Linux's user ABI.
        Private Const ClockTicksPerSecond As Long = 100

        Function RunQuery(query As String) As List(Of ManagementBaseObject)
            Dim m = Regex.Match(query, "^\s*SELECT\s+\*\s+FROM\s+Win32_Process(?:\s+WHERE\s+Name\s*=\s*'([^']*)')?\s*$", RegexOptions.IgnoreCase)
            If m.Success Then Return Processes(If(m.Groups(1).Success, m.Groups(1).Value, Nothing))
            m = Regex.Match(query, "^\s*ASSOCIATORS\s+OF\s+\{(\w+)\.DeviceID\s*=\s*""(.*)""\}\s+WHERE\s+AssocClass\s*=\s*(\w+)\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New NotSupportedException("Query not in this stand-in: " & query)
            Dim folder = Regex.Replace(m.Groups(2).Value, "\\(.)", "$1") ' undo WQL's escaping
            Dim result As New List(Of ManagementBaseObject)
            If Directory.Exists(folder) Then
                Select Case (m.Groups(1).Value & " " & m.Groups(3).Value).ToLowerInvariant()
                    Case "win32_diskdrive win32_diskdrivetodiskpartition"
                        result.Add(New ManagementObject("Win32_DiskPartition", "DeviceID", folder, "Name", folder))
                    Case "win32_diskpartition win32_logicaldisktopartition"
                        result.Add(New ManagementObject("Win32_LogicalDisk", "DeviceID", folder, "Name", folder))
                End Select
            End If
            Return result
        End Function

        ''' <summary>name Nothing: all processes.</summary>
        Function Processes(name As String) As List(Of ManagementBaseObject)
            Dim result As New List(Of ManagementBaseObject)
            For Each procDir In Directory.GetDirectories("/proc")
                Dim pid As Integer
                If Not Integer.TryParse(Path.GetFileName(procDir), pid) Then Continue For
                Try
                    Dim comm = File.ReadAllText(procDir & "/comm").TrimEnd(ControlChars.Lf)
                    ' comm is cut to 15 characters.
                    If name IsNot Nothing AndAlso Not String.Equals(comm, name, StringComparison.OrdinalIgnoreCase) AndAlso
                       Not (comm.Length = 15 AndAlso name.StartsWith(comm, StringComparison.OrdinalIgnoreCase)) Then Continue For
                    Dim stat = File.ReadAllText(procDir & "/stat")
                    ' Fields after "(comm) " start at field 3, the state (Z: ended, not yet reaped);
                    ' starttime is field 22.
                    Dim fields = stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)
                    If fields(0) = "Z" Then Continue For
                    Dim startTicks = Long.Parse(fields(19))
                    Dim cmd = File.ReadAllText(procDir & "/cmdline").Replace(ControlChars.NullChar, " ").Trim()
                    result.Add(New ManagementObject("Win32_Process", "Name", comm, "Caption", comm, "ProcessId", CUInt(pid),
                                                    "CommandLine", If(cmd = "", Nothing, cmd), "CreationDate", WmiDate(startTicks)))
                Catch ex As Exception ' the process ended while being read
                End Try
            Next
            Return result
        End Function

        ''' <summary>yyyyMMddHHmmss.ffffff+zzz, local time, zzz the offset from UTC in minutes.</summary>
        Function WmiDate(startTicks As Long) As String
            Dim t = DateTimeOffset.FromUnixTimeSeconds(BootTime).AddTicks(startTicks * (TimeSpan.TicksPerSecond \ ClockTicksPerSecond)).ToLocalTime()
            Return t.ToString("yyyyMMddHHmmss.ffffff") & If(t.Offset < TimeSpan.Zero, "-", "+") & CInt(Math.Abs(t.Offset.TotalMinutes)).ToString("000")
        End Function

        ''' <summary>Win32_Process.Create: first word the program, the rest its arguments.</summary>
        Function CreateProcess(commandLine As String, directory As String) As ManagementBaseObject
            ' Words as Windows splits them: on blanks outside double quotes, the quotes removed.
            Dim words = Regex.Matches(If(commandLine, ""), "(?:""[^""]*""?|[^\s""]+)+").Cast(Of Match)().Select(Function(w) w.Value.Replace("""", "")).ToList()
            Dim program = If(words.Count = 0, Nothing, FindProgram(words(0)))
            If program Is Nothing Then Return New ManagementBaseObject("__PARAMETERS", "ProcessId", Nothing, "ReturnValue", 9UI) ' path not found
            ' Mono splits Arguments like a shell: each word goes in double quotes, \ " $ ` escaped.
            Dim args = String.Join(" ", words.Skip(1).Select(Function(w) """" & Regex.Replace(w, "[\\""$`]", "\$0") & """"))
            Dim psi As New ProcessStartInfo(program, args) With {.UseShellExecute = False}
            If Not String.IsNullOrEmpty(directory) Then psi.WorkingDirectory = directory
            Using p = Process.Start(psi)
                Return New ManagementBaseObject("__PARAMETERS", "ProcessId", CUInt(p.Id), "ReturnValue", 0UI)
            End Using
        End Function

        Private Function FindProgram(name As String) As String
            If name.Contains("/") Then Return If(File.Exists(name), Path.GetFullPath(name), Nothing)
            For Each folder In (If(Environment.GetEnvironmentVariable("PATH"), "")).Split(":"c)
                Dim candidate = Path.Combine(If(folder = "", ".", folder), name)
                If File.Exists(candidate) Then Return Path.GetFullPath(candidate)
            Next
            Return Nothing
        End Function
    End Module

End Namespace
