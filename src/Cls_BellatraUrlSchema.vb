'AHISサーバーへのカルテバックアップタスク要求 (ブラウザ経由)
Friend Class Cls_BellatraUrlSchema
    ''' <summary>
    ''' Each instance keeps its own browser launcher, and with it the window position and size used
    ''' for every launch.
    ''' </summary>
    Dim clsOpenChrome As New Cls_OpenChromeBrowser

    '********************************************************************************************************************
    '機能 : カルテバックアップタスクをサーバーに要求する (サーバーはUDPでタスクを指示する)
    'パラメータ：  frmPmOwner   呼び出し元フォーム
    '              bolPmTest    テスト実行
    '========================================================================================================================
    Public Function cmdBellatraUrlScheme_BackupKarteTasksEvent(frmPmOwner As Form, bolPmTest As Boolean) As enKARTE_BACKUP_CMD_RET_CODE
        Dim strUrl As String
        Dim intRet As enKARTE_BACKUP_CMD_RET_CODE

        With udtKarteBackupOption
            ' The host URL must end with "/" because the path is appended directly. The computer
            ' ID and IP address are escaped, and the port tells the server where to send its UDP
            ' command. For example, daybefore 3 in a non-test call gives
            ' "...&daybefore=3&testflag=false".
            strUrl = .strBellatraSvrHostUrl & "kartebackup/tasks?computerid=" & Uri.EscapeDataString(.strBellatraLoginComputerId) &
                     "&ipaddress=" & Uri.EscapeDataString(.strBellatraMyPcIpAddress) &
                     "&port=" & cnBELLATRA_KARTE_BACKUP_LINK_UDP_CLIENT_REMORT_PORT_NO &
                     "&daybefore=" & .intBackupDayBefore &
                     "&testflag=" & IIf(bolPmTest, "true", "false")
        End With

        ' No file name and zero wait are passed, so success means only that the browser started;
        ' the tasks themselves arrive later as a UDP command.
        intRet = clsOpenChrome.CreateNewProcess_ChromeOpenUrl(frmPmOwner, strUrl, "", 0, False)

        If intRet = enKARTE_BACKUP_CMD_RET_CODE.ocarcSUCCESS Then
            clsKarteBackupLogs.Add_LinkLog(enKARTE_BACKUP_LOG_METHOD_TYPE.algREQUEST_BACKUP_TASKS,
                                           enKARTE_BACKUP_LOG_API_METHOD_STATUS_CODE.oscSUCCESS, "バックアップタスクを要求しました")
        Else
            clsKarteBackupLogs.Add_LinkLog(enKARTE_BACKUP_LOG_METHOD_TYPE.algREQUEST_BACKUP_TASKS,
                                           enKARTE_BACKUP_LOG_API_METHOD_STATUS_CODE.oscERROR, "バックアップタスクの要求に失敗しました",
                                           "Google Chrome (chrome.exe) を起動できません")
        End If

        Return intRet
    End Function
End Class
