' Waits while keeping the UI responsive, and URL-decodes text, returning the input unchanged if
' decoding throws.
Imports System.Net

Module basCommNet4

    Public Sub pSleepDoEvents(ByVal mSec As Long)

        ' Waits run in 10 ms steps and round up: 25 gives three sleeps, while zero or less gives
        ' none.
        For i As Long = 0 To mSec - 1 Step 10
            System.Threading.Thread.Sleep(10)
            Application.DoEvents()
        Next
    End Sub

    Public Function pURLDecode(ByVal strIn As String) As String
        Dim strRet As String = strIn
        Try
            strRet = WebUtility.UrlDecode(strIn)
        Catch ex As System.Exception
            '失敗時は変換前の値を返す
        End Try
        Return strRet
    End Function
End Module
