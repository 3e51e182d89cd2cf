Imports System.IO
Imports System.Linq
Imports Microsoft.Win32
Imports ScbSoftware.Windows.Forms
Imports TaskScheduler

''' <summary>
''' The wizard's jobs, through frmShutDownMain as the program starts it: its checks run first, then
''' the pages are driven with the wizard's own buttons. Tasks get the tests' own names and are deleted.
''' </summary>
<TestFixture()> Public Class WizardTests

    ''' <summary>
    ''' Per-user key holding the trial's first-run date, which StartWizard sets and CloseWizard puts
    ''' back.
    ''' </summary>
    Private Const SuiteKey As String = "Software\Quanoren\Vista Manager"
    ''' <summary>
    ''' Value found before the test, or Nothing, restored in CloseWizard.
    ''' </summary>
    Private objFirstRun As Object
    Private frmWizard As frmShutDownMain
    Private strTemp As String

    <SetUp()> Public Sub StartWizard()
        objFirstRun = Registry.CurrentUser.CreateSubKey(SuiteKey).GetValue("FirstRun")
        ' A first run recorded today gives the full 30 trial days, which the title check expects,
        ' and lets the wizard start rather than end on an expired trial.
        Registry.CurrentUser.CreateSubKey(SuiteKey).SetValue("FirstRun", Format(Date.Today, "yyyy-MM-dd"))
        strTemp = Path.Combine(Path.GetTempPath, "SDTest" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strTemp)
        frmWizard = New frmShutDownMain
        frmWizard.Show()
        ' Lets queued messages run so that the form is fully up before a test drives it.
        Application.DoEvents()
    End Sub

    <TearDown()> Public Sub CloseWizard()
        ' ToList takes a copy, because each Dispose removes the form from Application.OpenForms
        ' while it is being enumerated.
        For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToList
            objForm.Dispose()
        Next
        Using objTasks As New ScheduledTasks
            ' Every task named with the "SDTest" prefix is removed, whichever test made it.
            For Each strName As String In objTasks.GetTaskNames.Where(Function(n) n.StartsWith("SDTest"))
                objTasks.DeleteTask(strName)
            Next
        End Using
        If objFirstRun Is Nothing Then
            Registry.CurrentUser.CreateSubKey(SuiteKey).DeleteValue("FirstRun", False)
        Else
            Registry.CurrentUser.CreateSubKey(SuiteKey).SetValue("FirstRun", objFirstRun)
        End If
        ' Deletes the folder with everything the test put in it.
        Directory.Delete(strTemp, True)
    End Sub

    ''' <summary>
    ''' Presses Back (0), Next (1) or Cancel (2).
    ''' </summary>
    Private Sub Press(ByVal intButton As Integer)
        ' The wizard's buttons are found in the order Back, Next, Cancel among its controls;
        ' DoEvents lets the page-change handlers run before the next step.
        frmWizard.AdvancedWizard1.Controls.OfType(Of Button)()(intButton).PerformClick()
        Application.DoEvents()
    End Sub

    Private Function CurrentPage() As Integer
        ' Index of the visible page; -1 if none is visible.
        Return frmWizard.AdvancedWizard1.WizardPages.FindIndex(Function(p) p.Visible)
    End Function

    ''' <summary>
    ''' Goes from the first page through the task type page (after Choose has set it up) to the
    ''' confirmation page with the schedule that Schedule sets.
    ''' </summary>
    Private Sub CreateTask(ByVal Choose As Action, ByVal Schedule As Action, ByVal strName As String, ByVal ParamArray arrAnswers() As String)
        ' Next goes from page 0 to the task type page, index 2; Choose then sets the task type
        ' there.
        Press(1)
        Choose()
        ' Page 2 goes to the schedule page, 3, where Schedule sets the time.
        Press(1)
        Schedule()
        Press(1)
        ' Page 3 goes to 4, and page 4 goes to the name page, 5, whose name box is filled next.
        Press(1)
        frmWizard.txtTaskName.Text = strName
        Using objAnswerer As New DialogAnswerer(arrAnswers)
            ' The last Next goes to the confirmation page, 6; any dialog it raises, such as the
            ' question for a name in use, takes the given answers.
            Press(1)
        End Using
    End Sub

    Private Shared Function OpenTask(ByVal strName As String) As Task
        Using objTasks As New ScheduledTasks
            ' A name that has no task gives Nothing, which the delete check relies on.
            Return objTasks.OpenTask(strName)
        End Using
    End Function

    <Test()> Public Sub StartShowsTheFirstPageAndTheTrialInTheTitle()
        ' The 30 days follow from the first run being set to today in StartWizard.
        Assert.AreEqual("Auto Shutdown and Reminder 1.0 (Unregistered - 30 days left)", frmWizard.Text)
        Assert.AreEqual(0, CurrentPage)
        Assert.AreEqual("Next >", frmWizard.AdvancedWizard1.Controls.OfType(Of Button)()(1).Text)
    End Sub

    <Test()> Public Sub AShutdownTaskRunsShutDownCommandWithTheActionAndWarningEarlier()
        CreateTask(Sub() frmWizard.RBPoweroff.Checked = True,
                   Sub()
                       frmWizard.radDay.Checked = True
                       frmWizard.DateTimePicker1.Value = Date.Today.AddHours(22)
                   End Sub, "SDTest Shutdown")
        ' Page 6 is the confirmation page, reached only when the task was saved.
        Assert.AreEqual(6, CurrentPage)
        Dim objTask As Task = OpenTask("SDTest Shutdown")
        ' The warning is 180 seconds, i.e. 3 minutes, so a shutdown set for 22:00 is scheduled at
        ' 21:57.
        Assert.AreEqual({"""Power Off"" 180", Application.StartupPath & "\ShutDownCommand.exe", "At 21:57 every day"}, {objTask.Parameters, objTask.ApplicationName, objTask.Triggers(0).ToString})
    End Sub

    <Test()> Public Sub AReminderKeepsItsTextInConfigIniAndRunsForItsDurationPlusSix()
        ' The reminder text is kept in Config.ini next to the program.
        Dim strConfig As String = Path.Combine(Application.StartupPath, "Config.ini")
        CreateTask(Sub()
                       frmWizard.radRemembrancer.Checked = True
                       frmWizard.txtRemembrancer.Text = "Stretch your legs"
                   End Sub, Sub() frmWizard.DateTimePicker1.Value = Now.AddDays(1), "SDTest Reminder")
        Dim objTask As Task = OpenTask("SDTest Reminder")
        ' 00:01:06 is 66 seconds: a one-minute run plus six seconds.
        Assert.AreEqual({"Reminder", "00:01:06"}, {objTask.Parameters, objTask.MaxRunTime.ToString})
        Assert.Contains("Tip=Stretch your legs", File.ReadAllLines(strConfig))
        ' The file is removed so that no later test sees this reminder.
        File.Delete(strConfig)
    End Sub

    <Test()> Public Sub ARunFileTaskRefusesAnEmptyOrMissingFile()
        Press(1)
        frmWizard.radRunApp.Checked = True
        ' One OK answers the error for the empty file box and the other the error for the missing
        ' file.
        Using objAnswerer As New DialogAnswerer("OK", "OK")
            Press(1)
            frmWizard.txtRunApp.Text = strTemp & "/missing.sh"
            Press(1)
            Assert.AreEqual({"Error", "Error"}, objAnswerer.Titles)
        End Using
        ' Both errors keep the wizard on the task type page.
        Assert.AreEqual(2, CurrentPage)
        ' An empty file passes, so only its existence is checked.
        File.WriteAllText(strTemp & "/run.sh", "")
        frmWizard.txtRunApp.Text = strTemp & "/run.sh"
        Press(1)
        Assert.AreEqual(3, CurrentPage)
    End Sub

    <Test()> Public Sub WeeklyAndMonthlySchedulesKeepTheirDaysAndNeedOne()
        CreateTask(Sub() frmWizard.chkTipSTSec.Checked = False,
                   Sub()
                       frmWizard.radWeek.Checked = True
                       ' Item 4 gives Friday in the trigger text, while Monday is already checked,
                       ' as the asserted "Monday, Friday" shows.
                       frmWizard.clbWeekDay.SetItemChecked(4, True)
                       frmWizard.nudWeek.Value = 2
                       frmWizard.DateTimePicker1.Value = Date.Today.AddHours(8)
                   End Sub, "SDTest Weekly")
        ' Goes back to the schedule page to make a second, monthly task from the same wizard.
        frmWizard.AdvancedWizard1.GoToPage(3)
        frmWizard.radMonth.Checked = True
        ' Unchecking item 0, day 1, leaves no day, which must raise one error and keep the
        ' schedule page.
        frmWizard.clbMonthDay.SetItemChecked(0, False)
        Using objAnswerer As New DialogAnswerer("OK")
            Press(1)
            Assert.AreEqual({"Error"}, objAnswerer.Titles)
        End Using
        Assert.AreEqual(3, CurrentPage)
        frmWizard.clbMonthDay.SetItemChecked(0, True)
        ' Item 14 is day 15, so the trigger names days 1 and 15.
        frmWizard.clbMonthDay.SetItemChecked(14, True)
        Press(1)
        Press(1)
        frmWizard.txtTaskName.Text = "SDTest Monthly"
        ' The name is new, so no question is asked and the task is saved.
        Press(1)
        Assert.AreEqual("At 08:00 every 2 week(s) on Monday, Friday", OpenTask("SDTest Weekly").Triggers(0).ToString)
        Assert.AreEqual("At 08:00 on day(s) 1, 15 of every month", OpenTask("SDTest Monthly").Triggers(0).ToString)
    End Sub

    <Test()> Public Sub ANameInUseIsReplacedOnYes()
        ' Sub() Return keeps the default task type and its page settings.
        CreateTask(Sub() Return, Sub() frmWizard.DateTimePicker1.Value = Now.AddDays(1), "SDTest Twice")
        frmWizard.AdvancedWizard1.GoToPage(0)
        ' The same name is answered "No", so the wizard stays on the name page (5) without saving.
        CreateTask(Sub() frmWizard.RBReboot.Checked = True, Sub() frmWizard.DateTimePicker1.Value = Now.AddDays(2), "SDTest Twice", "No")
        Assert.AreEqual(5, CurrentPage)
        Using objAnswerer As New DialogAnswerer("Yes")
            ' Answering "Yes" replaces the task, so its parameters become those of the restart.
            Press(1)
            Assert.AreEqual({"Question"}, objAnswerer.Titles)
        End Using
        Assert.AreEqual(6, CurrentPage)
        Assert.AreEqual("""Restart"" 180", OpenTask("SDTest Twice").Parameters)
    End Sub

    <Test()> Public Sub TheViewPageListsRunsAndDeletesTasks()
        ' The script creates the file "ran", which proves the task was run; vbLf keeps the line
        ' endings the shell expects.
        File.WriteAllText(strTemp & "/run.sh", "#!/bin/sh" & vbLf & "touch " & strTemp & "/ran" & vbLf)
        ' Makes the script executable; with Wait set to True the change is made before the task is
        ' created.
        Shell("chmod +x " & strTemp & "/run.sh", AppWinStyle.Hide, True)
        CreateTask(Sub()
                       frmWizard.radRunApp.Checked = True
                       frmWizard.txtRunApp.Text = strTemp & "/run.sh"
                   End Sub, Sub() frmWizard.DateTimePicker1.Value = Date.Today.AddDays(1).AddHours(9), "SDTest View")
        frmWizard.AdvancedWizard1.GoToPage(0)
        ' RadioButton1 leads to the task list page, index 1.
        frmWizard.RadioButton1.Checked = True
        Press(1)
        Assert.AreEqual(1, CurrentPage)
        Dim objRow As ListViewItem = frmWizard.livTaskList.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "SDTest View")
        ' CStr formats the date the way the list shows it, so the two match in the current
        ' culture.
        Assert.AreEqual({CStr(Date.Today.AddDays(1).AddHours(9)), strTemp & "/run.sh"}, {objRow.SubItems(1).Text, objRow.SubItems(2).Text})
        Assert.Greater(objRow.ImageIndex, 0)
        ' Selecting the row fills the settings label with the trigger's description.
        objRow.Selected = True
        Application.DoEvents()
        StringAssert.StartsWith("At 09:00 on ", frmWizard.lblTaskSettings.Text)
        frmWizard.btnRun.PerformClick()
        ' Polls at most 50 times, 100 ms apart, so the task gets about 5 seconds to run.
        For i As Integer = 1 To 50
            If File.Exists(strTemp & "/ran") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.IsTrue(File.Exists(strTemp & "/ran"))
        Using objAnswerer As New DialogAnswerer("Yes")
            ' The answer "Yes" confirms the deletion.
            frmWizard.btnDelTask.PerformClick()
        End Using
        Assert.IsNull(OpenTask("SDTest View"))
        Assert.IsFalse(frmWizard.livTaskList.Items.Cast(Of ListViewItem).Any(Function(i) i.Text = "SDTest View"))
    End Sub

    <Test()> Public Sub AppShutdownIsHandedOffAndTheWizardCloses()
        frmWizard.radAppShutdown.Checked = True
        Press(1)
        ' Choosing this type and pressing Next closes and disposes the wizard.
        Assert.IsTrue(frmWizard.IsDisposed)
        ' Mono names managed processes after its own binary, so the stand-in is found by its command line.
        Dim strStarted As String = Nothing
        For i As Integer = 1 To 100
            ' Each process's command line is in /proc/<pid>/cmdline; the search is retried up to
            ' 100 times, 100 ms apart.
            strStarted = Directory.GetDirectories("/proc").FirstOrDefault(Function(d) File.Exists(d & "/cmdline") AndAlso File.ReadAllText(d & "/cmdline").Contains("AppShutdown.exe"))
            If strStarted IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.IsNotNull(strStarted)
        ' The folder name is the process ID; killing it stops the started program from outliving
        ' the test.
        Process.GetProcessById(CInt(Path.GetFileName(strStarted))).Kill()
    End Sub

    <Test()> Public Sub CancelClosesAndFinishGoesBackToTheFirstPage()
        frmWizard.AdvancedWizard1.GoToPage(6)
        ' On the last page, the Next button reads "Go to first".
        Assert.AreEqual("Go to first", frmWizard.AdvancedWizard1.Controls.OfType(Of Button)()(1).Text)
        Press(1)
        Assert.AreEqual(0, CurrentPage)
        Assert.AreEqual("Next >", frmWizard.AdvancedWizard1.Controls.OfType(Of Button)()(1).Text)
        ' Next then Back returns to page 0.
        Press(1)
        Press(0)
        Assert.AreEqual(0, CurrentPage)
        ' Cancel closes the wizard, which disposes it.
        Press(2)
        Assert.IsTrue(frmWizard.IsDisposed)
    End Sub

End Class
