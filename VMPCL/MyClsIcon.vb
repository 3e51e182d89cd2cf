Imports System.IO

''' <summary>
''' Icons of files: one icon out of an .ico, .exe or .dll file, and a file's associated icon.
''' </summary>
Public Class MyClsIcon

    Public Enum IconSize
        Large
        Small
    End Enum

    Private Const RT_ICON As Integer = 3
    Private Const RT_GROUP_ICON As Integer = 14

    ''' <summary>
    ''' The icon with that index in the file: an .ico file holds index 0 only; in an .exe or .dll the
    ''' index counts the icon groups in resource order, and a negative index names a group's
    ''' resource ID. Nothing where the file has no such icon or can't be read.
    ''' </summary>
    Public Shared Function ExtractIcons(ByVal FileName As String, ByVal IconIndex As Integer) As Icon
        Try
            Dim bytFile() As Byte = File.ReadAllBytes(FileName)
            If Path.GetExtension(FileName).ToLower = ".ico" Then
                If IconIndex <> 0 Then Return Nothing
                Return New Icon(New MemoryStream(bytFile))
            End If
            Dim lstGroups As List(Of KeyValuePair(Of Integer, Byte())) = ReadResources(bytFile, RT_GROUP_ICON)
            Dim bytGroup() As Byte = Nothing
            If IconIndex >= 0 Then
                If IconIndex < lstGroups.Count Then bytGroup = lstGroups(IconIndex).Value
            Else
                bytGroup = lstGroups.Find(Function(g) g.Key = -IconIndex).Value
            End If
            If bytGroup Is Nothing Then Return Nothing
            Dim lstImages As List(Of KeyValuePair(Of Integer, Byte())) = ReadResources(bytFile, RT_ICON)
            ' The group's 14-byte entries become an .ico file's 16-byte entries, followed by the images.
            Dim intCount As Integer = BitConverter.ToUInt16(bytGroup, 4)
            Dim objIco As New MemoryStream, objWriter As New BinaryWriter(objIco), lstData As New List(Of Byte())
            objWriter.Write(bytGroup, 0, 6)
            Dim intOffset As Integer = 6 + 16 * intCount
            For i As Integer = 0 To intCount - 1
                Dim intEntry As Integer = 6 + 14 * i, intID As Integer = BitConverter.ToUInt16(bytGroup, intEntry + 12)
                Dim bytImage() As Byte = lstImages.Find(Function(m) m.Key = intID).Value
                If bytImage Is Nothing Then Return Nothing
                objWriter.Write(bytGroup, intEntry, 8)
                objWriter.Write(bytImage.Length)
                objWriter.Write(intOffset)
                intOffset += bytImage.Length
                lstData.Add(bytImage)
            Next
            For Each bytImage As Byte() In lstData
                objWriter.Write(bytImage)
            Next
            Return New Icon(New MemoryStream(objIco.ToArray))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The resources of one type in a PE file, as (ID, data) in directory order; named entries get
    ''' ID 0. Empty where the file has no resource section.
    ''' </summary>
    Private Shared Function ReadResources(ByVal bytFile() As Byte, ByVal intType As Integer) As List(Of KeyValuePair(Of Integer, Byte()))
        Dim lstResult As New List(Of KeyValuePair(Of Integer, Byte()))
        Dim intPE As Integer = BitConverter.ToInt32(bytFile, &H3C)
        If BitConverter.ToUInt32(bytFile, intPE) <> &H4550 Then Return lstResult
        Dim intSections As Integer = BitConverter.ToUInt16(bytFile, intPE + 6)
        Dim intOptional As Integer = intPE + 24
        Dim intDataDir As Integer = intOptional + If(BitConverter.ToUInt16(bytFile, intOptional) = &H20B, 112, 96)
        Dim intResRVA As Integer = BitConverter.ToInt32(bytFile, intDataDir + 2 * 8)
        If intResRVA = 0 Then Return lstResult
        Dim intSectionTable As Integer = intOptional + BitConverter.ToUInt16(bytFile, intPE + 20)
        ' Turns a relative virtual address into a file offset through the section table.
        Dim RvaToOffset = Function(intRVA As Integer) As Integer
                              For s As Integer = 0 To intSections - 1
                                  Dim intHeader As Integer = intSectionTable + 40 * s
                                  Dim intVA As Integer = BitConverter.ToInt32(bytFile, intHeader + 12)
                                  Dim intSize As Integer = Math.Max(BitConverter.ToInt32(bytFile, intHeader + 8), BitConverter.ToInt32(bytFile, intHeader + 16))
                                  If intRVA >= intVA AndAlso intRVA < intVA + intSize Then Return intRVA - intVA + BitConverter.ToInt32(bytFile, intHeader + 20)
                              Next
                              Return -1
                          End Function
        Dim intRoot As Integer = RvaToOffset(intResRVA)
        If intRoot < 0 Then Return lstResult
        For Each objType As KeyValuePair(Of Integer, Integer) In DirectoryEntries(bytFile, intRoot, 0)
            If objType.Key <> intType Then Continue For
            For Each objName As KeyValuePair(Of Integer, Integer) In DirectoryEntries(bytFile, intRoot, objType.Value)
                ' The first language of each resource is taken.
                Dim intLeaf As Integer = intRoot + DirectoryEntries(bytFile, intRoot, objName.Value)(0).Value
                Dim intData As Integer = RvaToOffset(BitConverter.ToInt32(bytFile, intLeaf))
                Dim bytData(BitConverter.ToInt32(bytFile, intLeaf + 4) - 1) As Byte
                Array.Copy(bytFile, intData, bytData, 0, bytData.Length)
                lstResult.Add(New KeyValuePair(Of Integer, Byte())(objName.Key, bytData))
            Next
        Next
        Return lstResult
    End Function

    ''' <summary>
    ''' The entries of the resource directory at that offset in the resource section, as (ID, offset
    ''' of what each points to in the section); named entries get ID 0.
    ''' </summary>
    Private Shared Function DirectoryEntries(ByVal bytFile() As Byte, ByVal intRoot As Integer, ByVal intDirectory As Integer) As List(Of KeyValuePair(Of Integer, Integer))
        Dim lstEntries As New List(Of KeyValuePair(Of Integer, Integer))
        intDirectory += intRoot
        Dim intCount As Integer = CInt(BitConverter.ToUInt16(bytFile, intDirectory + 12)) + BitConverter.ToUInt16(bytFile, intDirectory + 14)
        For i As Integer = 0 To intCount - 1
            Dim intName As Integer = BitConverter.ToInt32(bytFile, intDirectory + 16 + 8 * i)
            Dim intTarget As Integer = BitConverter.ToInt32(bytFile, intDirectory + 20 + 8 * i) And &H7FFFFFFF
            lstEntries.Add(New KeyValuePair(Of Integer, Integer)(If(intName < 0, 0, intName), intTarget))
        Next
        Return lstEntries
    End Function

    ''' <summary>
    ''' The file's associated icon, 16 x 16 where Small is asked for. Where the file does not exist,
    ''' DefaultFile's icon is given instead, and Nothing where that is "" or missing too.
    ''' </summary>
    Public Shared Function GetDefaultIcon(ByVal FileName As String, Optional ByVal Size As IconSize = IconSize.Large, Optional ByVal DefaultFile As String = "") As Icon
        If Not File.Exists(FileName) Then FileName = DefaultFile
        If Not File.Exists(FileName) Then Return Nothing
        Dim objIcon As Icon = Icon.ExtractAssociatedIcon(FileName)
        If Size = IconSize.Small Then objIcon = New Icon(objIcon, SystemInformation.SmallIconSize)
        Return objIcon
    End Function

End Class
