Imports System.Threading

' ====================================================================================
'   MILLITIMER - raises MilliTimerElapsed every Interval ms on a background thread
' ====================================================================================
Public Class MilliTimer

    Public Event MilliTimerElapsed()

    ' Milliseconds; a new value holds from the next wait on.
    Public Property Interval As Int32

    Private mThread As Thread
    Private ReadOnly mStopped As New ManualResetEvent(False)

    Public Sub New(ByVal ms As Int32)
        Interval = ms
    End Sub

    Public Sub Start()
        If mThread IsNot Nothing Then Exit Sub
        mStopped.Reset()
        mThread = New Thread(AddressOf Run)
        mThread.IsBackground = True
        mThread.Start()
    End Sub

    Private Sub Run()
        ' WaitOne returns True as soon as Stop is called, so no event is raised after it.
        Do Until mStopped.WaitOne(Interval)
            RaiseEvent MilliTimerElapsed()
        Loop
    End Sub

    ' Returns when the thread has ended. A handler may be waiting in Invoke for the thread
    ' that calls Stop, so that thread keeps processing its messages while it waits.
    Public Sub [Stop]()
        If mThread Is Nothing Then Exit Sub
        mStopped.Set()
        Do Until mThread.Join(10)
            Application.DoEvents()
        Loop
        mThread = Nothing
    End Sub

End Class
