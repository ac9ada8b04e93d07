'カルテバックアップタスクの実行 (ブラウザでファイルを取得しバックアップ先へ移動) と結果のサーバー報告
Friend Class Cls_KarteBackupTasks
    '1ファイルのダウンロードを待つ最大秒数
    Const cnFILE_DOWNLOAD_WAIT_SEC As Integer = 60

    ''' <summary>
    ''' The same launcher is used for each file download and for the status report.
    ''' </summary>
    Dim clsOpenChrome As New Cls_OpenChromeBrowser
    ''' <summary>
    ''' Results build up here across calls until cmdUploadSvrBackupTaskStatus sends and empties
    ''' them, so after cmdBackupTaskKarteFiles a caller must upload for the server to learn the
    ''' outcome.
    ''' </summary>
    Dim colTaskResults As New List(Of String)        '"ファイル名:処理区分:エラーコード"

    '********************************************************************************************************************
    '機能 : カンマ区切りのファイル名ごとにファイルを取得してバックアップ先フォルダへ移動する
    '関数戻り値：  処理したタスク数
    '========================================================================================================================
    Public Function cmdBackupTaskKarteFiles(strPmBackupFolderPath As String, strPmExplinkData As String) As Integer
        Dim intCount As Integer = 0
        Dim strFolder As String = strPmBackupFolderPath.TrimEnd("\"c)

        For Each strFileName As String In Split(strPmExplinkData, ",")
            ' Empty entries are skipped, so "a.pdf,,b.pdf" gives two tasks and an empty list gives
            ' none.
            If strFileName = "" Then Continue For

            Dim intErrCode As Integer = 0
            Try
                ' No owner form is passed. The call waits up to 60 seconds for the file in the
                ' download folder, and any other return, including a browser that will not start,
                ' counts as a download failure.
                If clsOpenChrome.CreateNewProcess_ChromeOpenUrl(Nothing,
                        udtKarteBackupOption.strBellatraSvrHostUrl & "kartebackup/file?name=" & Uri.EscapeDataString(strFileName),
                        strFileName, cnFILE_DOWNLOAD_WAIT_SEC, False) <> enKARTE_BACKUP_CMD_RET_CODE.ocarcSUCCESS Then
                    intErrCode = enKARTE_BACKUP_LINK_RESPONCE_ERROR_CODE.recFILE_DOWNLOAD_FAILURE
                Else
                    Dim strDestPath As String = IO.Path.Combine(strFolder, strFileName)
                    ' An older copy in the backup folder is deleted first because File.Move will
                    ' not overwrite an existing file.
                    If IO.File.Exists(strDestPath) Then IO.File.Delete(strDestPath)
                    IO.File.Move(IO.Path.Combine(bellatraDownloadFolderPath, strFileName), strDestPath)
                End If
            Catch ex As Exception
                intErrCode = enKARTE_BACKUP_LINK_RESPONCE_ERROR_CODE.recFILE_DOWNLOAD_FAILURE
            End Try

            Add_TaskResult(strFileName, IIf(intErrCode = 0, enTASKTRAN_LINK_CHECKED_KUBUN.lchkCOMPLETED, enTASKTRAN_LINK_CHECKED_KUBUN.lchkERROR), intErrCode)
            ' Failed tasks are counted too, so the return value is the number of names tried.
            intCount = intCount + 1
        Next

        Return intCount
    End Function

    '********************************************************************************************************************
    '機能 : バックアップ先フォルダに接続できない場合、全タスクをエラーとしてサーバーに報告する
    'パラメータ：  intPmErrMode   エラーコード (enKARTE_BACKUP_LINK_RESPONCE_ERROR_CODE)
    '========================================================================================================================
    Public Sub cmdBackupFolderErrTaskResponce(frmPmOwner As Form, strPmExplinkData As String, intPmErrMode As Integer)
        For Each strFileName As String In Split(strPmExplinkData, ",")
            If strFileName <> "" Then Add_TaskResult(strFileName, enTASKTRAN_LINK_CHECKED_KUBUN.lchkERROR, intPmErrMode)
        Next
        ' Results are uploaded only when some are pending; these may include results left from
        ' earlier calls.
        If colTaskResults.Count > 0 Then
            Call cmdUploadSvrBackupTaskStatus(frmPmOwner)
        End If
    End Sub

    '********************************************************************************************************************
    '機能 : 保持したタスク結果をサーバーに報告する
    '========================================================================================================================
    Public Function cmdUploadSvrBackupTaskStatus(frmPmOwner As Form) As enKARTE_BACKUP_CMD_RET_CODE
        Dim strUrl As String = udtKarteBackupOption.strBellatraSvrHostUrl & "kartebackup/status?computerid=" &
                               Uri.EscapeDataString(udtKarteBackupOption.strBellatraLoginComputerId) &
                               "&tasks=" & Uri.EscapeDataString(Join(colTaskResults.ToArray(), ","))
        ' The list is cleared before the launch, so each result goes into exactly one request,
        ' whatever the launch returns.
        colTaskResults.Clear()
        Return clsOpenChrome.CreateNewProcess_ChromeOpenUrl(frmPmOwner, strUrl, "", 0, False)
    End Function

    Private Sub Add_TaskResult(strPmFileName As String, intPmKubun As enTASKTRAN_LINK_CHECKED_KUBUN, intPmErrCode As Integer)
        ' The kubun is written as its integer value, so one entry reads like "a.pdf:" plus that
        ' number plus ":0".
        colTaskResults.Add(strPmFileName & ":" & CInt(intPmKubun) & ":" & intPmErrCode)
    End Sub
End Class
