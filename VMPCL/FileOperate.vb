Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' File operations that go through the shell.
''' </summary>
Public Class FileOperate

    ''' <summary>
    ''' Sends the folder or file to the recycle bin, asking first where Confirm is True. Failures throw
    ''' to the caller.
    ''' </summary>
    Public Shared Sub ShellDelToRecycled(ByVal FileOrFolder As String, ByVal Confirm As Boolean)
        Dim objUI As UIOption = If(Confirm, UIOption.AllDialogs, UIOption.OnlyErrorDialogs)
        If IO.Directory.Exists(FileOrFolder) Then
            FileSystem.DeleteDirectory(FileOrFolder, objUI, RecycleOption.SendToRecycleBin)
        Else
            FileSystem.DeleteFile(FileOrFolder, objUI, RecycleOption.SendToRecycleBin)
        End If
    End Sub

End Class
