Imports System.Threading
Imports DorlaVik.Pribevel

' The rules that the jobs rest on.
Public Class Rules

    <Fact>
    Public Sub Slots_NaNAndOutOfRangeReadZero_WritesOutOfRangeAreDropped()
        ' NaN is stored as is; ReadSlot_NoNan returns 0 for it.
        Slots.WriteSlot(5, Single.NaN)
        Assert.Equal(0.0F, Slots.ReadSlot_NoNan(5))
        ' 999 is the last valid index, at byte offset 3996.
        Slots.WriteSlot(999, 3.5F)
        Assert.Equal(3.5F, Slots.ReadSlot_NoNan(999))
        ' Both writes are dropped and both reads return 0, so nothing touches memory beyond the
        ' 4000 bytes.
        Slots.WriteSlot(1000, 1)
        Slots.WriteSlot(-1, 1)
        Assert.Equal(0.0F, Slots.ReadSlot_NoNan(1000))
        Assert.Equal(0.0F, Slots.ReadSlot_NoNan(-1))
    End Sub

    <Fact>
    Public Sub MilliTimer_RaisesOnItsOwnThread_NoneAfterStop()
        ' Built with 100 ms, but Run reads Interval on each wait, so 1 ms holds from the start.
        Dim t As New MilliTimer(100)
        Dim count As Int32
        Dim threadId As Int32 = -1
        AddHandler t.MilliTimerElapsed, Sub()
                                            threadId = Thread.CurrentThread.ManagedThreadId
                                            Interlocked.Increment(count)
                                        End Sub
        t.Interval = 1
        t.Start()
        Assert.True(WaitFor(Function() count >= 5))
        ' Stop joins the thread before it returns, so the count taken after it cannot grow.
        t.Stop()
        Dim stopped As Int32 = count
        Thread.Sleep(50)
        Assert.Equal(stopped, count)
        ' The handler ran on the timer's background thread.
        Assert.NotEqual(Thread.CurrentThread.ManagedThreadId, threadId)
    End Sub

    <Fact>
    Public Sub MyTextBox_RangeRoundingAndNonNumericText()
        Dim t As New MyTextBox With {.MinValue = -1, .MaxValue = 990, .SuppressZeros = True}
        t.Text = "2000"
        Assert.Equal(990, t.NumericValueInteger)
        t.Text = "-5"
        Assert.Equal(-1, t.NumericValueInteger)
        t.Text = "abc"
        ' "abc" fails to parse and reads as MinValue, -1.
        Assert.Equal(-1.0, t.NumericValue)
        t.NumericValue = 12
        Assert.Equal("12", t.Text)
        t.RoundingStep = 0.5
        t.Text = "2.3"
        ' 2.3 / 0.5 = 4.6 rounds to 5, and 5 × 0.5 = 2.5.
        Assert.Equal(2.5, t.NumericValue)
    End Sub

End Class
