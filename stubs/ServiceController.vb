' Stand-in for Windows' service control manager (System.ServiceProcess.ServiceController), which
' Mono does not implement. Compiled only where the OS is not Windows. The installed services and
' their status are kept in services.txt beside the program, one "Name=Status" line each; a line
' "QzSafeService=Stopped" installs the monitoring service.
Namespace Global.System.ServiceProcess
    Public Enum ServiceControllerStatus
        Stopped = 1
        StartPending = 2
        StopPending = 3
        Running = 4
    End Enum

    Public Class ServiceController
        Private Shared ReadOnly ListFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "services.txt")
        Public Property ServiceName As String
        Public Property Status As ServiceControllerStatus

        Public Shared Function GetServices() As ServiceController()
            Dim list As New List(Of ServiceController)
            For Each entry In ReadList()
                list.Add(New ServiceController With {.ServiceName = entry.Key, .Status = entry.Value})
            Next
            Return list.ToArray()
        End Function

        Public Sub Refresh()
            Status = InstalledList()(ServiceName)
        End Sub

        ''' <summary>
        ''' Start records Running at once and Stop records Stopped at once, unlike Windows, where
        ''' Start and Stop only ask the service to change and its status passes through StartPending
        ''' or StopPending first.
        ''' </summary>
        Public Sub Start()
            SetStatus(ServiceControllerStatus.Running)
        End Sub

        Public Sub [Stop]()
            SetStatus(ServiceControllerStatus.Stopped)
        End Sub

        Private Sub SetStatus(ByVal newStatus As ServiceControllerStatus)
            Dim entries = InstalledList()
            entries(ServiceName) = newStatus
            Dim lines As New List(Of String)
            For Each entry In entries
                lines.Add(entry.Key & "=" & entry.Value.ToString())
            Next
            IO.File.WriteAllLines(ListFile, lines)
        End Sub

        Private Function InstalledList() As Dictionary(Of String, ServiceControllerStatus)
            Dim entries = ReadList()
            If Not entries.ContainsKey(ServiceName) Then
                Throw New InvalidOperationException("Service " & ServiceName & " was not found on computer '.'.")
            End If
            Return entries
        End Function

        Private Shared Function ReadList() As Dictionary(Of String, ServiceControllerStatus)
            Dim entries As New Dictionary(Of String, ServiceControllerStatus)(StringComparer.OrdinalIgnoreCase)
            If IO.File.Exists(ListFile) Then
                For Each line In IO.File.ReadAllLines(ListFile)
                    Dim parts() As String = line.Split("="c)
                    If parts.Length = 2 Then
                        entries(parts(0).Trim()) = [Enum].Parse(GetType(ServiceControllerStatus), parts(1).Trim())
                    End If
                Next
            End If
            Return entries
        End Function
    End Class
End Namespace
