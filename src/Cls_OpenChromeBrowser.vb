'Google Chrome (chrome.exe) をオプション設定のプロファイルで起動し、URLを開く
Friend Class Cls_OpenChromeBrowser
    ''' <summary>
    ''' Window position and size are passed on every launch; callers may change them before calling.
    ''' </summary>
    Public pmMvSize_X As Integer = 0
    Public pmMvSize_Y As Integer = 0
    Public pmMvSize_Width As Integer = 1000
    Public pmMvSize_Height As Integer = 800

    '********************************************************************************************************************
    '機能 : Chromeを起動してURLを開き、ファイル名の指定があればダウンロードフォルダに現れるまで待機する
    'パラメータ：  frmPmOwner        呼び出し元フォーム
    '              strPmUrl          開くURL
    '              strPmFileName     ダウンロードされるファイル名 ("" は待機しない)
    '              intPmWaitSec      ファイルを待つ最大秒数
    '              bolPmNewWindow    新しいウィンドウで開く
    '関数戻り値：  enKARTE_BACKUP_CMD_RET_CODE
    '========================================================================================================================
    Public Function CreateNewProcess_ChromeOpenUrl(frmPmOwner As Form, strPmUrl As String, strPmFileName As String,
                                                   intPmWaitSec As Integer, bolPmNewWindow As Boolean) As enKARTE_BACKUP_CMD_RET_CODE
        Dim strArgs As String
        Dim strFilePath As String = ""

        ' Every launch uses the profile folder from the options.
        strArgs = "--user-data-dir=" & Quote_Arg(udtKarteBackupOption.strChromeProfileFolderPath) &
                  " --window-position=" & pmMvSize_X & "," & pmMvSize_Y &
                  " --window-size=" & pmMvSize_Width & "," & pmMvSize_Height
        If bolPmNewWindow Then
            strArgs = strArgs & " --new-window"
        End If
        strArgs = strArgs & " " & Quote_Arg(strPmUrl)

        If strPmFileName <> "" Then
            '前回の残りファイルは待機の対象外
            strFilePath = IO.Path.Combine(bellatraDownloadFolderPath, strPmFileName)
            If IO.File.Exists(strFilePath) Then IO.File.Delete(strFilePath)
        End If

        Try
            ' A failure to start, such as chrome.exe not being found, returns at once without
            ' waiting.
            Process.Start("chrome.exe", strArgs)
        Catch ex As Exception
            Return enKARTE_BACKUP_CMD_RET_CODE.ocarcERR_CHROME_NOT_FILE
        End Try

        If strFilePath <> "" Then
            Dim sw As Stopwatch = Stopwatch.StartNew()
            ' Only the final file name is watched, so a download still being written under another
            ' name does not end the wait.
            Do Until IO.File.Exists(strFilePath)
                ' With intPmWaitSec 60, the loop gives up after 60 seconds and reports
                ' ocarcERR_FILE_UPLOAD; with no file name there is no wait at all.
                If sw.Elapsed.TotalSeconds >= intPmWaitSec Then
                    Return enKARTE_BACKUP_CMD_RET_CODE.ocarcERR_FILE_UPLOAD
                End If
                Pause_Run(0.2)
                ' Pause_Run and DoEvents between checks keep the calling form's messages running
                ' during the wait.
                Application.DoEvents()
            Loop
        End If

        ' Success means the browser started and, when a file name was given, that the file
        ' appeared.
        Return enKARTE_BACKUP_CMD_RET_CODE.ocarcSUCCESS
    End Function

    '引数を "" で囲む (末尾の \ が " をエスケープしないよう二重にする)
    Private Function Quote_Arg(strPmArg As String) As String
        ' For example, C:\Prof\ becomes "C:\Prof\\" so the closing quote is not read as escaped;
        ' other values are simply wrapped in quotes.
        Return """" & strPmArg & IIf(Right(strPmArg, 1) = "\", "\", "") & """"
    End Function
End Class
