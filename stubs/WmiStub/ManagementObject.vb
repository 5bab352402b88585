' Stand-in for Windows' WMI (System.Management), which this machine lacks: only what ProcessMgr calls,
' answering "select * from Win32_Process" from /proc, one object per running process.
Imports System.IO
Imports System.Text

Namespace System.Management

    Public Class ManagementObjectSearcher
        Private ReadOnly query As String

        Public Sub New(ByVal queryString As String)
            query = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            ' Any query not ending in "from Win32_Process" throws NotSupportedException here,
            ' unlike WMI, which serves any class its WQL names.
            If Not query.Trim().EndsWith("from Win32_Process", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("Only Win32_Process is served here: " & query)
            End If
            Dim users As New Dictionary(Of String, String)
            For Each line As String In File.ReadAllLines("/etc/passwd")
                Dim fields() As String = line.Split(":"c)
                If fields.Length > 2 AndAlso Not users.ContainsKey(fields(2)) Then users.Add(fields(2), fields(0))
            Next
            Dim rows As New List(Of ManagementObject)
            For Each dir As String In Directory.GetDirectories("/proc")
                Dim id As UInteger
                If Not UInteger.TryParse(Path.GetFileName(dir), id) Then Continue For
                Dim uid As String = Nothing
                Try
                    For Each line As String In File.ReadAllLines(dir & "/status")
                        ' "Uid:" is followed by the real, effective, saved and file system uids.
                        If line.StartsWith("Uid:") Then uid = line.Split({ControlChars.Tab, " "c}, StringSplitOptions.RemoveEmptyEntries)(1)
                    Next
                Catch ex As IOException
                    Continue For ' the process ended while the list was read
                End Try
                Dim user As String = Nothing
                If Not users.TryGetValue(uid, user) Then user = uid
                rows.Add(New ManagementObject(id, ReadLink(dir & "/exe"), user))
            Next
            Return New ManagementObjectCollection(rows)
        End Function

        Private Declare Ansi Function readlink Lib "libc" (ByVal path As String, ByVal buffer As Byte(), ByVal size As IntPtr) As IntPtr

        ''' <summary>Where the link points, or Nothing where it can't be read.</summary>
        Private Shared Function ReadLink(ByVal link As String) As String
            Dim buffer(4095) As Byte
            Dim length As Integer = readlink(link, buffer, New IntPtr(buffer.Length)).ToInt32()
            If length < 0 Then Return Nothing
            Return Encoding.UTF8.GetString(buffer, 0, length)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits ObjectModel.ReadOnlyCollection(Of ManagementObject)

        Friend Sub New(ByVal rows As IList(Of ManagementObject))
            MyBase.New(rows)
        End Sub
    End Class

    Public Class ManagementObject
        Private ReadOnly processId As UInteger
        Private ReadOnly executablePath As String
        Private ReadOnly user As String

        Friend Sub New(ByVal processId As UInteger, ByVal executablePath As String, ByVal user As String)
            Me.processId = processId
            Me.executablePath = executablePath
            Me.user = user
        End Sub

        Public Function GetPropertyValue(ByVal propertyName As String) As Object
            Select Case propertyName
                Case "ProcessId"
                    Return processId
                Case "ExecutablePath"
                    Return executablePath
            End Select
            ' Only ProcessId and ExecutablePath are answered and any other name throws
            ' NotSupportedException, whereas WMI's Win32_Process has many more properties.
            Throw New NotSupportedException("Win32_Process." & propertyName & " is not served here")
        End Function

        ''' <summary>GetOwner fills args(0) with the user and args(1) with the domain, the machine's name.</summary>
        Public Function InvokeMethod(ByVal methodName As String, ByVal args As Object()) As Object
            If methodName <> "GetOwner" Then Throw New NotSupportedException("Win32_Process." & methodName & " is not served here")
            args(0) = user
            args(1) = Environment.MachineName
            Return 0UI
        End Function
    End Class

End Namespace
