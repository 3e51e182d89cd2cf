''' <summary>
''' A plain progress window: a line of text, a progress bar and a Cancel button.
''' </summary>
Public Class ProgressDialog
    Inherits Form

    Private ReadOnly lblText As New Label
    Private ReadOnly pgbProgress As New ProgressBar
    Private WithEvents btnCancel As New Button
    Private blnCancelled As Boolean

    ''' <summary>
    ''' The shell animation the caller asks for; this dialog shows its progress bar instead.
    ''' </summary>
    Public Property ProgressAnimation() As Integer

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(380, 106)
        lblText.SetBounds(12, 12, 356, 20)
        pgbProgress.SetBounds(12, 40, 356, 20)
        btnCancel.SetBounds(293, 72, 75, 24)
        btnCancel.Text = "Cancel"
        Controls.AddRange(New Control() {lblText, pgbProgress, btnCancel})
    End Sub

    ''' <summary>
    ''' Shows the dialog with that title and text; the parent window handle is not used.
    ''' </summary>
    Public Overloads Sub Show(ByVal hWndParent As Integer, ByVal Title As String, ByVal Message As String)
        Text = Title
        lblText.Text = Message
        Show()
    End Sub

    ''' <summary>
    ''' Shows the text and Completed of Total on the bar, and returns True once Cancel has been pressed.
    ''' </summary>
    Public Function UpdateProgress(ByVal Completed As Integer, ByVal Total As Integer, ByVal Message As String) As Boolean
        lblText.Text = Message
        pgbProgress.Maximum = Total
        pgbProgress.Value = Math.Min(Completed, Total)
        Application.DoEvents()
        Return blnCancelled
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        blnCancelled = True
    End Sub

End Class
