' Stand-in for the TaskScheduler library, which wraps the Windows Task Scheduler; neither can be had
' here. It does the work itself: tasks are kept as "name.job" files in one folder per user, so a
' later start lists them, NextRunTime is worked out from the triggers and the clock, and Run starts
' the task's program now. Nothing runs a task at its time: there is no scheduler service.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Namespace TaskScheduler

    <Flags()> Public Enum DaysOfTheWeek As Short
        Sunday = 1
        Monday = 2
        Tuesday = 4
        Wednesday = 8
        Thursday = 16
        Friday = 32
        Saturday = 64
    End Enum

    <Flags()> Public Enum TaskFlags
        RunOnlyIfLoggedOn = &H2000
    End Enum

    Public Module TaskSchedulerService

        ''' <summary>
        ''' The folder that holds this user's tasks.
        ''' </summary>
        Friend Function TaskFolder() As String
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Tasks")
        End Function

        ''' <summary>
        ''' Stands in for starting the Task Scheduler service: True when the task folder can be used.
        ''' </summary>
        Public Function EnableTaskScheduler() As Boolean
            Try
                Directory.CreateDirectory(TaskFolder)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Module

    ''' <summary>
    ''' The tasks of this user. A name is taken with or without ".job".
    ''' </summary>
    Public Class ScheduledTasks
        Implements IDisposable

        Private Shared Function JobFile(ByVal Name As String) As String
            If Name.EndsWith(".job", StringComparison.OrdinalIgnoreCase) Then Name = Name.Substring(0, Name.Length - 4)
            Return Path.Combine(TaskFolder, Name & ".job")
        End Function

        ''' <summary>
        ''' "name.job" for each task, in name order.
        ''' </summary>
        Public Function GetTaskNames() As String()
            If Not Directory.Exists(TaskFolder) Then Return New String() {}
            Dim arrNames() As String = Directory.GetFiles(TaskFolder, "*.job")
            For i As Integer = 0 To arrNames.Length - 1
                arrNames(i) = Path.GetFileName(arrNames(i))
            Next
            Array.Sort(arrNames, StringComparer.OrdinalIgnoreCase)
            Return arrNames
        End Function

        ''' <summary>
        ''' The saved task, or Nothing where there is none by that name.
        ''' </summary>
        Public Function OpenTask(ByVal Name As String) As Task
            If Not File.Exists(JobFile(Name)) Then Return Nothing
            Using objStream As FileStream = File.OpenRead(JobFile(Name))
                Return CType(New BinaryFormatter().Deserialize(objStream), Task)
            End Using
        End Function

        ''' <summary>
        ''' A new task, kept once it is saved. Throws where a task by that name exists.
        ''' </summary>
        Public Function CreateTask(ByVal Name As String) As Task
            If File.Exists(JobFile(Name)) Then Throw New ArgumentException("The task """ & Name & """ already exists.")
            Return New Task(JobFile(Name))
        End Function

        ''' <summary>
        ''' False where there is no task by that name.
        ''' </summary>
        Public Function DeleteTask(ByVal Name As String) As Boolean
            If Not File.Exists(JobFile(Name)) Then Return False
            File.Delete(JobFile(Name))
            Return True
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    <Serializable()> Public Class Task

        Private ReadOnly strFile As String
        Private strAccount As String = ""

        Public Property ApplicationName() As String = ""
        Public Property Parameters() As String = ""
        Public Property Flags() As TaskFlags
        Public Property MaxRunTime() As TimeSpan = TimeSpan.FromHours(72)
        Public ReadOnly Property Triggers() As New List(Of Trigger)

        Friend Sub New(ByVal JobFile As String)
            strFile = JobFile
        End Sub

        ''' <summary>
        ''' The account the task runs as; the password is not kept.
        ''' </summary>
        Public Sub SetAccountInformation(ByVal AccountName As String, ByVal Password As String)
            strAccount = AccountName
        End Sub

        ''' <summary>
        ''' The earliest time after now at which a trigger fires; Date.MinValue where none will.
        ''' </summary>
        Public ReadOnly Property NextRunTime() As Date
            Get
                Dim datNext As Date = Date.MinValue, datNow As Date = Now
                For Each objTrigger As Trigger In Triggers
                    Dim datRun As Date? = objTrigger.NextRun(datNow)
                    If datRun.HasValue AndAlso (datNext = Date.MinValue OrElse datRun.Value < datNext) Then datNext = datRun.Value
                Next
                Return datNext
            End Get
        End Property

        Public Sub Save()
            Using objStream As FileStream = File.Create(strFile)
                Call New BinaryFormatter().Serialize(objStream, Me)
            End Using
        End Sub

        ''' <summary>
        ''' Nothing is held open between calls.
        ''' </summary>
        Public Sub Close()
        End Sub

        ''' <summary>
        ''' Starts the task's program with its parameters now.
        ''' </summary>
        Public Sub Run()
            Process.Start(ApplicationName, Parameters)
        End Sub

    End Class

    <Serializable()> Public MustInherit Class Trigger

        Protected ReadOnly intHour, intMinute As Integer
        ''' <summary>
        ''' The day the trigger was made; every-N-weeks counts from its week.
        ''' </summary>
        Protected ReadOnly datBegin As Date = Date.Today

        Protected Sub New(ByVal Hour As Integer, ByVal Minute As Integer)
            intHour = Hour
            intMinute = Minute
        End Sub

        ''' <summary>
        ''' The first time after From at which the trigger fires, or Nothing where it never will.
        ''' </summary>
        Friend MustOverride Function NextRun(ByVal From As Date) As Date?

        ''' <summary>
        ''' The first of the next Span days, From's day included, whose trigger time is after From
        ''' and that Fits.
        ''' </summary>
        Protected Function FirstDay(ByVal From As Date, ByVal Span As Integer, ByVal Fits As Func(Of Date, Boolean)) As Date?
            For i As Integer = 0 To Span
                Dim datRun As Date = From.Date.AddDays(i).AddHours(intHour).AddMinutes(intMinute)
                If datRun > From AndAlso Fits(datRun) Then Return datRun
            Next
            Return Nothing
        End Function

        Protected ReadOnly Property TimeText() As String
            Get
                Return "At " & intHour.ToString("00") & ":" & intMinute.ToString("00")
            End Get
        End Property

    End Class

    <Serializable()> Public Class RunOnceTrigger
        Inherits Trigger

        Private ReadOnly datRun As Date

        Public Sub New(ByVal RunTime As Date)
            MyBase.New(RunTime.Hour, RunTime.Minute)
            datRun = RunTime
        End Sub

        Friend Overrides Function NextRun(ByVal From As Date) As Date?
            If datRun > From Then Return datRun
            Return Nothing
        End Function

        Public Overrides Function ToString() As String
            Return TimeText & " on " & datRun.ToString("yyyy-MM-dd") & ", once"
        End Function

    End Class

    <Serializable()> Public Class DailyTrigger
        Inherits Trigger

        Public Sub New(ByVal Hour As Integer, ByVal Minute As Integer)
            MyBase.New(Hour, Minute)
        End Sub

        Friend Overrides Function NextRun(ByVal From As Date) As Date?
            Return FirstDay(From, 1, Function(d) True)
        End Function

        Public Overrides Function ToString() As String
            Return TimeText & " every day"
        End Function

    End Class

    <Serializable()> Public Class WeeklyTrigger
        Inherits Trigger

        Private ReadOnly enuDays As DaysOfTheWeek
        Private ReadOnly intWeeks As Integer

        Public Sub New(ByVal Hour As Integer, ByVal Minute As Integer, ByVal Days As DaysOfTheWeek, ByVal WeeksInterval As Integer)
            MyBase.New(Hour, Minute)
            enuDays = Days
            intWeeks = WeeksInterval
        End Sub

        Friend Overrides Function NextRun(ByVal From As Date) As Date?
            ' Weeks run Sunday to Saturday and are counted from the week of the trigger's first day.
            Dim datFirstWeek As Date = datBegin.AddDays(-datBegin.DayOfWeek)
            Return FirstDay(From, 7 * intWeeks + 7, Function(d) (enuDays And CType(1 << d.DayOfWeek, DaysOfTheWeek)) <> 0 AndAlso ((d.Date - datFirstWeek).Days \ 7) Mod intWeeks = 0)
        End Function

        Public Overrides Function ToString() As String
            Return TimeText & " every " & intWeeks & " week(s) on " & enuDays.ToString
        End Function

    End Class

    <Serializable()> Public Class MonthlyTrigger
        Inherits Trigger

        Private ReadOnly arrDays() As Integer

        Public Sub New(ByVal Hour As Integer, ByVal Minute As Integer, ByVal DaysOfMonth() As Integer)
            MyBase.New(Hour, Minute)
            arrDays = DaysOfMonth
        End Sub

        Friend Overrides Function NextRun(ByVal From As Date) As Date?
            Return FirstDay(From, 62, Function(d) Array.IndexOf(arrDays, d.Day) >= 0)
        End Function

        Public Overrides Function ToString() As String
            Return TimeText & " on day(s) " & String.Join(", ", arrDays) & " of every month"
        End Function

    End Class

End Namespace
