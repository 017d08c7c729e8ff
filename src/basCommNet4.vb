' Waits in 10 ms sleeps, and URL-decodes with a fallback to the input.
Option Explicit On
Option Strict On

Imports System.Net

Module basCommNet4

    ''' <summary>
    ''' ミリセカンド単位待機処理
    ''' </summary>
    ''' <param name="mSec"></param>
    Public Sub pSleepDoEvents(mSec As Long)
        Dim iTime As Long
        Dim i As Long

        iTime = mSec - 1
        ' Rounds up to whole 10 ms steps: mSec 25 sleeps at i = 0, 10, 20, so 30 ms; zero or less
        ' never sleeps.
        For i = 0 To iTime Step 10

            Threading.Thread.Sleep(10)
            'DoEventsは使わない　意図しない事態が発生（再入など）

        Next i

    End Sub

    Public Function pURLDecode(strIn As String) As String
        ' Returned unchanged if decoding throws.
        pURLDecode = strIn

        Try
            pURLDecode = System.Net.WebUtility.UrlDecode(strIn)
        Catch ex As Exception

        End Try

    End Function

End Module
