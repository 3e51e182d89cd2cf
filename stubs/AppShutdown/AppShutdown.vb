' Stand-in for the suite's AppShutdown.exe (shutdown based on the running application state), which
' is not part of this repository: it only says that it was started.
Imports System.Windows.Forms

Module AppShutdown

    Sub Main()
        MessageBox.Show("AppShutdown stand-in: started.", "AppShutdown")
    End Sub

End Module
