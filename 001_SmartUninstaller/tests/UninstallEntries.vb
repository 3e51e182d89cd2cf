Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Text
Imports Microsoft.Win32

''' <summary>
''' Set-up shared by the SmartUninstaller tests: the Uninstall keys, uninstall entries under the
''' tests' own key names, a Start Menu under a temporary %ProgramData%, and the per-user settings put
''' back afterwards.
''' </summary>
Public MustInherit Class UninstallEntries

    Protected Const KeyNormal As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
    Protected Const KeyWow32 As String = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall"
    Protected strTemp As String
    Private ReadOnly lstKeys As New List(Of String)
    Private blnHotFix, blnMarked As Boolean

    <SetUp()> Public Sub CreateEntriesFolder()
        ' Both Uninstall keys, as every 64-bit Windows has them.
        Registry.LocalMachine.CreateSubKey(KeyNormal).Dispose()
        Registry.LocalMachine.CreateSubKey(KeyWow32).Dispose()
        strTemp = Path.Combine(Path.GetTempPath, "SUTest" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(StartMenu)
        Environment.SetEnvironmentVariable("ProgramData", strTemp)
        blnHotFix = NoShowHotFix
        blnMarked = MarkedRED
        NoShowHotFix = False
        MarkedRED = False
        If File.Exists(LogFile) Then File.Delete(LogFile)
    End Sub

    <TearDown()> Public Sub RemoveEntries()
        For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToList
            objForm.Dispose()
        Next
        For Each strKey As String In lstKeys
            Registry.LocalMachine.DeleteSubKeyTree(strKey, False)
        Next
        lstKeys.Clear()
        NoShowHotFix = blnHotFix
        MarkedRED = blnMarked
        If File.Exists(LogFile) Then File.Delete(LogFile)
        Directory.Delete(strTemp, True)
    End Sub

    Protected ReadOnly Property StartMenu() As String
        Get
            Return strTemp & "/Microsoft/Windows/Start Menu/Programs"
        End Get
    End Property

    ''' <summary>
    ''' Writes an uninstall entry from name, value pairs.
    ''' </summary>
    Protected Sub AddEntry(ByVal strLocation As String, ByVal strSubKey As String, ByVal ParamArray arrValues() As Object)
        Using objKey As RegistryKey = Registry.LocalMachine.CreateSubKey(strLocation & "\" & strSubKey)
            For i As Integer = 0 To arrValues.Length - 1 Step 2
                objKey.SetValue(CStr(arrValues(i)), arrValues(i + 1))
            Next
        End Using
        lstKeys.Add(strLocation & "\" & strSubKey)
    End Sub

    ''' <summary>
    ''' Opens the main window as the program does, which lists the entries.
    ''' </summary>
    Friend Function OpenMainForm() As MainForms
        Dim frmMain As New MainForms
        frmMain.Show()
        Application.DoEvents()
        Return frmMain
    End Function

    Protected Shared Function Row(ByVal livList As ListView, ByVal strName As String) As ListViewItem
        Return livList.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) i.Text = strName)
    End Function

    ''' <summary>
    ''' Writes a .lnk file (Shell Link format) with a local target path, working folder and icon file.
    ''' </summary>
    Protected Shared Sub WriteShortcut(ByVal strFile As String, ByVal strTarget As String, ByVal strWorkingDir As String, ByVal strIcon As String)
        Dim objStream As New MemoryStream, objWriter As New BinaryWriter(objStream)
        objWriter.Write(&H4C) : objWriter.Write(New Byte(15) {}) : objWriter.Write(&H2 Or &H10 Or &H40 Or &H80)
        objWriter.Write(New Byte(&H4C - 25) {})
        Dim bytPath() As Byte = Encoding.Default.GetBytes(strTarget & ChrW(0))
        ' LinkInfo: a 28-byte header, a 17-byte volume ID, the local base path and an empty suffix.
        objWriter.Write(28 + 17 + bytPath.Length + 1) : objWriter.Write(28) : objWriter.Write(1) : objWriter.Write(28)
        objWriter.Write(28 + 17) : objWriter.Write(0) : objWriter.Write(28 + 17 + bytPath.Length)
        objWriter.Write(New Byte() {17, 0, 0, 0, 3, 0, 0, 0, 0, 0, 0, 0, 16, 0, 0, 0, 0})
        objWriter.Write(bytPath) : objWriter.Write(CByte(0))
        For Each strText As String In New String() {strWorkingDir, strIcon}
            objWriter.Write(CShort(strText.Length)) : objWriter.Write(Encoding.Unicode.GetBytes(strText))
        Next
        Directory.CreateDirectory(Path.GetDirectoryName(strFile))
        File.WriteAllBytes(strFile, objStream.ToArray)
    End Sub

End Class
