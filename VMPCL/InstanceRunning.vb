''' <summary>
''' Finds another running copy of this program.
''' </summary>
Public Class InstanceRunning

    ''' <summary>
    ''' True when another process of this program is already running.
    ''' </summary>
    Public Shared Function prevInstance() As Boolean
        Dim objCurrent As Process = Process.GetCurrentProcess
        If Environment.OSVersion.Platform <> PlatformID.Unix Then
            Return Process.GetProcessesByName(objCurrent.ProcessName).Length > 1
        End If
        ' Mono names every other managed process after its own binary, so the programs are told
        ' apart by the command lines of the mono processes that Linux keeps in /proc.
        For Each strDir As String In IO.Directory.GetDirectories("/proc")
            If IO.Path.GetFileName(strDir) = CStr(objCurrent.Id) OrElse Not IsNumeric(IO.Path.GetFileName(strDir)) Then Continue For
            Try
                Dim arrArgs() As String = IO.File.ReadAllText(strDir & "/cmdline").Split(ChrW(0))
                If Not IO.Path.GetFileName(arrArgs(0)).StartsWith("mono") Then Continue For
                For Each strArg As String In arrArgs
                    If IO.Path.GetFileName(strArg) = objCurrent.ProcessName & ".exe" Then Return True
                Next
            Catch ex As Exception
                ' The process has ended meanwhile.
            End Try
        Next
        Return False
    End Function

End Class
