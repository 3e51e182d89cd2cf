''' <summary>
''' Reads and writes "key=value" lines under "[section]" headers in an INI text file.
''' </summary>
Public Class MyClsAccessINI

    ''' <summary>
    ''' Sets the key in that section, replacing its old value. The file, the section and the key are
    ''' created where missing. Section and key names ignore case.
    ''' </summary>
    Public Shared Sub INIWrite(ByVal INIFile As String, ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim lstLines As New List(Of String)
        If IO.File.Exists(INIFile) Then lstLines.AddRange(IO.File.ReadAllLines(INIFile))
        Dim i As Integer = lstLines.FindIndex(Function(l) l.Trim.Equals("[" & Section & "]", StringComparison.OrdinalIgnoreCase))
        If i < 0 Then
            lstLines.Add("[" & Section & "]")
            lstLines.Add(Key & "=" & Value)
        Else
            i += 1
            ' Looks through the section's lines, up to the next header or the end of the file.
            Do While i < lstLines.Count AndAlso Not lstLines(i).Trim.StartsWith("[")
                If lstLines(i).Split("="c)(0).Trim.Equals(Key, StringComparison.OrdinalIgnoreCase) Then Exit Do
                i += 1
            Loop
            If i < lstLines.Count AndAlso Not lstLines(i).Trim.StartsWith("[") Then
                lstLines(i) = Key & "=" & Value
            Else
                lstLines.Insert(i, Key & "=" & Value)
            End If
        End If
        IO.File.WriteAllLines(INIFile, lstLines.ToArray)
    End Sub

End Class
