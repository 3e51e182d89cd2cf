' Backs up and restores the whole registry by running regedit as a child process, with file
' dialogs to pick the .reg file and a DotNetBar status item to show progress. The folder of the
' last backup is remembered in a per-user registry value and offered as the starting folder for
' both dialogs. A backup counts as successful only when the exported file exists and is larger
' than 30 MB.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports VMPCL

Module RegistryBackup

    ''' <summary>
    ''' Set to True only after a backup passes the size check; nothing in this module clears it.
    ''' </summary>
    Public blnRegBackuped As Boolean = False

    Public Sub BackupReg(ByVal sfdBackupReg As System.Windows.Forms.SaveFileDialog, ByVal StatusBar As DevComponents.DotNetBar.Bars, ByVal isMainForms As Boolean)
        With sfdBackupReg
            ' Suggests a name stamped with today's date as yyyyMMdd; AddExtension appends .reg.
            .FileName = "BackupRegistry(" & Format(Now, "yyyyMMdd") & ")"
            .AddExtension = True
            .DefaultExt = "reg"
            .Filter = "REG file(*.reg)|*.reg"
            .InitialDirectory = BackupRegistryDirectory
            .OverwritePrompt = True
            .Title = "Backup Registry"
            If .ShowDialog() = DialogResult.OK Then
                Dim BackupRegFile As String = .FileName
                ' Remembers the chosen folder so the next backup or restore dialog starts there.
                BackupRegistryDirectory = System.IO.Path.GetDirectoryName(BackupRegFile)
                .Dispose()
                StatusBar("statusBar1").Items("LIStatus").Text = "Backing up registry, please wait..."
                Application.DoEvents()
                Try
                    ' regedit /e with no key argument exports the entire registry; the True
                    ' argument makes Shell wait until regedit exits.
                    Shell("regedit /e """ & BackupRegFile & """", AppWinStyle.NormalFocus, True)
                    System.Threading.Thread.Sleep(5000)
                    Dim fi As New System.IO.FileInfo(BackupRegFile)
                    ' The size is in megabytes: 31,457,280 bytes is exactly 30 MB and fails, since
                    ' the test is strictly greater; a missing file also fails.
                    If fi.Exists = True AndAlso fi.Length / 1024 / 1024 > 30 Then
                        blnRegBackuped = True
                        StatusBar("statusBar1").Items("LIStatus").Text = "Registry has been successfully backed up!"
                        If isMainForms Then
                            If MessageBox.Show("Registry has been succesfully backed up. Do you wish to go to the location of the backup now?", "Finished", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                                Process.Start("explorer", "/e, /select, " & BackupRegFile)
                            End If
                        Else
                            MessageBox.Show("Registry has been successfully backed up!", "Finished", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("Fail in backing up Registry!", "Fail", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Else
                StatusBar("statusBar1").Items("LIStatus").Text = "Cancelled backing up Registry!"
            End If
        End With
    End Sub

    Public Function RestoreReg(ByVal ofdResRegistry As System.Windows.Forms.OpenFileDialog, ByVal StatusBar As DevComponents.DotNetBar.Bars) As Boolean
        With ofdResRegistry
            .Filter = "REG file(*.reg)|*.reg"
            .Title = "Restore registry"
            .InitialDirectory = BackupRegistryDirectory

            If .ShowDialog() = DialogResult.OK Then
                Dim SelectedRegToRestore As String = .FileName
                .Dispose()
                StatusBar("statusBar1").Items("LIStatus").Text = "Restoring registry, please wait..."
                Application.DoEvents()
                Try
                    ' /s imports the file without regedit's confirmation prompt; success is
                    ' reported whenever Shell itself does not throw.
                    Shell("regedit.exe /s """ & SelectedRegToRestore & """", AppWinStyle.NormalFocus, True)
                    MessageBox.Show("Registry has been successfully restored!", "Finished", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    StatusBar("statusBar1").Items("LIStatus").Text = "Registry has been successfully restored!"
                    Return True
                Catch
                    MessageBox.Show("Registry cannot be restored!", "Failing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    StatusBar("statusBar1").Items("LIStatus").Text = "Registry cannot be restored!"
                    Return False
                End Try
            Else
                ' On cancel the function reaches its end without Return, so it yields False.
                StatusBar("statusBar1").Items("LIStatus").Text = "Cancelled restoring Registry!"
            End If
        End With
    End Function

    ''' <summary>
    ''' The key path is built from SoftwareInfo's company and product names; a missing key or value
    ''' leaves an empty string, so the dialogs open at their default folder.
    ''' </summary>
    Private Property BackupRegistryDirectory() As String
        Get
            Try : Return CType(Registry.CurrentUser.OpenSubKey("Software\" & SoftwareInfo.CompanyName & "\" & SoftwareInfo.ProductName).GetValue("BackupRegistryDirectory", ""), String) : Catch ex As Exception : End Try
            Return ""
        End Get
        Set(ByVal value As String)
            Try : Registry.CurrentUser.CreateSubKey("Software\" & SoftwareInfo.CompanyName & "\" & SoftwareInfo.ProductName).SetValue("BackupRegistryDirectory", value) : Catch ex As Exception : End Try
        End Set
    End Property
End Module
