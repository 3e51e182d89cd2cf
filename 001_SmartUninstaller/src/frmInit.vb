''' <summary>
''' Form whose constructor only builds its controls through InitializeComponent.
''' </summary>
Public Class frmInit

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
