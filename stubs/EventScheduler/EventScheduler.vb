' Stand-in for the EventScheduler library, which no registry serves: an interval schedule that
' raises OnTrigger at its first run time and then every interval while now lies between from and to.
' OnTrigger is raised on the thread that added the schedule, posted to the SynchronizationContext that
' was current in Scheduler.AddSchedule (a Windows Forms program's UI thread); with none, on a timer thread.
Imports System.Collections.Generic
Imports System.Threading

Namespace EventScheduler

    Public Class IntervalSchedule
        Public Event OnTrigger(ByVal scheduleName As String)

        Private ReadOnly _Name As String
        Private ReadOnly _FirstRun As Date
        Private ReadOnly _IntervalSeconds As Integer
        Private ReadOnly _From As TimeSpan
        Private ReadOnly _To As TimeSpan
        Private _Timer As Timer
        Private _Context As SynchronizationContext

        ''' <summary>
        ''' From and To hold absolute times as ticks, as the callers build them with New TimeSpan(Now.Ticks).
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal firstRun As Date, ByVal intervalSeconds As Integer, ByVal fromTime As TimeSpan, ByVal toTime As TimeSpan)
            _Name = name
            _FirstRun = firstRun
            _IntervalSeconds = intervalSeconds
            _From = fromTime
            _To = toTime
        End Sub

        Friend Sub Start()
            _Context = SynchronizationContext.Current
            Dim due As Long = Math.Max(0, CLng((_FirstRun - Date.Now).TotalMilliseconds))
            Dim period As Long = If(_IntervalSeconds > 0, _IntervalSeconds * 1000L, Timeout.Infinite)
            _Timer = New Timer(AddressOf Tick, Nothing, due, period)
        End Sub

        Private Sub Tick(ByVal state As Object)
            If _Context Is Nothing Then
                Raise(Nothing)
            Else
                _Context.Post(AddressOf Raise, Nothing)
            End If
        End Sub

        Private Sub Raise(ByVal state As Object)
            Dim nowTicks As Long = Date.Now.Ticks
            If nowTicks >= _From.Ticks AndAlso nowTicks <= _To.Ticks Then
                RaiseEvent OnTrigger(_Name)
            End If
        End Sub
    End Class

    Public Class Scheduler
        ' Started schedules are kept here so that their timers live as long as the program.
        Private Shared ReadOnly Schedules As New List(Of IntervalSchedule)

        Public Shared Sub AddSchedule(ByVal schedule As IntervalSchedule)
            SyncLock Schedules
                Schedules.Add(schedule)
            End SyncLock
            schedule.Start()
        End Sub
    End Class

End Namespace
