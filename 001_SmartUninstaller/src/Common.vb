' Shared helpers: two Boolean preferences kept as values under one per-user settings key, an
' eight-digit date formatter, a recursive folder-size total, and existence tests and tree deletion
' for subkeys under HKEY_LOCAL_MACHINE.
Imports Microsoft.Win32
Imports VMPCL

Module Common
    Public LogFile As String = Application.StartupPath & "\LastUninstall.dat"
    Public Property MarkedRED() As Boolean
        Get
            ' A missing key makes OpenSubKey return Nothing, and the resulting exception is
            ' swallowed, so the getter falls back to False.
            Try : Return CType(Registry.CurrentUser.OpenSubKey("Software\Quanoren\Vista Manager\Smart Uninstaller").GetValue("MarkedRED", False), Boolean) : Catch ex As Exception : End Try
            Return False
        End Get
        Set(ByVal value As Boolean)
            Try : Registry.CurrentUser.CreateSubKey("Software\Quanoren\Vista Manager\Smart Uninstaller").SetValue("MarkedRED", value) : Catch ex As Exception : End Try
        End Set
    End Property

    Public Property NoShowHotFix() As Boolean
        Get
            Try : Return CType(Registry.CurrentUser.OpenSubKey("Software\Quanoren\Vista Manager\Smart Uninstaller").GetValue("NoShowHotFix", False), Boolean) : Catch ex As Exception : End Try
            Return False
        End Get
        Set(ByVal value As Boolean)
            Try : Registry.CurrentUser.CreateSubKey("Software\Quanoren\Vista Manager\Smart Uninstaller").SetValue("NoShowHotFix", value) : Catch ex As Exception : End Try
        End Set
    End Property

    ''' <summary>
    ''' Expects eight leading digits in year-month-day order, e.g. "12345678" becomes "1234-56-78";
    ''' empty input yields empty, and a shorter non-empty string makes Substring throw.
    ''' </summary>
    Public Function parDate(ByVal strDate As String) As String
        If strDate <> "" Then
            Return strDate.Substring(0, 4) & "-" & strDate.Substring(4, 2) & "-" & strDate.Substring(6, 2)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Totals the bytes of every file in the tree by recursing into each subdirectory; an
    ''' unreadable folder throws to the caller.
    ''' </summary>
    Public Function GetDirSize(ByVal dirInfo As System.IO.DirectoryInfo) As Long
        Dim DirSize As Long = 0
        Dim file As System.IO.FileInfo
        For Each file In dirInfo.GetFiles()
            DirSize += file.Length
        Next file
        Dim subDir As System.IO.DirectoryInfo
        For Each subDir In dirInfo.GetDirectories()
            DirSize += GetDirSize(subDir)
        Next subDir
        Return DirSize
    End Function

    Public ReadOnly Property IsExistSubKey(ByVal SubKeyName As String) As Boolean
        Get
            If Registry.LocalMachine.OpenSubKey(SubKeyName) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Removes the HKLM subkey with all its descendants; any failure, such as a missing key or
    ''' denied access, is reported as False rather than thrown.
    ''' </summary>
    Public Function RemoveRegSubKey(ByVal SubKey As String) As Boolean
        Try
            Registry.LocalMachine.DeleteSubKeyTree(SubKey)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub CloseReg()
        Registry.ClassesRoot.Close()
        Registry.LocalMachine.Close()
        Registry.CurrentUser.Close()
    End Sub

End Module
