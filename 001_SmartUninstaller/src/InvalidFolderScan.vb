''' <summary>
''' Scans each top-level folder under Program Files and lists the ones that look like leftovers of
''' removed programs: folders with no files at all, and folders whose files include no
''' executable-type or system-looking file. Each hit adds a row of path, size and reason to the
''' given ListView, while the label shows which folder is being analyzed. Folders whose names
''' contain "microsoft", and four fixed folder names, are never checked.
''' </summary>
Module InvalidFolderScan

    Public Sub ScanInvalidProgramFile(ByVal ListViewName As System.Windows.Forms.ListView, ByVal lblTip As System.Windows.Forms.ToolStripLabel)
        Dim arrSubFiles() As String
        Dim arrItem(2) As String
        Dim strFileExt As String
        Dim foundExe As Boolean = False
        Dim objLVI As System.Windows.Forms.ListViewItem
        Dim strProgramFiles As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        Try
            For Each strCurrentFolder As String In System.IO.Directory.GetDirectories(strProgramFiles)
                lblTip.Text = "Analyzing " & strCurrentFolder
                ' DoEvents lets the label repaint while the scan runs on the UI thread.
                Application.DoEvents()
                ' An exception inside one folder, such as denied access from GetFiles, ends only
                ' that folder's check and the loop moves on.
                Try
                    Dim strCurDirName As String = System.IO.Path.GetFileName(strCurrentFolder).ToLower
                    If strCurDirName.Contains("microsoft") = False AndAlso strCurDirName <> "common files" AndAlso strCurDirName <> "xerox" AndAlso strCurDirName <> "uninstall information" AndAlso strCurDirName <> "windowsupdate" Then
                        ' Files are listed recursively, so a folder holding only empty subfolders
                        ' still counts as a "Null Folder".
                        arrSubFiles = System.IO.Directory.GetFiles(strCurrentFolder, "*.*", System.IO.SearchOption.AllDirectories)
                        If arrSubFiles.Length = 0 Then
                            arrItem(0) = strCurrentFolder
                            arrItem(1) = 0
                            arrItem(2) = "Null Folder"
                            objLVI = New System.Windows.Forms.ListViewItem(arrItem)
                            ListViewName.Items.Add(objLVI)
                        Else
                            For Each strSubFileName As String In arrSubFiles
                                strFileExt = System.IO.Path.GetExtension(strSubFileName).ToLower()
                                If strSubFileName.ToLower.Contains("microsoft") = False Then
                                    ' A file sets foundExe when its path contains "microsoft" or
                                    ' "windows", or it ends in .exe, .com, .scr or .bat; e.g.
                                    ' "readme.txt" in an ordinary folder is skipped.
                                    If Not (strSubFileName.ToLower.Contains("windows") OrElse strFileExt = ".exe" OrElse strFileExt = ".com" OrElse strFileExt = ".scr" OrElse strFileExt = ".bat") Then
                                        Continue For
                                    End If
                                End If
                                foundExe = True
                            Next
                            If foundExe = False Then
                                arrItem(0) = strCurrentFolder
                                ' Size comes from GetDirSize and is grouped with commas, e.g.
                                ' 1234567 bytes shows as "1,234,567".
                                arrItem(1) = Format(GetDirSize(New System.IO.DirectoryInfo(strCurrentFolder)), "###,###,##0")
                                arrItem(2) = "Missing Executable File"
                                objLVI = New System.Windows.Forms.ListViewItem(arrItem)
                                ListViewName.Items.Add(objLVI)
                            Else
                                ' foundExe is shared across folders, so it is reset here before
                                ' the next folder is checked.
                                foundExe = False
                            End If
                        End If
                    End If

                Catch ex As Exception

                End Try
            Next
            lblTip.Text = "Analyzion completed."
            Application.DoEvents()
        Catch ex As Exception
        End Try

    End Sub

End Module
