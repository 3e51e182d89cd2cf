Imports Microsoft.Win32

''' <summary>
''' The suite's trial: 30 days counted from the first run, whose date is recorded per user. No
''' registration key is made or accepted here, so the result is the days left or "Expired".
''' </summary>
Public Class MyClsDetermineRegister

    ''' <summary>
    ''' The suite's per-user key, shared with the password check.
    ''' </summary>
    Friend Const SuiteKey As String = "Software\Quanoren\Vista Manager"
    Private Const TrialDays As Integer = 30

    ''' <summary>
    ''' The days left as text ("30" on the first day), or "Expired" once the period is over or the
    ''' clock stands before the recorded first run.
    ''' </summary>
    Public Shared Function DetermineRegistered() As String
        Dim objRK As RegistryKey = Registry.CurrentUser.CreateSubKey(SuiteKey)
        Dim strFirstRun As String = CStr(objRK.GetValue("FirstRun", ""))
        If strFirstRun = "" Then
            strFirstRun = Format(Date.Today, "yyyy-MM-dd")
            objRK.SetValue("FirstRun", strFirstRun)
        End If
        Dim intDaysUsed As Integer = CInt((Date.Today - Date.ParseExact(strFirstRun, "yyyy-MM-dd", Nothing)).TotalDays)
        If intDaysUsed < 0 OrElse intDaysUsed >= TrialDays Then Return "Expired"
        Return CStr(TrialDays - intDaysUsed)
    End Function

End Class
