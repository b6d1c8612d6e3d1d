' The jobs of the scheduler (Form1.SchedulerStart): RegisterJob keeps each job it loads, KillAllBackupThreads ends
' them before a run starts or stops.
Public Module JobController
    Private ReadOnly jobs As New List(Of Object)

    Public Sub RegisterJob(job As Object)
        SyncLock jobs
            jobs.Add(job)
        End SyncLock
    End Sub

    Public Sub KillAllBackupThreads()
        SyncLock jobs
            jobs.Clear()
        End SyncLock
    End Sub
End Module
