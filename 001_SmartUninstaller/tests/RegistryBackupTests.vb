Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Backing up and restoring the registry from the main window, through the regedit and explorer
''' stand-ins found on PATH, and the stand-in's export and import of each kind of value.
''' </summary>
<TestFixture()> Public Class RegistryBackupTests
    Inherits UninstallEntries

    ''' <summary>
    ''' Registry path of the key each test writes its values under, relative to HKEY_CURRENT_USER;
    ''' RemoveTestKeys deletes the whole tree after every test.
    ''' </summary>
    Private strTestKey As String

    ''' <summary>
    ''' The file dialogs open in the folder last used, kept under the running program's names; Mono's
    ''' dialog wants that folder to exist.
    ''' </summary>
    <SetUp()> Public Sub NameTestKeyAndFolder()
        ' The "N" format gives 32 hex digits with no hyphens, so each test gets a fresh key and a
        ' key left behind by an earlier run cannot affect it.
        strTestKey = "Software\SUTest" & Guid.NewGuid.ToString("N")
        ' NUnit runs the base class's SetUp first, so strTemp already holds this test's temporary
        ' folder when it is stored as the folder the backup dialog should open in.
        Registry.CurrentUser.CreateSubKey(ProductKey).SetValue("BackupRegistryDirectory", strTemp)
    End Sub

    Private ReadOnly Property ProductKey() As String
        Get
            ' Same key that RemoveTestKeys clears the BackupRegistryDirectory value from, built
            ' from the company and product names that SoftwareInfo reports.
            Return "Software\" & VMPCL.SoftwareInfo.CompanyName & "\" & VMPCL.SoftwareInfo.ProductName
        End Get
    End Property

    <TearDown()> Public Sub RemoveTestKeys()
        ' With False, a test that never created the key does not make teardown throw; this runs
        ' before the base class's teardown deletes strTemp.
        Registry.CurrentUser.DeleteSubKeyTree(strTestKey, False)
        ' The key exists because SetUp created it; False tolerates the value being gone already.
        Registry.CurrentUser.OpenSubKey(ProductKey, True).DeleteValue("BackupRegistryDirectory", False)
    End Sub

    <Test()> Public Sub BackupOfARegistryOver30MBSucceedsAndShowsTheFile()
        Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(strTestKey)
            ' The value is 16 * 1024 * 1024 = 16,777,216 characters; written at two bytes per
            ' character, it alone gives 33,554,432 bytes, above the 31,457,280 that the size
            ' assertion needs.
            objKey.SetValue("Large", New String("x"c, 16 * 1024 * 1024))
        End Using
        Dim frmMain As MainForms = OpenMainForm()
        ' The answers are used in order by the dialogs the click raises: the save dialog gets the
        ' file name and the box titled "Finished" gets Yes.
        Using objAnswerer As New DialogAnswerer("Save|" & strTemp & "/full.reg", "Yes")
            frmMain.btnBackupReg.PerformClick()
            Assert.AreEqual({"Backup Registry", "Finished"}, objAnswerer.Titles)
        End Using
        Assert.Greater(New FileInfo(strTemp & "/full.reg").Length, 30 * 1024 * 1024)
        Assert.AreEqual("Registry has been successfully backed up!", frmMain.LIStatus.Text)
    End Sub

    <Test()> Public Sub BackupOfASmallRegistryFailsAndTheNextOneOpensInTheSameFolder()
        Directory.CreateDirectory(strTemp & "/first")
        Dim frmMain As MainForms = OpenMainForm()
        ' The first click saves to first/small.reg, and an OK closes the "Fail" box; the second
        ' click only presses Save, taking the dialog's proposed name in the folder it opens in.
        Using objAnswerer As New DialogAnswerer("Save|" & strTemp & "/first/small.reg", "OK", "Save", "OK")
            frmMain.btnBackupReg.PerformClick()
            frmMain.btnBackupReg.PerformClick()
            Assert.AreEqual({"Backup Registry", "Fail", "Backup Registry", "Fail"}, objAnswerer.Titles)
        End Using
        ' The file with the default name, whose yyyyMMdd part is eight digits for year, month and
        ' day, must be in "first", the folder of the first backup.
        Assert.IsTrue(File.Exists(strTemp & "/first/BackupRegistry(" & Format(Now, "yyyyMMdd") & ").reg"))
    End Sub

    <Test()> Public Sub RestorePutsTheFileIntoTheRegistryAndCancellingSaysSo()
        File.WriteAllText(strTemp & "/restore.reg", "Windows Registry Editor Version 5.00" & vbCrLf & vbCrLf &
                          "[HKEY_CURRENT_USER\" & strTestKey & "]" & vbCrLf & """Name""=""restored""" & vbCrLf & """Count""=dword:0000002a" & vbCrLf)
        Dim frmMain As MainForms = OpenMainForm()
        ' The first restore picks restore.reg and confirms the "Finished" box; the second restore
        ' is cancelled in the open dialog.
        Using objAnswerer As New DialogAnswerer("Open|" & strTemp & "/restore.reg", "OK", "Cancel")
            frmMain.btnRestoreReg.PerformClick()
            Assert.AreEqual("Registry has been successfully restored!", frmMain.LIStatus.Text)
            frmMain.btnRestoreReg.PerformClick()
            ' Only one title follows the second "Restore registry" title, because a cancelled open
            ' dialog raises no further box.
            Assert.AreEqual({"Restore registry", "Finished", "Restore registry"}, objAnswerer.Titles)
        End Using
        Assert.AreEqual("Cancelled restoring Registry!", frmMain.LIStatus.Text)
        Dim objKey As RegistryKey = Registry.CurrentUser.OpenSubKey(strTestKey)
        ' The string and the DWORD come back as String and Integer, and the two arrays are
        ' compared element by element.
        Assert.AreEqual({"restored", 42}, {objKey.GetValue("Name"), objKey.GetValue("Count")})
    End Sub

    <Test()> Public Sub RegeditExportsAndImportsEachKindOfValue()
        ' These values cover the cases: quotes and a backslash that must be escaped, an
        ' environment name that must stay unexpanded, -1 as the DWORD ffffffff, 1L << 40 =
        ' 1,099,511,627,776 as a QWORD, bytes, a multi-string, and a default value.
        Dim arrValues() As Object = {"Text ""quoted"" \ slash", "%HOME%\bin", -1, 1L << 40, New Byte() {0, 1, 255}, New String() {"one", "two"}, "default"}
        Dim arrKinds() As RegistryValueKind = {RegistryValueKind.String, RegistryValueKind.ExpandString, RegistryValueKind.DWord, RegistryValueKind.QWord, RegistryValueKind.Binary, RegistryValueKind.MultiString, RegistryValueKind.String}
        Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(strTestKey)
            For i As Integer = 0 To arrValues.Length - 1
                ' The last value gets the empty name, so it is stored as the key's default value,
                ' which a .reg file writes as @.
                objKey.SetValue(If(i = arrValues.Length - 1, "", "Value" & i), arrValues(i), arrKinds(i))
            Next
        End Using
        ' With Wait set to True, Shell blocks until regedit exits, so the file is complete before
        ' it is read; /e with no key name exports everything.
        Shell("regedit /e """ & strTemp & "/all.reg""", AppWinStyle.NormalFocus, True)
        ' The key is removed so that only the import below can bring the values back.
        Registry.CurrentUser.DeleteSubKeyTree(strTestKey)
        ' Only the test key's part of the export goes back, so that no other key is written over.
        Dim arrExport() As String = File.ReadAllLines(strTemp & "/all.reg")
        ' The header is matched ignoring case; if it is missing, intStart is -1, and the FindIndex
        ' below throws ArgumentOutOfRangeException.
        Dim intStart As Integer = Array.FindIndex(arrExport, Function(l) l.Equals("[HKEY_CURRENT_USER\" & strTestKey & "]", StringComparison.OrdinalIgnoreCase))
        Dim intEnd As Integer = Array.FindIndex(arrExport, intStart, Function(l) l = "")
        ' The last section in the file can end without a trailing blank line.
        If intEnd < 0 Then intEnd = arrExport.Length
        ' arrExport(0) is the format header line, which regedit needs before any section, followed
        ' by a blank line.
        File.WriteAllLines(strTemp & "/part.reg", {arrExport(0), ""}.Concat(arrExport.Skip(intStart).Take(intEnd - intStart)).ToArray)
        ' /s imports without asking for confirmation.
        Shell("regedit.exe /s """ & strTemp & "/part.reg""", AppWinStyle.NormalFocus, True)
        Using objKey As RegistryKey = Registry.CurrentUser.OpenSubKey(strTestKey)
            For i As Integer = 0 To arrValues.Length - 1
                Dim strName As String = If(i = arrValues.Length - 1, "", "Value" & i)
                ' DoNotExpandEnvironmentNames keeps "%HOME%\bin" as stored; the name is passed as
                ' the message so a failure shows which value broke.
                Assert.AreEqual(arrValues(i), objKey.GetValue(strName, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames), strName)
                ' The kind is checked separately, since an ExpandString coming back as a plain
                ' String would still pass the value check.
                Assert.AreEqual(arrKinds(i), objKey.GetValueKind(strName), strName)
            Next
        End Using
    End Sub

End Class
