' Stand-in for the suite's ShutDownCommand.exe, which Shutdown and Reminder tasks run and which is not
' part of this repository: it says which action and seconds (or "Reminder") it was given, and powers
' nothing off.
Imports System.Windows.Forms

Module ShutDownCommand

    Sub Main(ByVal args() As String)
        Dim strAction As String = "(none)", strSeconds As String = "no warning"
        If args.Length > 0 Then strAction = args(0)
        If args.Length > 1 Then strSeconds = args(1) & " seconds' warning"
        If strAction = "Reminder" Then
            MessageBox.Show("ShutDownCommand stand-in: Reminder", "ShutDownCommand")
        Else
            MessageBox.Show("ShutDownCommand stand-in: " & strAction & ", " & strSeconds & ". Nothing is powered off.", "ShutDownCommand")
        End If
    End Sub

End Module
