' Stand-in for Windows's file browser (explorer.exe), which does not exist here: it prints the folder
' or file that it was asked to show ("/e, FOLDER" or "/e, /select, FILE") and exits.
Module Explorer

    Sub Main(ByVal args() As String)
        Dim strTarget As String = String.Join(" ", args).Replace("/e,", "").Replace("/select,", "").Trim
        Console.WriteLine("explorer stand-in: asked to show " & strTarget)
    End Sub

End Module
