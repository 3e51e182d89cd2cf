Imports System.IO
Imports Microsoft.Win32
Imports TaskScheduler
Imports VMPCL

''' <summary>
''' The rules that the wizard's start and tasks rest on: the trial, Config.ini and task times.
''' </summary>
<TestFixture()> Public Class RulesTests

    ''' <summary>
    ''' Per-user key where the trial's first-run date is kept; the tests hold their own copy of the
    ''' path.
    ''' </summary>
    Private Const SuiteKey As String = "Software\Quanoren\Vista Manager"
    ''' <summary>
    ''' Value found before the test, or Nothing where there was none, so teardown can leave the
    ''' registry as it found it.
    ''' </summary>
    Private objFirstRun As Object

    <SetUp()> Public Sub KeepFirstRun()
        ' CreateSubKey also makes the key where it is missing, so the tests below can open it.
        objFirstRun = Registry.CurrentUser.CreateSubKey(SuiteKey).GetValue("FirstRun")
    End Sub

    <TearDown()> Public Sub PutBackFirstRun()
        If objFirstRun Is Nothing Then
            ' Deleting rather than writing Nothing leaves no value where none existed before the
            ' test.
            Registry.CurrentUser.CreateSubKey(SuiteKey).DeleteValue("FirstRun", False)
        Else
            Registry.CurrentUser.CreateSubKey(SuiteKey).SetValue("FirstRun", objFirstRun)
        End If
    End Sub

    Private Shared Function DaysLeftAfter(ByVal intDays As Integer) As String
        ' Records the first run as intDays before today, in yyyy-MM-dd form; a negative count
        ' gives a future date.
        Registry.CurrentUser.CreateSubKey(SuiteKey).SetValue("FirstRun", Format(Date.Today.AddDays(-intDays), "yyyy-MM-dd"))
        Return MyClsDetermineRegister.DetermineRegistered()
    End Function

    <Test()> Public Sub TheTrialCountsThirtyDaysFromTheRecordedFirstRun()
        Registry.CurrentUser.CreateSubKey(SuiteKey).DeleteValue("FirstRun", False)
        ' With no FirstRun recorded, the check writes today's date (asserted below) and reports
        ' the full 30 days.
        Assert.AreEqual("30", MyClsDetermineRegister.DetermineRegistered())
        Assert.AreEqual(Format(Date.Today, "yyyy-MM-dd"), Registry.CurrentUser.OpenSubKey(SuiteKey).GetValue("FirstRun"))
        ' Traced: 10 days used leaves 20, 29 days leaves 1, 30 days is expired, and a first run
        ' dated tomorrow (-1) counts as expired as well.
        Assert.AreEqual({"20", "1", "Expired", "Expired"}, {DaysLeftAfter(10), DaysLeftAfter(29), DaysLeftAfter(30), DaysLeftAfter(-1)})
    End Sub

    <Test()> Public Sub AnExpiredTrialEndsTheProgram()
        ' A first run 31 days ago puts the trial past its end.
        DaysLeftAfter(31)
        ' The program reads the registry from Mono's files, which this process writes on Flush.
        Registry.CurrentUser.OpenSubKey(SuiteKey).Flush()
        ' UseShellExecute = False starts mono directly, and the working directory lets it find
        ' Shutdown.exe.
        Using objProgram As Process = Process.Start(New ProcessStartInfo("mono", "Shutdown.exe") With {.UseShellExecute = False, .WorkingDirectory = TestContext.CurrentContext.TestDirectory})
            ' WaitForExit returns False if the program is still running after 60 seconds, so
            ' passing means it ended by itself.
            Assert.IsTrue(objProgram.WaitForExit(60000))
        End Using
    End Sub

    <Test()> Public Sub INIWriteCreatesTheFileAndSectionAndReplacesAKey()
        Dim strFile As String = Path.Combine(Path.GetTempPath, "SDTest" & Guid.NewGuid.ToString("N") & ".ini")
        MyClsAccessINI.INIWrite(strFile, "Remembrancer", "Tip", "one")
        MyClsAccessINI.INIWrite(strFile, "Other", "A", "1")
        ' The lower-case section name still updates [Remembrancer], so sections are matched
        ' ignoring case, and Tip is replaced in place.
        MyClsAccessINI.INIWrite(strFile, "remembrancer", "Tip", "two")
        ' A new key goes at the end of its own section, before [Other].
        MyClsAccessINI.INIWrite(strFile, "Remembrancer", "New", "x")
        Assert.AreEqual({"[Remembrancer]", "Tip=two", "New=x", "[Other]", "A=1"}, File.ReadAllLines(strFile))
        File.Delete(strFile)
    End Sub

    ''' <summary>
    ''' Each kind of trigger set to fire tomorrow at 10:00, and every other week from today.
    ''' </summary>
    <Test()> Public Sub NextRunTimeFollowsEachKindOfTrigger()
        Dim datTomorrow As Date = Date.Today.AddDays(1).AddHours(10)
        Dim datToday As Date = Date.Today.AddHours(10)
        Using objTasks As New ScheduledTasks
            ' Creates a task with the given trigger and returns the next time it would run.
            Dim NextRun = Function(objTrigger As Trigger) As Date
                              Dim objTask As Task = objTasks.CreateTask("SDTest Next")
                              objTask.Triggers.Add(objTrigger)
                              Return objTask.NextRunTime
                          End Function
            Assert.AreEqual(datTomorrow, NextRun(New RunOnceTrigger(datTomorrow)))
            ' A run-once time already past gives Date.MinValue, meaning no next run.
            Assert.AreEqual(Date.MinValue, NextRun(New RunOnceTrigger(Now.AddMinutes(-1))))
            ' A daily 10:00 trigger fires today if 10:00 is still ahead, otherwise tomorrow.
            Assert.AreEqual(If(datToday > Now, datToday, datTomorrow), NextRun(New DailyTrigger(10, 0)))
            ' Each day is a bit at position DayOfWeek: Sunday is 0, giving 1, and Wednesday is 3,
            ' giving 8.
            Assert.AreEqual(datTomorrow, NextRun(New WeeklyTrigger(10, 0, CType(1 << datTomorrow.DayOfWeek, DaysOfTheWeek), 1)))
            ' An interval of 2 skips a week, so once 10:00 today has passed the next run is 14
            ' days later, not 7.
            Assert.AreEqual(If(datToday > Now, datToday, datToday.AddDays(14)), NextRun(New WeeklyTrigger(10, 0, CType(1 << datToday.DayOfWeek, DaysOfTheWeek), 2)))
            ' The monthly trigger lists tomorrow's day of the month, so it next fires tomorrow.
            Assert.AreEqual(datTomorrow, NextRun(New MonthlyTrigger(10, 0, {datTomorrow.Day})))
        End Using
    End Sub

End Class
