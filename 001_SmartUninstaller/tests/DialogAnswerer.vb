Imports System.Collections.Generic
Imports System.Linq

''' <summary>
''' Answers, in order, the modal dialogs that the code under test opens, as a user would: each answer
''' names the button to press ("Yes", "OK", "Save", "Cancel"), after a file name to type into a file
''' dialog where one follows a "|" ("Save|/tmp/backup.reg"). It records each dialog's title, and
''' closes a dialog that no answer is left for, so that a test fails instead of hanging.
''' </summary>
Friend Class DialogAnswerer
    Implements IDisposable

    Private WithEvents tmrPoll As New Timer With {.Interval = 100}
    Private ReadOnly queAnswers As Queue(Of String)
    Public ReadOnly Titles As New List(Of String)
    ''' <summary>
    ''' Raised with a dialog's title just before it is answered.
    ''' </summary>
    Public Event Answering(ByVal Title As String)

    Public Sub New(ByVal ParamArray Answers() As String)
        queAnswers = New Queue(Of String)(Answers)
        tmrPoll.Start()
    End Sub

    Private Sub tmrPoll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrPoll.Tick
        Dim objDialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If objDialog Is Nothing Then Return
        Titles.Add(objDialog.Text)
        If queAnswers.Count = 0 Then
            objDialog.Close()
            Return
        End If
        Dim arrAnswer() As String = queAnswers.Dequeue.Split("|"c)
        RaiseEvent Answering(objDialog.Text)
        Dim lstControls As New List(Of Control)
        Collect(objDialog, lstControls)
        Try
            If arrAnswer.Length > 1 Then
                lstControls.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = arrAnswer(1)
            End If
            lstControls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = arrAnswer(0)).PerformClick()
        Catch ex As InvalidOperationException
            Titles.Add("no " & arrAnswer(0) & " in " & objDialog.Text)
            objDialog.Close()
        End Try
    End Sub

    Private Shared Sub Collect(ByVal objParent As Control, ByVal lstControls As List(Of Control))
        For Each objChild As Control In objParent.Controls
            lstControls.Add(objChild)
            Collect(objChild, lstControls)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrPoll.Dispose()
    End Sub

End Class
