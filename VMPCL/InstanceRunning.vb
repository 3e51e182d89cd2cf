''' <summary>
''' Finds another running copy of this program.
''' </summary>
Public Class InstanceRunning

    ''' <summary>
    ''' True when another process with this program's name is already running.
    ''' </summary>
    Public Shared Function prevInstance() As Boolean
        Return Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1
    End Function

End Class
