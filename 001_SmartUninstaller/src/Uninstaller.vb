' Builds the list of installed programs from the machine-wide uninstall registry entries and
' answers later detail lookups for a single entry. GetUnistallItems reads the native uninstall key
' and, on a 64-bit system, also the Wow6432Node key, and hands each one to GetItem. GetItem turns
' every subkey into one row through the shared buffer arrItem, guessing the install folder, date
' and icon from registry values, Start Menu shortcuts and the uninstall command. The shortcut list
' is gathered into arrEachDirFiles at the start of each scan and searched by GetAppPath, so
' GetItem depends on GetUnistallItems having filled it. WriteDatFile saves the listed display
' names to LogFile, DatFileApps reads them back, and rows whose name is missing from that saved
' list are shown white on red.
Imports System.IO
Imports System.Windows.Forms
Imports clsShortcut
Imports Microsoft.Win32

Public Class Uninstaller
    ''' <summary>
    ''' Shortcut paths rebuilt at the start of every scan; GetAppPath searches them to match a
    ''' display name to a shortcut.
    ''' </summary>
    Dim arrStartMenuFiles() As String
    ''' <summary>
    ''' Display names saved by an earlier WriteDatFile. Nothing when marking is off or no log file
    ''' exists, and GetItem then marks no row red.
    ''' </summary>
    Dim arrAppName() As String
    ''' <summary>
    ''' Accumulator that GetEachDirFiles grows one path at a time; GetStartMenuFiles resets it
    ''' before each gathering.
    ''' </summary>
    Dim arrEachDirFiles() As String
    ''' <summary>
    ''' Row buffer reused for every entry. Slots 0, 2, 3, 4, 7 and 8 are overwritten each time.
    ''' Slots 5 and 6 are filled only under some conditions, so GetItem clears them first to keep
    ''' the previous entry's values out.
    ''' </summary>
    Dim arrItem(8) As String
    Dim objLVI As ListViewItem
    ''' <summary>
    ''' Kept as a field so the code after NextKey can close the key whether the entry was listed,
    ''' skipped by GoTo or left through the catch.
    ''' </summary>
    Dim objEachRK As RegistryKey
    Dim Key_Normal As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
    ''' <summary>
    ''' 32-bit installers register under this Wow6432Node path on 64-bit Windows, apart from the
    ''' native key.
    ''' </summary>
    Dim Key_Wow32 As String = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall"
    ''' <summary>
    ''' Appends rows and icons to the given controls without clearing them, so repeated calls add to
    ''' what is already there.
    ''' </summary>
    Public Sub GetUnistallItems(ByVal listViewName As ListView, ByVal imageListName As ImageList, ByVal imageListName32 As ImageList)

        Dim RK As RegistryKey, CpuType As String = VMPCL.Detect_x86orx64.Detect_x86x64()
        arrStartMenuFiles = GetStartMenuFiles

        ' Reset on each scan so a saved list from an earlier scan cannot colour rows once marking
        ' is off or the log file is gone.
        arrAppName = Nothing
        If MarkedRED = True Then
            If File.Exists(LogFile) Then
                arrAppName = DatFileApps
            End If
        End If
        ' Native entries are labelled with the machine's own type. A 32-bit machine reads only
        ' this key.
        RK = Registry.LocalMachine.OpenSubKey(Key_Normal)
        GetItem(CpuType, RK, Key_Normal, listViewName, imageListName, imageListName32)
        RK.Close()
        ' On x64 the Wow6432Node entries are 32-bit programs, so their rows are labelled "x86"
        ' rather than with CpuType.
        If CpuType = "x64" Then
            RK = Registry.LocalMachine.OpenSubKey(Key_Wow32)
            GetItem("x86", RK, Key_Wow32, listViewName, imageListName, imageListName32)
            RK.Close()
        End If
    End Sub
    ''' <summary>
    ''' Adds one row per uninstall subkey that has both a DisplayName and an UninstallString. Any
    ''' exception while reading an entry drops that entry without a message, and the loop moves on
    ''' to the next one.
    ''' </summary>
    Private Sub GetItem(ByVal AppType As String, ByVal RegistryKey As RegistryKey, ByVal KeyLocation As String, ByVal listViewName As ListView, ByVal imageListName As ImageList, ByVal imageListName32 As ImageList)
        Dim arrsubKeys() As String = RegistryKey.GetSubKeyNames, EachSubKey, IconLocation As String
        Dim objIcon As System.Drawing.Icon, objShortcut As ShellShortcut, IconPath, IconNumber As String
        For Each EachSubKey In arrsubKeys
            Try
                objEachRK = RegistryKey.OpenSubKey(EachSubKey)
                If objEachRK.GetValueNames IsNot Nothing Then
                    arrItem(7) = AppType
                    arrItem(8) = KeyLocation
                    '0.DisplayName
                    '2.InstallDate.
                    '3.UnistallString
                    '4.Registry Sub Key Name 
                    '5.Installation directory
                    arrItem(4) = EachSubKey
                    arrItem(0) = CStr(objEachRK.GetValue("DisplayName", ""))
                    arrItem(3) = CStr(objEachRK.GetValue("UninstallString", ""))
                    ' Hotfixes are recognised only by "(KB" in the display name. The GoTo still
                    ' reaches the key-closing code at NextKey.
                    If NoShowHotFix = True Then
                        If arrItem(0).Contains("(KB") Then GoTo NextKey
                    End If
                    If arrItem(0) <> "" AndAlso arrItem(3) <> "" Then
                        ' GetAppPath returns an empty path when no Start Menu shortcut matches the
                        ' display name.
                        objShortcut = New ShellShortcut(GetAppPath(arrItem(0)))
                        arrItem(5) = String.Empty
                        ' The install folder comes from the first source that gives one, tried in
                        ' this order: InstallLocation, Inno Setup's path value, the shortcut's
                        ' working directory, the folder of the shortcut's target, and last the
                        ' parsed uninstall command. The last source is tried only for subkey names
                        ' that don't start with a brace.
                        If objEachRK.GetValue("InstallLocation", "") <> "" Then
                            arrItem(5) = CStr(objEachRK.GetValue("InstallLocation"))
                        ElseIf objEachRK.GetValue("Inno Setup: App Path", "") <> "" Then
                            arrItem(5) = CStr(objEachRK.GetValue("Inno Setup: App Path"))
                        ElseIf objShortcut.WorkingDirectory <> "" Then
                            arrItem(5) = objShortcut.WorkingDirectory
                        ElseIf objShortcut.Path <> "" Then
                            arrItem(5) = Path.GetDirectoryName(objShortcut.Path)
                        ElseIf Not EachSubKey.StartsWith("{") Then
                            If GetAppDirectory(arrItem(3)) <> "" Then
                                arrItem(5) = GetAppDirectory(arrItem(3))
                            End If
                        End If
                        arrItem(2) = parDate(CStr(objEachRK.GetValue("InstallDate", "")))
                        ' With no recorded install date, the install folder's creation date is
                        ' used where that folder exists.
                        If arrItem(2) = "" AndAlso arrItem(5) <> "" AndAlso Directory.Exists(arrItem(5)) Then
                            Dim objDir As New System.IO.DirectoryInfo(arrItem(5))
                            arrItem(2) = CStr(objDir.CreationTime.Date)
                        End If
                        ' Cleared for each entry so an icon found for the previous entry cannot be
                        ' attached to this one.
                        IconLocation = String.Empty : objIcon = Nothing
                        ' DisplayIcon may have the form "path,index". Only the part before the
                        ' comma has to exist as a file for the value to be used.
                        If objEachRK.GetValue("DisplayIcon", "") <> "" Then
                            If File.Exists(CStr(objEachRK.GetValue("DisplayIcon").Split(",")(0))) Then
                                IconLocation = CStr(objEachRK.GetValue("DisplayIcon"))
                            End If
                        End If

                        ' Subkeys named in brace form are looked up among the Installer Products
                        ' keys by their ProductIcon value.
                        If IconLocation = "" AndAlso arrItem(4).StartsWith("{") Then
                            IconLocation = GetIDIconPath(arrItem(4))
                        End If
                        If IconLocation = "" AndAlso objShortcut.IconPath <> "" Then IconLocation = objShortcut.IconPath
                        If IconLocation = "" AndAlso objShortcut.Path <> "" Then
                            IconLocation = objShortcut.Path
                        End If
                        ' The last fallback is the largest .exe directly inside the install
                        ' folder.
                        If IconLocation = "" AndAlso arrItem(5) <> "" AndAlso Directory.Exists(arrItem(5)) Then
                            IconLocation = GetExeIconPath(arrItem(5))
                        End If
                        arrItem(6) = String.Empty
                        If IconLocation <> "" Then
                            ' For "C:\App\app.exe,2" this gives IconPath "C:\App\app.exe" and
                            ' index 2. With no comma, or when extraction gives Nothing,
                            ' GetDefaultIcon receives the whole location.
                            If InStr(IconLocation, ",") > 0 Then
                                IconPath = IconLocation.Split(","c)(0) : IconNumber = IconLocation.Split(","c)(1)
                                objIcon = VMPCL.MyClsIcon.ExtractIcons(IconPath, CInt(IconNumber))
                            End If
                            If objIcon Is Nothing Then objIcon = VMPCL.MyClsIcon.GetDefaultIcon(IconLocation)
                            ' Slot 6 takes the executable's name without its extension, so
                            ' "C:\Prog\foo.exe,0" gives "foo". It stays empty for non-.exe icons,
                            ' for paths under the drive's windows\system32 folder (InStr is
                            ' 1-based, so position 3 follows a drive prefix such as "c:"), and for
                            ' generic installer names such as setup or unins000.
                            If Path.GetExtension(IconLocation.Split(","c)(0)).ToLower = ".exe" Then
                                If InStr(IconLocation.ToLower, "\windows\system32") <> 3 Then
                                    Dim strAppName As String = Path.GetFileNameWithoutExtension(IconLocation)
                                    If strAppName.ToLower <> "setup" AndAlso strAppName.ToLower <> "uninstall" AndAlso strAppName.ToLower <> "misc" AndAlso strAppName.ToLower <> "unwise" AndAlso strAppName.ToLower <> "arpproducticon" AndAlso strAppName.ToLower <> "extension manager" AndAlso strAppName.ToLower <> "unins000" Then
                                        arrItem(6) = strAppName
                                    End If
                                End If
                            End If
                        End If
                        objLVI = New ListViewItem(arrItem)
                        ' The icon is added to both lists so the small and large views share one
                        ' index, which is the last slot of imageListName. With no icon, the row
                        ' shows whatever image sits at index 0.
                        If objIcon IsNot Nothing Then
                            imageListName.Images.Add(objIcon)
                            imageListName32.Images.Add(objIcon)
                            objLVI.ImageIndex = imageListName.Images.Count - 1
                        Else
                            objLVI.ImageIndex = 0
                        End If
                        ' A row is marked as new when its exact display name, compared
                        ' case-sensitively, is absent from the saved list.
                        If arrAppName IsNot Nothing AndAlso Array.IndexOf(Of String)(arrAppName, arrItem(0)) < 0 Then
                            objLVI.BackColor = Color.Red
                            objLVI.ForeColor = Color.White
                        End If
                        listViewName.Items.Add(objLVI)
                    End If
                End If
            Catch ex As Exception
            End Try
NextKey:
            ' Each entry's key is closed once it has been read, skipped or failed.
            If objEachRK IsNot Nothing Then objEachRK.Close()
            ' Lets the form repaint and handle input between entries, so rows appear as they are
            ' read during a long scan.
            Application.DoEvents()
        Next
    End Sub
    ''' <summary>
    ''' Recolours the rows already listed without rescanning: a row in the saved list returns to black on
    ''' white. With marking off, every row returns to black on white.
    ''' </summary>
    Public Sub IsNewApp(ByVal ListViewName As ListView)
        Dim arrOldRecord() As String, objLVI As ListViewItem
        ' With marking on but no log file, or an empty one, the rows keep the colours they already
        ' had.
        If MarkedRED = True Then
            If File.Exists(LogFile) Then
                arrOldRecord = DatFileApps
                If arrOldRecord IsNot Nothing Then
                    For Each objLVI In ListViewName.Items
                        ' objLVI.Text is the first column, the display name, which is the same
                        ' text WriteDatFile saves.
                        If Array.IndexOf(Of String)(arrOldRecord, objLVI.Text) < 0 Then
                            objLVI.BackColor = Color.Red
                            objLVI.ForeColor = Color.White
                        Else
                            objLVI.BackColor = Color.White
                            objLVI.ForeColor = Color.Black
                        End If
                    Next
                End If
            End If
        Else
            For Each objLVI In ListViewName.Items
                objLVI.BackColor = Color.White
                objLVI.ForeColor = Color.Black
            Next
        End If

    End Sub
    ''' <summary>
    ''' Opens SubKey\AppName under HKLM; a row's slots 8 and 4 hold that pair. The result is in
    ''' units of 1024 of EstimatedSize, e.g. 20480 gives "20.00", or an empty string when no size
    ''' can be found.
    ''' </summary>
    Public Function GetAppSize(ByVal SubKey As String, ByVal AppName As String, ByVal DirLocation As String) As String
        Dim Size As String, objRK As RegistryKey
        objRK = Registry.LocalMachine.OpenSubKey(SubKey & "\" & AppName)
        Size = CStr(objRK.GetValue("EstimatedSize", ""))
        objRK.Close()
        If DirLocation <> "" AndAlso Size = "" Then
            Try
                ' A folder total is divided by 1024 here and again at the final step. With comma
                ' grouping, 1,048,576 becomes "1,024.00" and then "1.00".
                Size = Format(GetDirSize(New System.IO.DirectoryInfo(DirLocation)) / 1024, "###,###,##0.00")
            Catch ex As Exception
            End Try
        End If
        If Size <> "" Then Size = Format(CDbl(Size) / 1024, "###,###,##0.00")
        Return Size
    End Function
    ''' <summary>
    ''' Overwrites LogFile with one display name per line. Later scans compare against this list, so
    ''' every row listed now is treated as known next time.
    ''' </summary>
    Public Sub WriteDatFile(ByVal ListViewName As ListView)
        Dim objWrite As New StreamWriter(LogFile, False), objLVI As ListViewItem
        Try
            For Each objLVI In ListViewName.Items
                objWrite.WriteLine(objLVI.Text)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            objWrite.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads LogFile one line per element, growing the array as it goes. An empty file returns
    ''' Nothing, which callers take to mean there is no saved list.
    ''' </summary>
    Public ReadOnly Property DatFileApps As String()
        Get
            Dim objReader As New StreamReader(LogFile), arrAppName() As String = Nothing, i As Int16 = 0
            Try
                Do While objReader.Peek >= 0
                    ReDim Preserve arrAppName(i)
                    arrAppName(i) = objReader.ReadLine
                    i += 1
                Loop
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                objReader.Close()
            End Try
            Return arrAppName
        End Get
    End Property
    ''' <summary>
    ''' subKeyName is a full path under HKLM. The result holds HelpLink, URLInfoAbout and
    ''' URLUpdateInfo in that order, and each missing or empty value becomes "[Not recorded]".
    ''' </summary>
    Default Public ReadOnly Property GetLinkDetails(ByVal subKeyName As String) As String()
        Get
            Dim arrLinks(2) As String
            Dim objRK As RegistryKey
            objRK = Registry.LocalMachine.OpenSubKey(subKeyName)
            If objRK.GetValue("HelpLink", "") <> "" Then
                arrLinks(0) = CStr(objRK.GetValue("HelpLink"))
            Else
                arrLinks(0) = "[Not recorded]"
            End If
            If objRK.GetValue("URLInfoAbout", "") <> "" Then
                arrLinks(1) = CStr(objRK.GetValue("URLInfoAbout"))
            Else
                arrLinks(1) = "[Not recorded]"
            End If
            If objRK.GetValue("URLUpdateInfo", "") <> "" Then
                arrLinks(2) = CStr(objRK.GetValue("URLUpdateInfo"))
            Else
                arrLinks(2) = "[Not recorded]"
            End If
            objRK.Close()
            Return arrLinks
        End Get
    End Property
    ''' <summary>
    ''' Adds name/value rows for one entry. i is the index of the row just added, so the SubItems
    ''' call lands on it, and the list must be empty on entry for the two to line up. For example,
    ''' with no DisplayVersion, SystemComponent becomes row 0.
    ''' </summary>
    Public Sub AddOtherDetails(ByVal subKeyName As String, ByVal ListViewName As ListView)
        Dim objRK As RegistryKey, i As Byte = 0
        objRK = Registry.LocalMachine.OpenSubKey(subKeyName)
        If objRK.GetValue("DisplayVersion", "") <> "" Then
            ListViewName.Items.Add("Version")
            ListViewName.Items(i).SubItems.Add(objRK.GetValue("DisplayVersion"))
            i += 1
        End If
        ListViewName.Items.Add("SystemComponent")
        ' SystemComponent is always listed. A missing value defaults to 0 and shows "No".
        If objRK.GetValue("SystemComponent", 0) = 1 Then
            ListViewName.Items(i).SubItems.Add("Yes")
        Else
            ListViewName.Items(i).SubItems.Add("No")
        End If
        i += 1
        ' Language is tested only for being present, not for being non-empty, unlike the string
        ' values around it.
        If objRK.GetValue("Language") IsNot Nothing Then
            ListViewName.Items.Add("Language")
            ListViewName.Items(i).SubItems.Add(objRK.GetValue("Language"))
            i += 1
        End If
        If objRK.GetValue("Publisher", "") <> "" Then
            ListViewName.Items.Add("Publisher")
            ListViewName.Items(i).SubItems.Add(objRK.GetValue("Publisher"))
            i += 1
        End If
        If objRK.GetValue("HelpTelephone", "") <> "" Then
            ListViewName.Items.Add("HelpTelephone")
            ListViewName.Items(i).SubItems.Add(objRK.GetValue("HelpTelephone"))
            i += 1
        End If
        If objRK.GetValue("Contact", "") <> "" Then
            ListViewName.Items.Add("Contact")
            ListViewName.Items(i).SubItems.Add(objRK.GetValue("Contact"))
            i += 1
        End If
        If objRK.GetValue("InstallSource", "") <> "" Then
            ListViewName.Items.Add("InstallSource")
            ListViewName.Items(i).SubItems.Add(objRK.GetValue("InstallSource"))
            i += 1
        End If
        If objRK.GetValue("Comments", "") <> "" Then
            ListViewName.Items.Add("Comments")
            ListViewName.Items(i).SubItems.Add(objRK.GetValue("Comments"))
        End If
        objRK.Close()
    End Sub
    ''' <summary>
    ''' Returns the largest .exe directly in the folder, without looking in subfolders; on equal
    ''' sizes the earlier file is kept, and an empty folder gives "". Between a 100 KB and a 2 MB
    ''' file, the 2 MB one wins. The path has no ",index", so GetItem falls to GetDefaultIcon.
    ''' </summary>
    Private Function GetExeIconPath(ByVal PathIcon As String) As String
        If Directory.GetFiles(PathIcon, "*.exe").Length > 0 Then
            Dim strLargest As String = "", strFile As String
            For Each strFile In Directory.GetFiles(PathIcon, "*.exe")
                If strLargest <> "" Then
                    Dim objFileInfo As New FileInfo(strFile), objLargestInfo As New FileInfo(strLargest)
                    If objFileInfo.Length > objLargestInfo.Length Then strLargest = strFile
                Else
                    strLargest = strFile
                End If
            Next
            Return strLargest
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Searches five Installer Products locations in order and returns the first ProductIcon whose
    ''' text contains classID. InStr compares case-sensitively here, and any location whose key is
    ''' missing is skipped.
    ''' </summary>
    Private Function GetIDIconPath(ByVal classID As String) As String
        Dim objProducts(4) As RegistryKey, i As Byte
        objProducts(0) = Registry.ClassesRoot.OpenSubKey("Installer\Products")
        objProducts(1) = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Installer\Products")
        objProducts(2) = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Installer\Products")
        objProducts(3) = Registry.LocalMachine.OpenSubKey("SOFTWARE\Classes\Installer\Products")
        objProducts(4) = Registry.CurrentUser.OpenSubKey("SOFTWARE\Classes\Installer\Products")
        Try
            For i = 0 To 4
                If objProducts(i) IsNot Nothing AndAlso objProducts(i).GetSubKeyNames.Length > 0 Then
                    Dim subKeyProduct As RegistryKey, eachProduct As String, IconPath As String
                    For Each eachProduct In objProducts(i).GetSubKeyNames
                        subKeyProduct = objProducts(i).OpenSubKey(eachProduct)
                        IconPath = CStr(subKeyProduct.GetValue("ProductIcon", ""))
                        subKeyProduct.Close()
                        If IconPath <> "" AndAlso InStr(IconPath, classID) > 0 Then
                            Return IconPath
                        End If
                    Next
                End If
            Next
        Finally
            ' The five keys are closed on each way out, a found icon's Return included.
            For Each objKey As RegistryKey In objProducts
                If objKey IsNot Nothing Then objKey.Close()
            Next
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Makes three passes over the shortcuts, and an earlier pass wins: first the shortcut name
    ''' equals the display name, then the shortcut name contains it, then the display name contains
    ''' the shortcut name. For "Foo Editor 2", "Foo Editor 2.lnk", "Foo Editor 2 Help.lnk" and "Foo
    ''' Editor.lnk" match in passes one, two and three. Returns "" when none matches.
    ''' </summary>
    Private ReadOnly Property GetAppPath(ByVal FileName As String) As String
        Get
            Dim strItem As String, MainName As String
            For Each strItem In arrStartMenuFiles
                MainName = Path.GetFileNameWithoutExtension(strItem).ToLower
                FileName = FileName.ToLower
                ' Shortcuts with "install" in their name are never matched, nor are those whose
                ' working directory or target starts with a drive's \windows folder.
                If MainName.Contains("install") = False Then
                    If FileName = MainName Then
                        If InStr(New ShellShortcut(strItem).WorkingDirectory.ToLower, "\windows") <> 3 Then
                            If InStr(New ShellShortcut(strItem).Path.ToLower, "\windows") <> 3 Then
                                Return strItem
                            End If
                        End If
                    End If
                End If
            Next
            ' Second pass: the shortcut name contains the display name.
            For Each strItem In arrStartMenuFiles
                MainName = Path.GetFileNameWithoutExtension(strItem).ToLower
                FileName = FileName.ToLower
                If MainName.Contains("install") = False Then
                    If MainName.Contains(FileName) Then
                        If InStr(New ShellShortcut(strItem).WorkingDirectory.ToLower, "\windows") <> 3 Then
                            If InStr(New ShellShortcut(strItem).Path.ToLower, "\windows") <> 3 Then
                                Return strItem
                            End If
                        End If
                    End If
                End If
            Next
            ' Third pass: the display name contains the shortcut name.
            For Each strItem In arrStartMenuFiles
                MainName = Path.GetFileNameWithoutExtension(strItem).ToLower
                FileName = FileName.ToLower
                If MainName.Contains("install") = False Then
                    If FileName.Contains(MainName) Then
                        If InStr(New ShellShortcut(strItem).WorkingDirectory.ToLower, "\windows") <> 3 Then
                            If InStr(New ShellShortcut(strItem).Path.ToLower, "\windows") <> 3 Then
                                Return strItem
                            End If
                        End If
                    End If
                End If
            Next
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Gathers .lnk files recursively from the current user's Start Menu and then from the
    ''' all-users one under ProgramData. User shortcuts come first, so they win within each pass of
    ''' GetAppPath.
    ''' </summary>
    Private ReadOnly Property GetStartMenuFiles As String()
        Get
            Dim FromPath As String = Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
            ' Starts empty, so a machine with no shortcut gives an empty list rather than Nothing.
            arrEachDirFiles = New String() {}
            ' True restarts the shared write position at zero; the second root passes False and so
            ' appends after the first.
            GetEachDirFiles(FromPath, True, "*.lnk")
            FromPath = Environment.ExpandEnvironmentVariables("%ProgramData%") & "\Microsoft\Windows\Start Menu"
            GetEachDirFiles(FromPath, False, "*.lnk")
            Return arrEachDirFiles
        End Get
    End Property
    ''' <summary>
    ''' Static i is the next free slot in arrEachDirFiles and is shared by every recursive call and
    ''' both roots. A folder that throws, such as one that cannot be opened, ends only that call's
    ''' scan, and its parent goes on with its other subfolders.
    ''' </summary>
    Private Sub GetEachDirFiles(ByVal path As String, ByVal bln As Boolean, ByVal ScanFileType As String)
        Dim file, dir As String
        Static i As Int16
        Try
            If bln Then i = 0
            For Each file In Directory.GetFiles(path, ScanFileType)
                ReDim Preserve arrEachDirFiles(i)
                arrEachDirFiles(i) = file
                i += 1
            Next
            For Each dir In Directory.GetDirectories(path)
                GetEachDirFiles(dir, False, ScanFileType)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Guesses the install folder from a lowercased, environment-expanded uninstall command.
    ''' Commands that run msiexec give "". A folder is returned only if it starts with a drive
    ''' letter and lies outside \windows and \program files\common files.
    ''' </summary>
    Private Function GetAppDirectory(ByVal strUninstaller As String) As String
        strUninstaller = strUninstaller.ToLower
        If InStr(strUninstaller, "msiexec") = 0 Then
            strUninstaller = Environment.ExpandEnvironmentVariables(strUninstaller)
            If strUninstaller <> "" Then
                Dim AppPath As String, bytPos As Byte
                If strUninstaller.Split(""""c).Length > 1 Then
                    AppPath = strUninstaller.Split(""""c)(1)
                ElseIf InStr(strUninstaller, "exe"" /") > 0 Then
                    ' bytPos is a Byte, so a match past position 255 throws and GetItem's catch
                    ' drops the entry.
                    bytPos = CByte(InStr(strUninstaller, "exe"" /"))
                    AppPath = strUninstaller.Substring(1, bytPos + 3)
                ElseIf InStr(strUninstaller, "exe /") > 0 Then
                    bytPos = CByte(InStr(strUninstaller, "exe /"))
                    AppPath = strUninstaller.Substring(0, bytPos + 2)
                ElseIf InStr(strUninstaller, "exe ") > 0 Then
                    ' The text after a runner executable is used instead. For "r.exe /x
                    ' c:\p\x.dll", "/x c:\p\x.dll" is cut at the drive to give "c:\p\x.dll".
                    bytPos = CByte(InStr(strUninstaller, "exe "))
                    AppPath = strUninstaller.Substring(bytPos + 3, strUninstaller.Length - bytPos - 3)
                    If InStr(AppPath, ":\") > 0 Then
                        bytPos = CByte(InStr(AppPath, ":\"))
                        AppPath = AppPath.Substring(bytPos - 2)
                    End If
                Else
                    ' With no recognised separator, the whole command is taken as the file path.
                    AppPath = strUninstaller
                End If
                AppPath = Path.GetDirectoryName(AppPath)
                If InStr(AppPath, "\windows") <> 3 AndAlso InStr(AppPath, "\program files\common files") <> 3 AndAlso InStr(AppPath, ":\") = 2 Then Return AppPath
            End If
        End If
        Return ""
    End Function
End Class
