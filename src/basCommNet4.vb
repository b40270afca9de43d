''' <summary>
''' Offers two helpers: a blocking wait done as repeated 10 ms sleeps, and a URL decoder that
''' returns its input unchanged if decoding throws.
''' </summary>
Module basCommNet4

    Public Sub pSleepDoEvents(ByVal mSec As Long)
        ' Waits are rounded up to whole 10 ms steps: 25 runs three sleeps (30 ms), while zero or
        ' less sleeps not at all.
        For i As Long = 0 To mSec - 1 Step 10
            System.Threading.Thread.Sleep(10)
        Next
    End Sub
    Public Function pURLDecode(ByVal strIn As String) As String
        ' URLエンコードされた文字列をデコード
        ' strIn   : デコードしたい文字列
        ' Return  : デコードされた文字列

        Dim rtn As String = strIn
        Try
            rtn = System.Net.WebUtility.UrlDecode(strIn)
        Catch ex As System.Exception
        End Try
        Return rtn
    End Function
End Module
