' Runs a wizard that lists, runs and deletes scheduled tasks, and creates tasks that shut the
' machine down, show a reminder or run a chosen file. Before the form appears, the constructor
' checks the Windows version, a second running instance, registration and a password, and ends the
' process if any check fails. Each Next click is routed by the current page index: page 0 picks
' the mode, page 2 captures the task kind, page 3 validates and summarises the schedule, page 4
' proposes a name, and page 5 builds and saves the task. Choices are carried forward in form
' fields (strType, strSTType, strInterval, runAppName), so those pages must be passed in order.
' objTS stays open for the form's lifetime and is disposed on close, while objTask is opened and
' closed within single handlers.
Imports VMPCL.MyClsDetermineRegister
Imports TaskScheduler
Imports VMPCL

Public Class frmShutDownMain
    ''' <summary>
    ''' The one scheduler connection shared by every handler; it is disposed in FormClosed, so
    ''' nothing may use it after the form closes.
    ''' </summary>
    Dim objTS As New ScheduledTasks
    ''' <summary>
    ''' Holds whichever task was opened or created most recently; handlers open it, read or write it
    ''' and close it again rather than keeping it between events.
    ''' </summary>
    Dim objTask As Task
    ''' <summary>
    ''' Copied from txtRunApp when page 3 builds its summary; TaskSettings uses this copy, not the
    ''' text box, as the task's application.
    ''' </summary>
    Dim runAppName As String

    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' Runs before the form is shown and may stop the whole process through End.
        InitRegisterPWD()
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: Windows version, then title, then single instance,
    ''' registration and password. Text must be set before the instance check because that message
    ''' is built from it, and each failed check ends the process at once rather than closing the
    ''' form.
    ''' </summary>
    Private Sub InitRegisterPWD()
        If Not DetectWindowsVersion.WindowsVersionOK Then End
        ' With version 3.1 the title is the product name followed by " 3.1"; the unregistered
        ' suffix below is appended to this.
        Text = My.Application.Info.ProductName & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
        If InstanceRunning.prevInstance Then
            MessageBox.Show(Me.Text & " is running!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End
        End If
        Try
            Dim valDetermineRegistered As String
            ' "Expired" ends the program and "Registered" leaves the title alone; any other value
            ' is shown as days left, so "12" gives "(Unregistered - 12 days left)".
            valDetermineRegistered = DetermineRegistered()
            If valDetermineRegistered = "Expired" Then End
            If valDetermineRegistered <> "Registered" Then
                Text = Text & " (Unregistered - " & valDetermineRegistered & " days left)"
            End If
            If Not DeterminePassword.DeterminePWD Then End
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            End
        End Try
        
    End Sub

    Private Sub frmShutDownMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        objTS.Dispose()
    End Sub

#Region "AdvancedWizard1"

    ''' <summary>
    ''' Both buttons are disabled and a wait cursor shown while the page's work runs, then restored.
    ''' A page keeps the user where they are by setting e.AllowPageChange to False, or redirects by
    ''' setting e.NewTabIndex. Page 1 has no case because PageChanged disables Next there.
    ''' </summary>
    Private Sub AdvancedWizard1_Next(ByVal sender As Object, ByVal e As ScbSoftware.Windows.Forms.WizardEventArgs) Handles AdvancedWizard1.Next
        Cursor = Cursors.WaitCursor
        AdvancedWizard1.NextButtonEnabled = False
        AdvancedWizard1.BackButtonEnabled = False
        Select Case e.CurrentTabIndex
            Case 0
                SetCreateOrViewTask(e)
            Case 2
                initShutdownType(e)
            Case 3
                ' The summary is built only when the chosen interval has at least one day ticked;
                ' otherwise DateCondition has already blocked the page change.
                If DateCondition(e) Then initShutdownDate()
            Case 4
                initTaskSettins()
            Case 5
                TaskSettings(e)
        End Select
        AdvancedWizard1.NextButtonEnabled = True
        AdvancedWizard1.BackButtonEnabled = True
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Create jumps straight to page 2, skipping the task list on page 1. App shutdown starts a
    ''' separate program and closes this form. Any other choice shows the existing tasks on page 1.
    ''' </summary>
    Private Sub SetCreateOrViewTask(ByVal e As ScbSoftware.Windows.Forms.WizardEventArgs)
        If radCreateTask.Checked Then
            e.NewTabIndex = 2
        ElseIf radAppShutdown.Checked Then
            ' A relative file name, so it is resolved against the current working directory.
            Process.Start("AppShutdown.exe")
            Me.Close()
        Else
            e.NewTabIndex = 1
            initViewPage()
        End If
        
    End Sub

    Private Sub initViewPage()
        ' Removes images from the end until only index 0 remains, which is the fallback icon for
        ' tasks whose program has none.
        While ImageList1.Images.Count <> 1
            Try
                ImageList1.Images.RemoveAt(ImageList1.Images.Count - 1)
            Catch ex As Exception
            End Try
        End While

        livTaskList.Items.Clear()
        ' Four slots; 0 to 2 take the name, next run time and program of each task, and slot 3
        ' stays Nothing.
        Dim arrItem(3) As String
        Dim objLVI As ListViewItem
        Dim strTaskFile As String
        For Each strTaskFile In objTS.GetTaskNames()
            Dim m_TaskIcon As Icon
            ' Task files end in .job, which is stripped for display and added back wherever a task
            ' is opened by its list text, so "Backup.job" shows as "Backup".
            arrItem(0) = strTaskFile.Replace(".job", "")
            objTask = objTS.OpenTask(strTaskFile)
            arrItem(1) = CStr(objTask.NextRunTime)
            arrItem(2) = objTask.ApplicationName
            objTask.Close()
            objLVI = New ListViewItem(arrItem)
            m_TaskIcon = MyClsIcon.GetDefaultIcon(arrItem(2), MyClsIcon.IconSize.Small, "")
            If Not m_TaskIcon Is Nothing Then
                ImageList1.Images.Add(m_TaskIcon)
                ' The icon was just appended, so its index is Count - 1; with two icons present it
                ' gets index 1.
                objLVI.ImageIndex = ImageList1.Images.Count - 1
            Else
                objLVI.ImageIndex = 0
            End If

            livTaskList.Items.Add(objLVI)
        Next
        ' Selecting the first row raises SelectedIndexChanged, which fills the trigger text and
        ' enables Run and Delete.
        livTaskList.Focus()
        If livTaskList.Items.Count <> 0 Then
            livTaskList.Items(0).Selected = True
        End If
    End Sub

#End Region 'view shchedule task

#Region "livTaskList"
    ''' <summary>
    ''' Buttons are enabled only while a row is selected, which lets the Run and Delete handlers
    ''' read SelectedItems(0) directly. Each trigger's text goes on its own line.
    ''' </summary>
    Private Sub livTaskList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles livTaskList.SelectedIndexChanged
        lblTaskSettings.Text = ""
        Dim m_Trigger As Trigger
        If livTaskList.SelectedItems.Count <> 0 Then
            btnRun.Enabled = True
            btnDelTask.Enabled = True
            objTask = objTS.OpenTask(livTaskList.SelectedItems(0).Text & ".job")
            For Each m_Trigger In objTask.Triggers
                lblTaskSettings.Text &= m_Trigger.ToString & Environment.NewLine
            Next
            objTask.Close()
        Else
            btnRun.Enabled = False
            btnDelTask.Enabled = False
        End If

    End Sub

    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Try
            ' The task file is found again from the row text plus ".job", the reverse of the
            ' stripping in initViewPage.
            objTask = objTS.OpenTask(livTaskList.SelectedItems(0).Text & ".job")
            Application.DoEvents()
            objTask.Run()
            objTask.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDelTask_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelTask.Click
        ' Deletes only after Yes. The row is then handled by ListViewMoveToNext.DeleteMoveToNext,
        ' and the list is not reloaded from the scheduler.
        If MessageBox.Show("Are you sure to delete the [" & livTaskList.SelectedItems(0).Text & "] scheduled task?", "Warnning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            Try
                objTS.DeleteTask(livTaskList.SelectedItems(0).Text & ".job")
                Application.DoEvents()
                ListViewMoveToNext.DeleteMoveToNext(livTaskList)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

#End Region

#Region "ShutdownType"
    ''' <summary>
    ''' Set on page 2 to one of three literals, which initShutdownDate, initTaskSettins and
    ''' TaskSettings compare by exact text.
    ''' </summary>
    Private strType As String
    ''' <summary>
    ''' The text of the checked shutdown-type radio button; TaskSettings passes it in quotes as the
    ''' helper program's first argument.
    ''' </summary>
    Private strSTType As String

    ''' <summary>
    ''' Only the Run File choice is validated: the path must be non-empty and must exist, otherwise
    ''' the page stays and the box gets focus. A reminder writes its tip text to Config.ini in the
    ''' startup folder at this step, before any task exists.
    ''' </summary>
    Private Sub initShutdownType(ByVal e As ScbSoftware.Windows.Forms.WizardEventArgs)
        If radST.Checked Then
            strType = "Shutdown"
            strSTType = GetRadinButtonChecked(grbShutdownType)
        ElseIf radRemembrancer.Checked Then
            strType = "Reminder"
            MyClsAccessINI.INIWrite(Application.StartupPath & "\Config.ini", "Remembrancer", "Tip", txtRemembrancer.Text)
        Else
            strType = "Run File"
            If txtRunApp.Text = "" Then
                e.AllowPageChange = False
                MessageBox.Show("Please choose or fill in a file to run!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRunApp.Focus()
                Exit Sub
            ElseIf Not IO.File.Exists(txtRunApp.Text) Then
                e.AllowPageChange = False
                MessageBox.Show("The specified file does not exist!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRunApp.SelectAll()
                txtRunApp.Focus()
                Exit Sub
            End If
        End If
        ' Ticks the first weekday and the first month day every time this page passes, so the
        ' schedule page starts with a valid selection; earlier ticks are kept.
        clbWeekDay.SetItemChecked(0, True)
        clbMonthDay.SetItemChecked(0, True)
    End Sub

    ''' <summary>
    ''' Shared by all three type radios, so only the matching group is enabled. The checkbox
    ''' handlers are then re-run so the inner controls follow their checkboxes once the group is
    ''' enabled again.
    ''' </summary>
    Private Sub radST_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radST.CheckedChanged, radRemembrancer.CheckedChanged, radRunApp.CheckedChanged
        grbShutdownType.Enabled = radST.Checked
        grbRemembrancer.Enabled = radRemembrancer.Checked
        grbRunApp.Enabled = radRunApp.Checked
        If Me.grbRemembrancer.Enabled Then chkEnableRemain_CheckedChanged(sender, e)
        If Me.grbShutdownType.Enabled Then chkTipSTSec_CheckedChanged(sender, e)
    End Sub

    Private Sub chkEnableRemain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableRemain.CheckedChanged
        nudRemainSecond.Enabled = chkEnableRemain.Checked
        Label13.Enabled = chkEnableRemain.Checked
    End Sub

    Private Sub chkTipSTSec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTipSTSec.CheckedChanged
        nudTipSTSec.Enabled = chkTipSTSec.Checked
        Label11.Enabled = chkTipSTSec.Checked
    End Sub

    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        OpenFileDialog1.Filter = "Execute File(*.exe)|*.exe|All Files(*.*)|*.*"
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtRunApp.Text = OpenFileDialog1.FileName
        End If
    End Sub

#End Region

#Region "ShutdownDate"
    ''' <summary>
    ''' The text of the checked interval radio. It is read on page 3 and later decides which trigger
    ''' TaskSettings adds on page 5.
    ''' </summary>
    Private strInterval As String

    ''' <summary>
    ''' Blocks the page only for Every Week or Every Month with no day ticked; every other interval
    ''' returns True.
    ''' </summary>
    Private Function DateCondition(ByVal e As ScbSoftware.Windows.Forms.WizardEventArgs) As Boolean
        strInterval = GetRadinButtonChecked(grbInterval)
        Select Case strInterval
            Case "Every Week"
                If clbWeekDay.CheckedItems.Count = 0 Then
                    MessageBox.Show("Select the day(s) of the week!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    e.AllowPageChange = False
                    Return False
                End If
            Case "Every Month"
                If clbMonthDay.CheckedItems.Count = 0 Then
                    MessageBox.Show("Select the day(s) of the month!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    e.AllowPageChange = False
                    Return False
                End If
        End Select
        Return True
    End Function

    Private Sub initShutdownDate()
        lblType.Text = "Task type: " & strType
        If strType = "Shutdown" Then
            lblShutdownType.Text = "Shutdown type: " & strSTType
            lblShutdownType.Visible = True
        ElseIf strType = "Reminder" Then
            lblShutdownType.Visible = False
        Else
            lblShutdownType.Text = "Run File: " & txtRunApp.Text
            lblShutdownType.Visible = True
            runAppName = txtRunApp.Text
        End If
        strInterval = GetRadinButtonChecked(grbInterval)
        lblDateSettings.Text = strInterval & "; "
        Dim strWeekDay As String
        Dim strMonthDay As String
        Select Case strInterval
            Case "Run Once"
                ' Run Once shows the full date and time; the recurring intervals show only the
                ' time, because their triggers use only the hour and minute.
                lblDateSettings.Text &= DateTimePicker1.Value
            Case "Every Day"
                lblDateSettings.Text &= DateTimePicker1.Value.ToShortTimeString
            Case "Every Week"
                lblDateSettings.Text &= "Every " & nudWeek.Value & " Week; " & Environment.NewLine
                For Each strWeekDay In clbWeekDay.CheckedItems
                    lblDateSettings.Text &= strWeekDay & "; "
                Next
                lblDateSettings.Text &= Environment.NewLine & DateTimePicker1.Value.ToShortTimeString
            Case "Every Month"
                lblDateSettings.Text &= ""
                For Each strMonthDay In clbMonthDay.CheckedItems
                    ' Each ticked month day is listed with the word appended, so 15 shows as
                    ' "15Day; ".
                    lblDateSettings.Text &= strMonthDay & "Day; "
                Next
                lblDateSettings.Text &= Environment.NewLine & DateTimePicker1.Value.ToShortTimeString
        End Select

    End Sub

    ''' <summary>
    ''' Run Once uses the drop-down calendar with a date. Recurring intervals show only hours and
    ''' minutes in up-down mode, yet the picker's Value still carries a date, which TaskSettings
    ''' compares when a warning crosses midnight.
    ''' </summary>
    Private Sub radRunOnce_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radRunOnce.CheckedChanged, radDay.CheckedChanged, radWeek.CheckedChanged, radMonth.CheckedChanged
        If radRunOnce.Checked Then
            DateTimePicker1.CustomFormat = "yyyy-MM-dd HH:mm"
            DateTimePicker1.ShowUpDown = False
            nudWeek.Enabled = False
            clbWeekDay.Enabled = False
            clbMonthDay.Enabled = False
        ElseIf radDay.Checked Then
            DateTimePicker1.CustomFormat = "HH:mm"
            DateTimePicker1.ShowUpDown = True
            nudWeek.Enabled = False
            clbWeekDay.Enabled = False
            clbMonthDay.Enabled = False
        ElseIf radWeek.Checked Then
            DateTimePicker1.CustomFormat = "HH:mm"
            DateTimePicker1.ShowUpDown = True
            nudWeek.Enabled = True
            clbWeekDay.Enabled = True
            clbMonthDay.Enabled = False
        ElseIf radMonth.Checked Then
            DateTimePicker1.CustomFormat = "HH:mm"
            DateTimePicker1.ShowUpDown = True
            nudWeek.Enabled = False
            clbWeekDay.Enabled = False
            clbMonthDay.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Walks the group's controls in collection order and returns the Text of the first checked
    ''' radio button. Any other kind of control fails the implicit cast and is skipped by the empty
    ''' Catch. With nothing checked it returns "", which matches no Case in the callers.
    ''' </summary>
    Private Function GetRadinButtonChecked(ByVal GroupboxName As GroupBox) As String
        Dim rdbtn As RadioButton
        For Each c As Control In GroupboxName.Controls
            Try
                rdbtn = c
                If rdbtn.Checked Then
                    Return rdbtn.Text
                End If
            Catch ex As Exception

            End Try
        Next
        Return ""
    End Function

#End Region

#Region "Task Settings"
    ''' <summary>
    ''' Proposes a default name from strType; the user may change it before pressing Next.
    ''' </summary>
    Private Sub initTaskSettins()
        If strType = "Shutdown" Then
            txtTaskName.Text = "Vista Manager - Auto Shutdown"
        ElseIf strType = "Reminder" Then
            txtTaskName.Text = "Vista Manager - Auto Reminder"
        Else
            txtTaskName.Text = "Vista Manager - Run File"
        End If
    End Sub

    ''' <summary>
    ''' Runs in this order: check the name, make sure the scheduler service runs, create the task
    ''' (replacing a same-named one on request), set its program and arguments, set the account, add
    ''' one trigger, then save. Any failure keeps the user on this page.
    ''' </summary>
    Private Sub TaskSettings(ByVal e As ScbSoftware.Windows.Forms.WizardEventArgs)
        Dim strTaskName As String
        strTaskName = txtTaskName.Text
        If strTaskName = "" Then
            e.AllowPageChange = False
            MessageBox.Show("Please type the task name!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtTaskName.Focus()
            Exit Sub
        ElseIf Not EnableTaskScheduler() Then
            e.AllowPageChange = False
            MessageBox.Show("Unable to start Task Scheduler service!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            ' CreateTask throws ArgumentException where a task by the name already exists.
            objTask = objTS.CreateTask(strTaskName)
        Catch ex As ArgumentException
            If MessageBox.Show("A task with the name already exists, click Yes to replace original task, click No to rename current task name.", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' The replace path deletes and recreates the task under the same plain name.
                objTS.DeleteTask(strTaskName)
                Application.DoEvents()
                objTask = objTS.CreateTask(strTaskName)
            Else
                e.AllowPageChange = False
                Me.Cursor = Cursors.Default
                txtTaskName.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            ' Any other failure, such as denied access, is shown and the page stays.
            e.AllowPageChange = False
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' Starts as the chosen time; only the shutdown warning below moves it.
        Dim datRun As Date = DateTimePicker1.Value
        If strType = "Shutdown" Then
            If chkTipSTSec.Checked Then
                ' The trigger is moved earlier by the warning time so the warning ends at the
                ' chosen time; 22:00 with 180 seconds gives 21:57. The picker keeps the chosen
                ' time, so a retry or a later task is not moved again.
                datRun = DateTimePicker1.Value.Subtract(TimeSpan.FromSeconds(nudTipSTSec.Value))
                ' A type text T with 180 seconds gives the arguments "T" 180; without the warning
                ' only "T" is passed.
                objTask.Parameters = """" & strSTType & """ " & nudTipSTSec.Value
            Else
                objTask.Parameters = """" & strSTType & """"
            End If
            ' Shutdown and reminder both run the same helper program in the startup folder and are
            ' told apart by their arguments.
            objTask.ApplicationName = Application.StartupPath & "\ShutDownCommand.exe"
        ElseIf strType = "Reminder" Then
            objTask.Parameters = "Reminder"
            ' MaxRunTime is the reminder's seconds plus 6; 60 seconds gives 66.
            If chkEnableRemain.Checked Then objTask.MaxRunTime = New TimeSpan((nudRemainSecond.Value + 6) * TimeSpan.TicksPerSecond)
            objTask.ApplicationName = Application.StartupPath & "\ShutDownCommand.exe"
        Else
            ' A Run File task gets no Parameters, only the program path saved on page 3.
            objTask.ApplicationName = runAppName
        End If
        Try
            ' The task runs as the current user, domain\name, with no password, and only while that
            ' user is logged on.
            objTask.Flags = TaskFlags.RunOnlyIfLoggedOn
            objTask.SetAccountInformation(Environment.UserDomainName & "\" & Environment.UserName, Nothing)
            Dim m_WeekDays As DaysOfTheWeek
            ' Byte loop counter; m_WeekDays starts with no day flags and gains one flag per ticked
            ' item.
            Dim m_Week As Byte

            Select Case strInterval
                Case "Run Once"
                    objTask.Triggers.Add(New RunOnceTrigger(datRun))
                Case "Every Day"
                    ' Only the hour and minute of datRun are used, so a date moved back by the
                    ' warning has no effect here.
                    objTask.Triggers.Add(New DailyTrigger(datRun.Hour, datRun.Minute))
                Case "Every Week"
                    For m_Week = 0 To clbWeekDay.CheckedItems.Count - 1
                        ' getDayOfTheWeeks returns the enum's default for unknown text, which adds
                        ' nothing to the combined flags.
                        m_WeekDays = m_WeekDays Or (getDayOfTheWeeks(clbWeekDay.CheckedItems(m_Week)))
                    Next
                    ' A warning that reaches back over midnight moves each day back one too:
                    ' Monday 00:01 less 180 seconds is Sunday 23:58, and Sunday becomes Saturday.
                    If datRun.Date < DateTimePicker1.Value.Date Then m_WeekDays = (m_WeekDays >> 1) Or ((m_WeekDays And DaysOfTheWeek.Sunday) << 6)
                    ' nudWeek.Value is the week interval, so 2 fires every other week on the
                    ' chosen days.
                    objTask.Triggers.Add(New WeeklyTrigger(datRun.Hour, datRun.Minute, m_WeekDays, nudWeek.Value))
                Case "Every Month"
                    Dim MonthDay() As Integer
                    Dim m_MonthDay As Byte
                    For m_MonthDay = 0 To clbMonthDay.CheckedItems.Count - 1
                        ' Grows the array by one per ticked day. DateCondition has already
                        ' required at least one day, so MonthDay is never left Nothing here.
                        ReDim Preserve MonthDay(m_MonthDay)
                        ' The item is converted implicitly to an Integer day number.
                        MonthDay(m_MonthDay) = clbMonthDay.CheckedItems(m_MonthDay)
                        ' Likewise each day moves back one, but for day 1: a month's trigger names no
                        ' last day of the month before.
                        If datRun.Date < DateTimePicker1.Value.Date AndAlso MonthDay(m_MonthDay) > 1 Then MonthDay(m_MonthDay) -= 1
                    Next
                    objTask.Triggers.Add(New MonthlyTrigger(datRun.Hour, datRun.Minute, MonthDay))
            End Select
            ' Nothing reaches the scheduler until Save; Close then releases the task.
            objTask.Save()
            objTask.Close()
        Catch ex As Exception
            e.AllowPageChange = False
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Deletes the half-built task so a retry under the same name does not hit the
            ' already-exists prompt.
            objTS.DeleteTask(strTaskName)
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Maps the English weekday text of the clbWeekDay items to flags. Any other text falls
    ''' through, so the function returns the enum's default value.
    ''' </summary>
    Private Function getDayOfTheWeeks(ByVal WeekDay As String) As DaysOfTheWeek
        Select Case WeekDay
            Case "Monday"
                Return DaysOfTheWeek.Monday
            Case "Tuesday"
                Return DaysOfTheWeek.Tuesday
            Case "Wednesday"
                Return DaysOfTheWeek.Wednesday
            Case "Thursday"
                Return DaysOfTheWeek.Thursday
            Case "Friday"
                Return DaysOfTheWeek.Friday
            Case "Saturday"
                Return DaysOfTheWeek.Saturday
            Case "Sunday"
                Return DaysOfTheWeek.Sunday
        End Select
    End Function

#End Region

    Private Sub AdvancedWizard1_PageChanged(ByVal sender As Object, ByVal e As ScbSoftware.Windows.Forms.PageChangedEventArgs) Handles AdvancedWizard1.PageChanged
        ' The task list on page 1 has no next step, so Next is disabled there.
        If e.TabIndex = 1 Then
            AdvancedWizard1.NextButtonEnabled = False
        Else
            AdvancedWizard1.NextButtonEnabled = True
        End If
        ' On the last page Finish is relabelled, and the Finish handler returns to page 0 so
        ' another task can be made.
        If e.TabIndex = AdvancedWizard1.WizardPages.Count - 1 Then
            AdvancedWizard1.FinishButtonText = "Go to first"
        End If
    End Sub

    Private Sub AdvancedWizard1_Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdvancedWizard1.Cancel
        ' Closing raises FormClosed, which disposes the scheduler connection.
        Me.Close()
    End Sub

    Private Sub AdvancedWizard1_Finish(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdvancedWizard1.Finish
        AdvancedWizard1.GoToPage(0)
    End Sub
End Class
