''' <summary>
''' Tests basCommNet4's timed wait and its URL decoding.
''' </summary>
Public Class CommNet4Tests

    <Fact>
    Sub SleepDoEvents_WaitsInTenMillisecondStepsRoundingUp()
        ' A warm-up call, so first-call cost is not timed below.
        basCommNet4.pSleepDoEvents(0)
        Dim objWatch As Stopwatch = Stopwatch.StartNew()
        basCommNet4.pSleepDoEvents(0)
        basCommNet4.pSleepDoEvents(-5)
        Assert.True(objWatch.ElapsedMilliseconds < 10)
        objWatch.Restart()
        basCommNet4.pSleepDoEvents(25)
        ' 25 ms rounds up to three 10 ms steps, about 30 ms; 29 allows a millisecond of slack.
        Assert.True(objWatch.ElapsedMilliseconds >= 29, objWatch.ElapsedMilliseconds.ToString())
    End Sub

    <Fact>
    Sub URLDecode_DecodesTheString()
        Assert.Equal("a b+あ", basCommNet4.pURLDecode("a+b%2B%E3%81%82"))
    End Sub

End Class
