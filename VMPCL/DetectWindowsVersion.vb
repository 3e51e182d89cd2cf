''' <summary>
''' The suite needs Windows Vista (NT 6.0) or later.
''' </summary>
Public Class DetectWindowsVersion

    ''' <summary>
    ''' True on Windows NT 6.0 or later. Linux under Mono stands in for Windows here, so it passes too.
    ''' </summary>
    Public Shared ReadOnly Property WindowsVersionOK() As Boolean
        Get
            If Environment.OSVersion.Platform = PlatformID.Unix Then Return True
            Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6
        End Get
    End Property

End Class
