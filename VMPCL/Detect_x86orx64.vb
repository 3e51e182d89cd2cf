''' <summary>
''' Tells the bitness of the operating system.
''' </summary>
Public Class Detect_x86orx64

    ''' <summary>
    ''' "x64" on a 64-bit operating system, otherwise "x86".
    ''' </summary>
    Public Shared Function Detect_x86x64() As String
        If Environment.Is64BitOperatingSystem Then Return "x64"
        Return "x86"
    End Function

End Class
