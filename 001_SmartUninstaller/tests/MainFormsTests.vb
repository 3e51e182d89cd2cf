Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The main window's jobs, through MainForms as the program opens it, and the rules of Uninstaller
''' and Common that they rest on.
''' </summary>
<TestFixture()> Public Class MainFormsTests
    Inherits UninstallEntries

    <Test()> Public Sub StartListsEntriesWithNameAndUninstallCommandThenCloses()
        ' The four entries are a full one, one with no UninstallString, one with no DisplayName,
        ' and one under KeyWow32.
        AddEntry(KeyNormal, "SUTestEditor", "DisplayName", "SUTest Editor", "UninstallString", "true", "InstallDate", "20261201", "InstallLocation", strTemp)
        AddEntry(KeyNormal, "SUTestNoCommand", "DisplayName", "SUTest No Command")
        AddEntry(KeyNormal, "SUTestNoName", "UninstallString", "true")
        AddEntry(KeyWow32, "SUTestLegacy", "DisplayName", "SUTest Legacy", "UninstallString", "true")
        Dim frmMain As MainForms = OpenMainForm()
        Dim objEditor As ListViewItem = Row(frmMain.livPrograms, "SUTest Editor")
        ' The expected columns are: 2 the date from parDate, 3 the uninstall command, 4 the subkey
        ' name compared in lower case, 5 the install location, 7 "x64" for KeyNormal, and 8 the
        ' key location.
        Assert.AreEqual({"2026-12-01", "true", "sutesteditor", strTemp, "x64", KeyNormal}, {objEditor.SubItems(2).Text, objEditor.SubItems(3).Text, objEditor.SubItems(4).Text.ToLower, objEditor.SubItems(5).Text, objEditor.SubItems(7).Text, objEditor.SubItems(8).Text})
        ' With no DisplayIcon the row keeps the default image at index 0.
        Assert.AreEqual(0, objEditor.ImageIndex)
        Assert.AreEqual("x86", Row(frmMain.livPrograms, "SUTest Legacy").SubItems(7).Text)
        Assert.IsNull(Row(frmMain.livPrograms, "SUTest No Command"))
        ' A count of 2 means that only Editor and Legacy are listed; the entries with no command
        ' or no name are left out.
        Assert.AreEqual(2, frmMain.livPrograms.Items.Cast(Of ListViewItem).Count(Function(i) i.Text.StartsWith("SUTest")))
        Assert.IsFalse(Application.OpenForms.OfType(Of frmInit).Any)
        frmMain.Close()
        Assert.IsTrue(frmMain.IsDisposed)
        ' HKEY_LOCAL_MACHINE is expected to still open keys after FormClosed has run CloseReg.
        Assert.IsNotNull(Registry.LocalMachine.OpenSubKey(KeyNormal))
    End Sub

    <Test()> Public Sub TheIconIsTakenFromTheFileAndIndexThatDisplayIconNames()
        Dim strAssembly As String = GetType(MainFormsTests).Assembly.Location
        ' DisplayIcon names a file and an icon index after a comma. Index 0 is expected to add an
        ' image past the default, while index 1 is expected to keep the default 0.
        AddEntry(KeyNormal, "SUTestIcon", "DisplayName", "SUTest Icon", "UninstallString", "true", "DisplayIcon", strAssembly & ",0")
        AddEntry(KeyNormal, "SUTestNoIcon", "DisplayName", "SUTest No Icon", "UninstallString", "true", "DisplayIcon", strAssembly & ",1")
        Dim frmMain As MainForms = OpenMainForm()
        Assert.Greater(Row(frmMain.livPrograms, "SUTest Icon").ImageIndex, 0)
        Assert.AreEqual(0, Row(frmMain.livPrograms, "SUTest No Icon").ImageIndex)
    End Sub

    <Test()> Public Sub HideHotfixesLeavesOutKBNames()
        AddEntry(KeyNormal, "SUTestKB100", "DisplayName", "SUTest Update (KB100)", "UninstallString", "true")
        Dim frmMain As MainForms = OpenMainForm()
        Assert.IsNotNull(Row(frmMain.livPrograms, "SUTest Update (KB100)"))
        ' The click stores the button's checked state in NoShowHotFix and reloads the list, so the
        ' KB-named entry is expected to disappear.
        frmMain.btnHideHotfix.PerformClick()
        Assert.IsTrue(NoShowHotFix)
        Assert.IsNull(Row(frmMain.livPrograms, "SUTest Update (KB100)"))
    End Sub

    <Test()> Public Sub MarkNewProgramsShowsNamesMissingFromTheSavedListInRed()
        AddEntry(KeyNormal, "SUTestOld", "DisplayName", "SUTest Old", "UninstallString", "true")
        Dim frmMain As MainForms = OpenMainForm()
        ' The list is saved before SUTest New exists, so only that name is missing from the saved
        ' list.
        frmMain.btnSaveList.PerformClick()
        AddEntry(KeyNormal, "SUTestNew", "DisplayName", "SUTest New", "UninstallString", "true")
        frmMain.btnRefresh.PerformClick()
        frmMain.btnMarkNew.PerformClick()
        Assert.IsTrue(MarkedRED)
        Assert.AreEqual(Color.Red, Row(frmMain.livPrograms, "SUTest New").BackColor)
        Assert.AreNotEqual(Color.Red, Row(frmMain.livPrograms, "SUTest Old").BackColor)
        ' The red mark is expected to survive a refresh while MarkedRED stays True.
        frmMain.btnRefresh.PerformClick()
        Assert.AreEqual(Color.Red, Row(frmMain.livPrograms, "SUTest New").BackColor)
        ' A second click clears MarkedRED, and IsNewApp is expected to paint the rows white at
        ' once.
        frmMain.btnMarkNew.PerformClick()
        Assert.AreEqual(Color.White, Row(frmMain.livPrograms, "SUTest New").BackColor)
        frmMain.btnRefresh.PerformClick()
        Assert.AreNotEqual(Color.Red, Row(frmMain.livPrograms, "SUTest New").BackColor)
    End Sub

    <Test()> Public Sub SelectingAProgramShowsItsLinksDetailsAndSize()
        ' HelpLink is the only link set, so the other two links are expected to read "[Not
        ' recorded]". SystemComponent is unset and is expected to show "No".
        AddEntry(KeyNormal, "SUTestDetails", "DisplayName", "SUTest Details", "UninstallString", "true", "HelpLink", "http://help.test",
                 "DisplayVersion", "2.1", "Publisher", "SUTest Soft", "EstimatedSize", 2048)
        Dim frmMain As MainForms = OpenMainForm()
        Dim objRow As ListViewItem = Row(frmMain.livPrograms, "SUTest Details")
        objRow.Selected = True
        ' Processing pending messages lets the selection event fill the labels and details before
        ' the checks run.
        Application.DoEvents()
        Assert.AreEqual({"Help link: http://help.test", "About link: [Not recorded]", "Update link: [Not recorded]"}, {frmMain.lblHelpLink.Text, frmMain.lblAboutLink.Text, frmMain.lblUpdateLink.Text})
        Assert.AreEqual({"Version 2.1", "SystemComponent No", "Publisher SUTest Soft"}, frmMain.livDetails.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text).ToArray)
        ' EstimatedSize 2048 is in KB: 2048 / 1024 = 2, shown as "2.00" MB.
        Assert.AreEqual("2.00", objRow.SubItems(1).Text)
    End Sub

    <Test()> Public Sub UninstallRunsTheCommandAndDropsAnEntryThatIsGone()
        Dim strMarker As String = strTemp & "/uninstalled"
        ' Shell waits for touch to finish, so the marker file proves that the command ran before
        ' the registry check.
        AddEntry(KeyNormal, "SUTestGone", "DisplayName", "SUTest Gone", "UninstallString", "touch " & strMarker)
        Dim frmMain As MainForms = OpenMainForm()
        Row(frmMain.livPrograms, "SUTest Gone").Selected = True
        Using objAnswerer As New DialogAnswerer("Yes")
            ' The uninstaller removes its entry; here the test does so as the question is answered.
            AddHandler objAnswerer.Answering, Sub(strTitle) Registry.LocalMachine.DeleteSubKeyTree(KeyNormal & "\SUTestGone")
            frmMain.btnUninstall.PerformClick()
            Assert.AreEqual({"Uninstall"}, objAnswerer.Titles)
        End Using
        Assert.IsTrue(File.Exists(strMarker))
        Assert.IsNull(Row(frmMain.livPrograms, "SUTest Gone"))
    End Sub

    <Test()> Public Sub UninstallOffersToRemoveAnEntryThatStays()
        ' The command "true" leaves the key in place, so a second Uninstall question offers to
        ' remove it, and the second "Yes" accepts.
        AddEntry(KeyNormal, "SUTestStays", "DisplayName", "SUTest Stays", "UninstallString", "true")
        Dim frmMain As MainForms = OpenMainForm()
        Row(frmMain.livPrograms, "SUTest Stays").Selected = True
        Using objAnswerer As New DialogAnswerer("Yes", "Yes")
            frmMain.btnUninstall.PerformClick()
            Assert.AreEqual({"Uninstall", "Uninstall"}, objAnswerer.Titles)
        End Using
        Assert.IsNull(Registry.LocalMachine.OpenSubKey(KeyNormal & "\SUTestStays"))
        Assert.IsNull(Row(frmMain.livPrograms, "SUTest Stays"))
    End Sub

    ''' <summary>
    ''' GetAppPath: an equal name first, then a shortcut name holding the display name, then a display
    ''' name held in the shortcut name; a shortcut named "install" never. The shortcut's working folder
    ''' becomes the row's folder.
    ''' </summary>
    <Test()> Public Sub ShortcutsAreMatchedByNameInThreePasses()
        For Each strName As String In {"SUTest Alpha", "SUTest Alpha Extra", "SUTest Beta Tool", "SUTest Gamma", "SUTest Delta Install"}
            ' The third argument becomes the shortcut's working folder, which is what column 5 is
            ' expected to show.
            WriteShortcut(StartMenu & "/" & strName & ".lnk", strTemp & "/" & strName & "/app.exe", strTemp & "/" & strName, "")
        Next
        For Each strName As String In {"SUTest Alpha", "SUTest Beta", "SUTest Gamma Suite", "SUTest Delta"}
            AddEntry(KeyNormal, strName.Replace(" ", ""), "DisplayName", strName, "UninstallString", "true")
        Next
        Dim frmMain As MainForms = OpenMainForm()
        ' Alpha matches its own name. Beta is held in "SUTest Beta Tool", "SUTest Gamma" is held
        ' in Gamma Suite, and Delta's only candidate contains "Install", so its folder stays "".
        Assert.AreEqual({strTemp & "/SUTest Alpha", strTemp & "/SUTest Beta Tool", strTemp & "/SUTest Gamma", ""},
                        {"SUTest Alpha", "SUTest Beta", "SUTest Gamma Suite", "SUTest Delta"}.Select(Function(n) Row(frmMain.livPrograms, n).SubItems(5).Text).ToArray)
    End Sub

    <Test()> Public Sub ParDateTurnsYyyyMMddIntoADate()
        Assert.AreEqual({"2026-12-01", "2026-12-01", ""}, {parDate("20261201"), parDate("2026120199"), parDate("")})
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() parDate("2026"))
    End Sub

    ''' <summary>
    ''' EstimatedSize is in KB and the folder total in bytes; both come out in MB.
    ''' </summary>
    <Test()> Public Sub GetAppSizeGivesMegabytesFromTheFolderWhereNoSizeIsRecorded()
        ' The entry has no EstimatedSize, so the size falls back to the folder. 5,242,880 bytes =
        ' 5 × 1024 × 1024 gives "5.00".
        AddEntry(KeyNormal, "SUTestSize", "DisplayName", "SUTest Size")
        Using objFile As FileStream = File.Create(strTemp & "/five.bin")
            objFile.SetLength(5242880)
        End Using
        Dim objUninstaller As New Uninstaller
        Assert.AreEqual("5.00", objUninstaller.GetAppSize(KeyNormal, "SUTestSize", strTemp))
        ' An empty folder path gives "" instead of a size.
        Assert.AreEqual("", objUninstaller.GetAppSize(KeyNormal, "SUTestSize", ""))
    End Sub

End Class
