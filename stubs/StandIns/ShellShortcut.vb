' Stand-in for the clsShortcut library's ShellShortcut, which wraps the Windows shell's IShellLink
' and can't be had here. It reads the .lnk file itself (the Shell Link binary file format): the
' target path, the working folder and the icon file. Every value is "" for "" or a missing file.
Imports System.IO
Imports System.Text

Namespace clsShortcut

    Public Class ShellShortcut

        Private Const HasLinkTargetIDList As Integer = &H1
        Private Const HasLinkInfo As Integer = &H2
        Private Const IsUnicode As Integer = &H80

        Public ReadOnly Property Path() As String = ""
        Public ReadOnly Property WorkingDirectory() As String = ""
        Public ReadOnly Property IconPath() As String = ""

        Public Sub New(ByVal LinkFile As String)
            If LinkFile = "" OrElse Not File.Exists(LinkFile) Then Return
            Dim bytLink() As Byte = File.ReadAllBytes(LinkFile)
            If bytLink.Length < &H4C OrElse BitConverter.ToInt32(bytLink, 0) <> &H4C Then Return
            Dim intFlags As Integer = BitConverter.ToInt32(bytLink, &H14)
            Dim intPos As Integer = &H4C
            If (intFlags And HasLinkTargetIDList) <> 0 Then intPos += 2 + BitConverter.ToUInt16(bytLink, intPos)
            If (intFlags And HasLinkInfo) <> 0 Then
                ' LinkInfo holds the local base path and a common suffix, in ANSI and, with a longer
                ' header, in Unicode too.
                Dim intHeaderSize As Integer = BitConverter.ToInt32(bytLink, intPos + 4)
                If (BitConverter.ToInt32(bytLink, intPos + 8) And 1) <> 0 Then
                    If intHeaderSize >= &H24 Then
                        _Path = ReadZ(bytLink, intPos + BitConverter.ToInt32(bytLink, intPos + 28), True) & ReadZ(bytLink, intPos + BitConverter.ToInt32(bytLink, intPos + 32), True)
                    Else
                        _Path = ReadZ(bytLink, intPos + BitConverter.ToInt32(bytLink, intPos + 16), False) & ReadZ(bytLink, intPos + BitConverter.ToInt32(bytLink, intPos + 24), False)
                    End If
                End If
                intPos += BitConverter.ToInt32(bytLink, intPos)
            End If
            ' The strings follow in a fixed order, each present only where its flag (bits 2 to 6) is set.
            Dim blnUnicode As Boolean = (intFlags And IsUnicode) <> 0
            Dim strRelative As String = ""
            For intBit As Integer = 2 To 6
                If (intFlags And (1 << intBit)) = 0 Then Continue For
                Dim intChars As Integer = BitConverter.ToUInt16(bytLink, intPos)
                Dim intBytes As Integer = If(blnUnicode, intChars * 2, intChars)
                Dim strValue As String = If(blnUnicode, Encoding.Unicode, Encoding.Default).GetString(bytLink, intPos + 2, intBytes)
                intPos += 2 + intBytes
                Select Case intBit
                    Case 3 : strRelative = strValue
                    Case 4 : _WorkingDirectory = strValue
                    Case 6 : _IconPath = strValue
                End Select
            Next
            If _Path = "" AndAlso strRelative <> "" Then _Path = IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(LinkFile), strRelative))
        End Sub

        ''' <summary>
        ''' A zero-terminated string at that offset.
        ''' </summary>
        Private Shared Function ReadZ(ByVal bytLink() As Byte, ByVal intStart As Integer, ByVal blnUnicode As Boolean) As String
            Dim intEnd As Integer = intStart
            Dim intStep As Integer = If(blnUnicode, 2, 1)
            Do While intEnd + intStep <= bytLink.Length AndAlso (bytLink(intEnd) <> 0 OrElse (blnUnicode AndAlso bytLink(intEnd + 1) <> 0))
                intEnd += intStep
            Loop
            Return If(blnUnicode, Encoding.Unicode, Encoding.Default).GetString(bytLink, intStart, intEnd - intStart)
        End Function

    End Class

End Namespace
