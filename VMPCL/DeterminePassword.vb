Imports Microsoft.Win32

''' <summary>
''' The suite's start password, stored per user as "Password" under the suite's key.
''' </summary>
Public Class DeterminePassword

    ''' <summary>
    ''' True where no password is stored; otherwise asks for it and tells whether the answer matches.
    ''' </summary>
    Public Shared Function DeterminePWD() As Boolean
        Dim objRK As RegistryKey = Registry.CurrentUser.OpenSubKey(MyClsDetermineRegister.SuiteKey)
        Dim strPassword As String = ""
        If objRK IsNot Nothing Then strPassword = CStr(objRK.GetValue("Password", ""))
        If strPassword = "" Then Return True
        Return InputBox("Please type the password:", Application.ProductName) = strPassword
    End Function

End Class
