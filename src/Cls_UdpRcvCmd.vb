'UDP受信コマンドの解析
Public Class Cls_UdpRcvCmd
    '********************************************************************************************************************
    '機能 : "名前=値&名前=値…" の受信テキストから指定した名前の値をURLデコードして返す (無い場合は "")
    '========================================================================================================================
    Public Function Get_SetParamStr(strPmParamName As String, strPmRcvText As String) As String
        For Each strParam As String In Split(strPmRcvText, "&")
            Dim intPos As Integer = InStr(strParam, "=")
            ' The name before the first "=" must match exactly, with case, so a value may itself
            ' contain "=". Parts without "=" are skipped, and the first match wins.
            If intPos > 0 AndAlso Left(strParam, intPos - 1) = strPmParamName Then
                ' For example, "explinkdata=a.pdf%2Cb.pdf" gives "a.pdf,b.pdf".
                Return System.Net.WebUtility.UrlDecode(Mid(strParam, intPos + 1))
            End If
        Next
        Return ""
    End Function
End Class
