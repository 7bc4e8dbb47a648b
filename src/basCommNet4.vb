' Waits while keeping the UI responsive, and URL-decodes text, returning the input unchanged if
' decoding throws.
Imports System.Net

Module basCommNet4
    '-------------------------------------------------------------------------------
    ' pSleepDoEvents  通信等で指定ミリ秒だけ待つ処理
    '-------------------------------------------------------------------------------
    Public Sub pSleepDoEvents(ByVal mSec As Long)
        Dim i As Long
        ' Steps of 10 round the wait up: 25 gives i = 0, 10, 20, so 30 ms; zero or negative skips
        ' it.
        For i = 0 To mSec - 1 Step 10
            System.Threading.Thread.Sleep(10)
            Application.DoEvents()
        Next i
    End Sub

    '---------------------------------------------------------------------------
    ' pURLDecode  URLエンコードされた文字列の変換
    '   strIn  変換するURL・文字列
    ' return  変換後の文字列
    '---------------------------------------------------------------------------
    Public Function pURLDecode(ByVal strIn As String) As String
        ' Fallback that is returned when UrlDecode throws.
        Dim strBin As String = strIn

        Try
            strBin = System.Net.WebUtility.UrlDecode(strIn)

        Catch ex As Exception

        End Try

        Return strBin
    End Function
End Module
