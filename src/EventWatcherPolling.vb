' Watches for physical disks being attached and removed by polling WMI, and raises Notification
' with "I" for an arrival or "E" for a removal, plus the disk's Name, Caption and drive letters.
' StartDetection begins watching; assigning the WithEvents field is what connects Arrived to the
' new watcher. Letters are looked up through the disk's partitions on arrival and kept in
' m_letters by Name, so the removal notice can still report them. A disk that arrived before
' detection started is reported on removal with no letters.
Imports System.Management
Imports System
Imports System.Collections
Public Class EventWatcherPolling


    Private WithEvents m_MediaConnectWatcher As ManagementEventWatcher
    ''' <summary>
    ''' Maps a disk Name to its comma-separated letters. Hashtable.Add throws if a second arrival
    ''' for the same Name comes without a removal in between.
    ''' </summary>
    Dim m_letters As New Hashtable

    ''' <summary>
    ''' Runs on the watcher's event thread rather than the UI thread, so Notification handlers that
    ''' touch controls must marshal back themselves. Modification events also match the query but
    ''' fall into Case Else unreported.
    ''' </summary>
    Private Sub Arrived(ByVal sender As Object, ByVal e As EventArrivedEventArgs) Handles m_MediaConnectWatcher.EventArrived

        Dim mbo As Management.ManagementBaseObject = e.NewEvent
        Dim mbo2 As ManagementBaseObject = mbo("TargetInstance")

        Dim letter As String
        Dim eventType As String = mbo.ClassPath.ClassName
        Select Case eventType
            Case "__InstanceCreationEvent"
                m_letters.Add(mbo2("Name"), GetDriveLetterFromDisk(mbo2("Name")))
                RaiseEvent Notification("I", mbo2("Name"), mbo2("Caption"), GetDriveLetterFromDisk(mbo2("Name")))
            Case "__InstanceDeletionEvent"
                letter = ""
                If m_letters.ContainsKey(mbo2("Name")) Then
                    letter = CStr(m_letters.Item(mbo2("Name")))
                    m_letters.Remove(mbo2("Name"))
                End If
                RaiseEvent Notification("E", mbo2("Name"), mbo2("Caption"), letter)
            Case Else
        End Select
    End Sub

    Public Event Notification(ByVal Type As String, ByVal Name As String, ByVal Caption As String, ByVal Drive As String)

    Public Sub StartDetection()

        ' WITHIN 1 sets a one-second polling interval, so a change can be reported up to about a
        ' second late.
        Dim sWmiQuery As String = "SELECT * FROM __InstanceOperationEvent WITHIN 1 WHERE TargetInstance ISA ""Win32_DiskDrive"""

        m_MediaConnectWatcher = New ManagementEventWatcher(sWmiQuery)
        m_MediaConnectWatcher.Start()
    End Sub

    Public Sub StopDetection()
        ' Errors are ignored, so calling this before StartDetection, while the field is still
        ' Nothing, simply does nothing.
        On Error Resume Next
        m_MediaConnectWatcher.Stop()
    End Sub

    Private Function GetDriveLetterFromDisk(ByVal Name As String) As String

        On Error Resume Next
        Dim sReturn As String = ""
        Dim s1 As Long = DateAndTime.Timer
        Dim objCollection1, objCollection2 As Management.ManagementObjectSearcher
        Dim objItem1, objItem2 As ManagementObject
        Dim oQuery1, oQuery2 As ObjectQuery
        Dim oEnumerator1, oEnumerator2 As System.Management.ManagementObjectCollection.ManagementObjectEnumerator

        ' Backslashes in the device ID are doubled for the WQL string literal. The first query
        ' goes from the disk to its partitions, and the second from each partition to its logical
        ' disks. Every logical disk Name gets a trailing comma, which is trimmed at the end:
        ' partitions holding E: and F: give "E:,F:". A failing step is skipped rather than thrown,
        ' so the result can be empty or partial.
        Name = Replace(Name, "\", "\\")
        Do
            '   Run first query which will retrieve a partition from our hard disk.
            oQuery1 = New ObjectQuery("ASSOCIATORS OF {Win32_DiskDrive.DeviceID=""" & Name & """} WHERE AssocClass = Win32_DiskDriveToDiskPartition")
            objCollection1 = New Management.ManagementObjectSearcher(oQuery1)
            oEnumerator1 = objCollection1.Get().GetEnumerator()
            Do While oEnumerator1.MoveNext()
                objItem1 = CType(oEnumerator1.Current, ManagementObject)

                '   Run second query which will retrieve our logical disk from our partition.
                oQuery2 = New ObjectQuery("ASSOCIATORS OF {Win32_DiskPartition.DeviceID=""" & objItem1("DeviceID") & """} WHERE AssocClass = Win32_LogicalDiskToPartition")
                objCollection2 = New Management.ManagementObjectSearcher(oQuery2)
                oEnumerator2 = objCollection2.Get().GetEnumerator()
                Do While oEnumerator2.MoveNext()

                    objItem2 = CType(oEnumerator2.Current, ManagementObject)
                    sReturn &= objItem2("Name") & ","

                Loop
                oEnumerator2.Dispose()
                oEnumerator2 = Nothing
            Loop
            oEnumerator1.Dispose()
            oEnumerator1 = Nothing
            sReturn = sReturn.Trim(",")
        Loop While sReturn = "" And DateAndTime.Timer - s1 > 15
        Return sReturn

    End Function

End Class
