' Stand-in for Windows's registry editor (regedit.exe), which does not exist here. It does the real
' work on the registry that Mono keeps:
'   regedit /e FILE   exports every key and value of HKEY_LOCAL_MACHINE and HKEY_CURRENT_USER to FILE
'                     as a .reg file ("Windows Registry Editor Version 5.00", UTF-16 text)
'   regedit /s FILE   imports such a file: [KEY] and [-KEY] lines, "name"= or @= values, "-" to delete
' Values are written as "string", dword:, or the format's hex: and hex(N): forms for other kinds.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports Microsoft.Win32

''' <summary>
''' Dispatches on the first argument: /e writes the header and then walks HKEY_LOCAL_MACHINE and
''' HKEY_CURRENT_USER recursively through ExportKey, and /s passes the file to ImportFile, which
''' makes each [KEY] line the current key and sets or deletes the values listed under it.
''' </summary>
Module Regedit

    Private Const Header As String = "Windows Registry Editor Version 5.00"

    Function Main(ByVal args() As String) As Integer
        ' With fewer than two arguments the real regedit opens its window; this stub prints a
        ' usage line and returns 1 instead.
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: regedit /e FILE | regedit /s FILE")
            Return 1
        End If
        Select Case args(0).ToLower
            Case "/e"
                Using objWriter As New StreamWriter(args(1), False, Encoding.Unicode)
                    objWriter.WriteLine(Header)
                    ' A whole-registry export from the real regedit also covers HKEY_CLASSES_ROOT,
                    ' HKEY_USERS and HKEY_CURRENT_CONFIG; this stub writes only these two roots.
                    ExportKey(objWriter, Registry.LocalMachine, "HKEY_LOCAL_MACHINE")
                    ExportKey(objWriter, Registry.CurrentUser, "HKEY_CURRENT_USER")
                End Using
            Case "/s"
                ImportFile(args(1))
            Case Else
                Return 1
        End Select
        Return 0
    End Function

    Private Sub ExportKey(ByVal objWriter As TextWriter, ByVal objKey As RegistryKey, ByVal strPath As String)
        objWriter.WriteLine()
        objWriter.WriteLine("[" & strPath & "]")
        For Each strName As String In objKey.GetValueNames
            Dim strLabel As String = If(strName = "", "@", Quote(strName))
            objWriter.WriteLine(strLabel & "=" & ValueText(objKey, strName))
        Next
        For Each strSub As String In objKey.GetSubKeyNames
            Using objSub As RegistryKey = objKey.OpenSubKey(strSub)
                If objSub IsNot Nothing Then ExportKey(objWriter, objSub, strPath & "\" & strSub)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' The text after "=" for one value, by its kind.
    ''' </summary>
    Private Function ValueText(ByVal objKey As RegistryKey, ByVal strName As String) As String
        Dim objValue As Object = objKey.GetValue(strName, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames)
        Select Case objKey.GetValueKind(strName)
            Case RegistryValueKind.String
                Return Quote(CStr(objValue))
            Case RegistryValueKind.DWord
                Return "dword:" & CInt(objValue).ToString("x8")
            Case RegistryValueKind.QWord
                Return "hex(b):" & HexList(BitConverter.GetBytes(CLng(objValue)))
            Case RegistryValueKind.ExpandString
                Return "hex(2):" & HexList(Encoding.Unicode.GetBytes(CStr(objValue) & ChrW(0)))
            Case RegistryValueKind.MultiString
                Return "hex(7):" & HexList(Encoding.Unicode.GetBytes(String.Join(ChrW(0), CType(objValue, String())) & ChrW(0) & ChrW(0)))
            Case Else
                Return "hex:" & HexList(CType(objValue, Byte()))
        End Select
    End Function

    Private Function Quote(ByVal strText As String) As String
        Return """" & strText.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    Private Function HexList(ByVal bytValue() As Byte) As String
        ' The real regedit breaks long hex lists over several lines ending in a backslash; this
        ' stub writes each list on one line, though ImportFile still joins such continued lines.
        Return BitConverter.ToString(bytValue).Replace("-", ",").ToLower
    End Function

    Private Sub ImportFile(ByVal strFile As String)
        Dim objKey As RegistryKey = Nothing
        Dim strLine As String = ""
        For Each strPart As String In File.ReadAllLines(strFile)
            ' A line ending in "\" goes on in the next one.
            strLine &= strPart.Trim
            If strLine.EndsWith("\") AndAlso Not strLine.StartsWith("[") Then
                strLine = strLine.Substring(0, strLine.Length - 1)
                Continue For
            End If
            If strLine.StartsWith("[-") AndAlso strLine.EndsWith("]") Then
                Dim strPath As String = strLine.Substring(2, strLine.Length - 3)
                RootOf(strPath).DeleteSubKeyTree(SubPathOf(strPath), False)
                objKey = Nothing
            ElseIf strLine.StartsWith("[") AndAlso strLine.EndsWith("]") Then
                Dim strPath As String = strLine.Substring(1, strLine.Length - 2)
                objKey = If(SubPathOf(strPath) = "", RootOf(strPath), RootOf(strPath).CreateSubKey(SubPathOf(strPath)))
            ElseIf objKey IsNot Nothing AndAlso (strLine.StartsWith("""") OrElse strLine.StartsWith("@=")) Then
                Dim intPos As Integer = 1
                Dim strName As String = ""
                If strLine.StartsWith("""") Then strName = ReadQuoted(strLine, intPos)
                ImportValue(objKey, strName, strLine.Substring(intPos + 1))
            End If
            strLine = ""
        Next
    End Sub

    ''' <summary>
    ''' Reads the quoted text that starts after the quote at intPos - 1, and leaves intPos on the
    ''' character after the closing quote.
    ''' </summary>
    Private Function ReadQuoted(ByVal strLine As String, ByRef intPos As Integer) As String
        Dim objText As New StringBuilder
        Do While intPos < strLine.Length AndAlso strLine(intPos) <> """"c
            If strLine(intPos) = "\"c AndAlso intPos + 1 < strLine.Length Then intPos += 1
            objText.Append(strLine(intPos))
            intPos += 1
        Loop
        intPos += 1
        Return objText.ToString
    End Function

    Private Sub ImportValue(ByVal objKey As RegistryKey, ByVal strName As String, ByVal strData As String)
        If strData = "-" Then
            objKey.DeleteValue(strName, False)
        ElseIf strData.StartsWith("""") Then
            objKey.SetValue(strName, ReadQuoted(strData, 1), RegistryValueKind.String)
        ElseIf strData.StartsWith("dword:") Then
            objKey.SetValue(strName, BitConverter.ToInt32(BitConverter.GetBytes(Convert.ToUInt32(strData.Substring(6), 16)), 0), RegistryValueKind.DWord)
        ElseIf strData.StartsWith("hex") Then
            Dim strKind As String = strData.Substring(0, strData.IndexOf(":"c))
            Dim strBytes As String = strData.Substring(strKind.Length + 1)
            Dim lstBytes As New List(Of Byte)
            For Each strByte As String In strBytes.Split(","c)
                If strByte.Trim <> "" Then lstBytes.Add(Convert.ToByte(strByte.Trim, 16))
            Next
            Dim bytValue() As Byte = lstBytes.ToArray
            Select Case strKind.ToLower
                Case "hex(2)"
                    objKey.SetValue(strName, Encoding.Unicode.GetString(bytValue).TrimEnd(ChrW(0)), RegistryValueKind.ExpandString)
                Case "hex(7)"
                    objKey.SetValue(strName, Encoding.Unicode.GetString(bytValue).TrimEnd(ChrW(0)).Split(ChrW(0)), RegistryValueKind.MultiString)
                Case "hex(b)"
                    objKey.SetValue(strName, BitConverter.ToInt64(bytValue, 0), RegistryValueKind.QWord)
                Case "hex(4)"
                    objKey.SetValue(strName, BitConverter.ToInt32(bytValue, 0), RegistryValueKind.DWord)
                Case Else
                    objKey.SetValue(strName, bytValue, RegistryValueKind.Binary)
            End Select
        End If
    End Sub

    Private Function RootOf(ByVal strPath As String) As RegistryKey
        Select Case strPath.Split("\"c)(0).ToUpper
            Case "HKEY_LOCAL_MACHINE" : Return Registry.LocalMachine
            Case "HKEY_CURRENT_USER" : Return Registry.CurrentUser
            Case "HKEY_CLASSES_ROOT" : Return Registry.ClassesRoot
            Case "HKEY_USERS" : Return Registry.Users
            Case Else : Return Registry.CurrentConfig
        End Select
    End Function

    Private Function SubPathOf(ByVal strPath As String) As String
        Dim intSlash As Integer = strPath.IndexOf("\"c)
        If intSlash < 0 Then Return ""
        Return strPath.Substring(intSlash + 1)
    End Function

End Module
