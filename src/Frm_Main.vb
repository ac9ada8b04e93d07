Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class Frm_Main

    ''' <summary>
    ''' Pending UDP command texts. ReceiveCallback adds to this list on a background thread and
    ''' Tmr_UdpCmd_Tick drains it on the UI thread, so every access locks the list itself.
    ''' </summary>
    Dim colCmdQueueEvents As New List(Of String)
    ''' <summary>
    ''' The single receive socket. It is created in Start_udpBellatraReceiveClient and passed as the
    ''' async state, so each callback re-arms the same instance.
    ''' </summary>
    Dim udpRcvClient As UdpClient = Nothing

    Dim clsGetRegOption As New Cls_GetRegistOption
    Dim clsUdpRcvCmd As New Cls_UdpRcvCmd
    Dim clsBackupTaskFiles As New Cls_KarteBackupTasks
    Dim clsUpdPatch As New Cls_UpdatePatch


    Private Sub Frm_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler

        ' This must run before startLink, which decides what to start from the server URL that
        ' this call loads.
        Call LoadRegData_Option()

        Call startLink()
        Exit Sub

ErrorHandler:
        Call ShowMsg_OnError(Err.Number, Err.Description, "Frm_Main_Load")
    End Sub

    Private Sub MnuTool_Exit_Click(sender As Object, e As EventArgs) Handles MnuTool_Exit.Click
        On Error GoTo ErrorHandler

        Application.Exit()

        Exit Sub

ErrorHandler:
        Call ShowMsg_OnError(Err.Number, Err.Description, "MnuTool_Exit_Click")
    End Sub

    Private Sub Frm_Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        'トレイアイコンは終了前に外す
        NotifyIcon1.Visible = False
    End Sub

    Private Sub MnuTool_Version_Click(sender As Object, e As EventArgs) Handles MnuTool_Version.Click
        On Error GoTo ErrorHandler

        Frm_Version.Show()

        Exit Sub

ErrorHandler:
        Call ShowMsg_OnError(Err.Number, Err.Description, "MnuTool_Version_Click")
    End Sub

    Private Sub startLink()
        On Error GoTo ErrorHandler
        Call clsKarteBackupLogs.Clear_LinkLogs()

        ' When the URL is unset, only the option dialog is offered. Neither the backup check form
        ' nor the UDP listener is started in this run, even if the user saves a URL in the dialog.
        If udtKarteBackupOption.strBellatraSvrHostUrl = "" Or udtKarteBackupOption.strBellatraSvrHostUrl = "https://" Then  '未設定 (レジストリに無い場合は "https://")
            If MsgBox("[オプション設定]を今すぐ設定しますか?", vbYesNo + vbQuestion, "確認メッセージ") <> vbYes Then
                Exit Sub
            End If

            Call OpenDialog_Option()

        Else
            Call chkStartTaskSchduleBackupKarte()
            Call Start_udpBellatraReceiveClient()
        End If

        Exit Sub

ErrorHandler:
        Call ShowMsg_OnError(Err.Number, Err.Description, "startLink")
    End Sub

    Public Function chkStartTaskSchduleBackupKarte() As Boolean
        On Error GoTo ErrorHandler

        ' The form is shown hidden and does its work through its own events. This method returns
        ' True once it is shown. On error, Nothing converts to the Boolean default, False.
        Dim child As New Frm_ChkTaskKarteBackup
        child.Visible = False
        child.Show()

        Return True

ErrorHandler:
        Call ShowMsg_OnError(Err.Number, Err.Description, "chkStartTaskSchduleBackupKarte")
        Return Nothing
    End Function

    Private Sub MnuTool_Option_Click(sender As Object, e As EventArgs) Handles MnuTool_Option.Click
        On Error GoTo ErrorHandler

        Call OpenDialog_Option()

        Exit Sub

ErrorHandler:
        ' Clearing the flag lets Tmr_UdpCmd_Tick resume processing if the dialog failed.
        evteNorStopFlag = False
        Call Mod_Common.ShowMsg_OnError(Err.Number, Err.Description, "MnuTool_Option_Click")
    End Sub

    Private Sub OpenDialog_Option()
        On Error GoTo ErrorHandler

        ' While the modal dialog is open, this flag makes Tmr_UdpCmd_Tick skip its work. Datagrams
        ' keep being queued and are handled after it closes.
        evteNorStopFlag = True
        Frm_Option.ShowDialog()
        evteNorStopFlag = False

        Exit Sub

ErrorHandler:
        evteNorStopFlag = False
        Call Mod_Common.ShowMsg_OnError(Err.Number, Err.Description, "OpenDialog_Option")
    End Sub

    Private Sub LoadRegData_Option()
        On Error GoTo ErrorHandler

        Dim strRegData As String = ""
        Dim i As Integer = 1

        ' Every option id from 1 to oiiMAX_INDEX is read from the registry. Ids with no Case below
        ' are read and then ignored.
        For i = 1 To enKARTE_BACKUP_OPTION_ITEM_ID.oiiMAX_INDEX
            strRegData = clsGetRegOption.Get_OptionItemRegData(i)

            Select Case i
                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_SVR_HOST_URL
                    If strRegData = "" Then
                        strRegData = "https://"
                    End If
                    udtKarteBackupOption.strBellatraSvrHostUrl = strRegData

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_LOGIN_COMPUTER_ID
                    udtKarteBackupOption.strBellatraLoginComputerId = strRegData

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_MY_PC_IP_ADDRESS
                    udtKarteBackupOption.strBellatraMyPcIpAddress = strRegData

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBACKUP_FOLDER_PATH
                    udtKarteBackupOption.strBackupFolderPath = strRegData

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiCHROME_PROFILE_FOLDER_PATH
                    udtKarteBackupOption.strChromeProfileFolderPath = strRegData


                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiOPTION_KARTE_BACKUP_TASK_WATCHING_INTERVAL_SEC
                    ' IsNumeric guards the implicit string-to-Integer conversion. A missing or
                    ' non-numeric value falls back to 600 seconds here and to 1 day below.
                    If IsNumeric(strRegData) Then
                        udtKarteBackupOption.intBackupWatchingIntervalSec = strRegData

                    Else
                        udtKarteBackupOption.intBackupWatchingIntervalSec = 600
                    End If

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiOPTION_KARTE_BACKUP_DAY_BEFORE
                    If IsNumeric(strRegData) Then
                        udtKarteBackupOption.intBackupDayBefore = strRegData

                    Else
                        udtKarteBackupOption.intBackupDayBefore = 1
                    End If

            End Select

        Next

        Exit Sub

ErrorHandler:
        Call Mod_Common.ShowMsg_OnError(Err.Number, Err.Description, "LoadRegData_Option")
    End Sub

    Private Sub Start_udpBellatraReceiveClient()
        On Error GoTo ErrorHandler

        Dim intCmdRcvTmrSec As Integer = 1

        Dim soketRcvAddress As New IPEndPoint(IPAddress.Any, cnBELLATRA_KARTE_BACKUP_LINK_UDP_CLIENT_REMORT_PORT_NO) 'コマンド受信用ポート
        With Tmr_UdpCmd
            ' The interval is in milliseconds, so 1 second becomes 1000. The guard keeps a zero or
            ' negative setting from being assigned.
            If intCmdRcvTmrSec > 0 Then .Interval = 1000 * intCmdRcvTmrSec
            .Enabled = True
        End With

        ' The socket binds to all local addresses on the fixed port. If the port cannot be bound,
        ' the constructor throws and the error handler reports it. The timer is already enabled
        ' but nothing will be queued.
        udpRcvClient = New UdpClient(soketRcvAddress)
        udpRcvClient.BeginReceive(New AsyncCallback(AddressOf ReceiveCallback), udpRcvClient)

        Exit Sub

ErrorHandler:
        Call Mod_Common.ShowMsg_OnError(Err.Number, Err.Description, "Start_udpBellatraReceiveClient")
    End Sub

    ''' <summary>
    ''' This runs on a thread-pool thread, not the UI thread. It therefore only appends to the
    ''' locked queue and leaves all processing to the timer.
    ''' </summary>
    Private Sub ReceiveCallback(ByVal ar As IAsyncResult)
        Dim udpClient As UdpClient = CType(ar.AsyncState, UdpClient)

        Dim endPoint As IPEndPoint = Nothing
        Dim rcvByte As Byte()

        Try
            rcvByte = udpClient.EndReceive(ar, endPoint) '受信テキスト

        Catch ex As SocketException
            ' Returning here does not re-arm BeginReceive, so reception stops for the rest of the
            ' run. Closing the socket produces the disposed case.
            Exit Sub

        Catch ex As ObjectDisposedException
            Exit Sub

        End Try

        ' The whole datagram is decoded as UTF-8 text and queued as one command string.
        Dim rcvText As String = Encoding.UTF8.GetString(rcvByte)

        'コマンドはAHISサーバーから送られたもののみ受け付ける
        Dim bolFromSvr As Boolean = False
        Try
            ' The configured URL's host is resolved on every datagram, and the sender address must
            ' be one of its addresses. A parse or DNS failure leaves the flag False, and the
            ' packet is dropped silently.
            bolFromSvr = Dns.GetHostAddresses(New Uri(udtKarteBackupOption.strBellatraSvrHostUrl).Host).Contains(endPoint.Address)
        Catch ex As Exception
        End Try

        If bolFromSvr Then
            SyncLock colCmdQueueEvents
                colCmdQueueEvents.Add(rcvText)
            End SyncLock
        End If

        ' The receive is re-armed only after this datagram is handled, so at most one receive is
        ' outstanding at a time.
        udpClient.BeginReceive(New AsyncCallback(AddressOf ReceiveCallback), udpClient)
    End Sub

    Private Sub Tmr_UdpCmd_Tick(sender As Object, e As EventArgs) Handles Tmr_UdpCmd.Tick
        On Error GoTo ErrorHandler

        Dim strRcvStr As String = ""
        Dim intCmdSeqNo As Integer = 1

        ' This flag guards against re-entry. A MsgBox inside cmdRequestKarteBackup pumps messages,
        ' so ticks keep firing while a command is still being handled.
        If evteNorStopFlag = True Then
            Exit Sub
        End If

        If colCmdQueueEvents.Count = 0 Then
            Exit Sub
        End If

        evteNorStopFlag = True

        Dim i As Integer
        ' The queue is walked from the highest index down. Items added by the callback during the
        ' loop land above the start index and wait for the next tick.
        For i = colCmdQueueEvents.Count - 1 To 0 Step -1
            SyncLock colCmdQueueEvents
                strRcvStr = colCmdQueueEvents(i)
            End SyncLock

            Call cmdRequestKarteBackup(strRcvStr, intCmdSeqNo)

            SyncLock colCmdQueueEvents
                ' Removal is by value, so it deletes the first entry equal to the processed text.
                colCmdQueueEvents.Remove(strRcvStr)
            End SyncLock
            intCmdSeqNo = intCmdSeqNo + 1
        Next

        evteNorStopFlag = False

        Exit Sub

ErrorHandler:
        ' Clearing the flag on error lets later ticks retry whatever is still queued.
        evteNorStopFlag = False
    End Sub


    ''' <summary>
    ''' Parses a key/value command, records one link log entry, and then either sends a folder-error
    ''' response or runs the backup tasks. It returns True when processing completes. It returns
    ''' False for empty input, folder failure or an error.
    ''' </summary>
    Private Function cmdRequestKarteBackup(ByVal strRcvStr As String, intPmReqSeqNo As Integer) As Boolean
        On Error GoTo ErrorHandler

        Dim strReqExplinkData As String = ""
        Dim strLinkReqCmd As String = ""
        Dim strCompId As String = ""
        Dim strUserId As String = ""
        Dim strTestFlag As String = ""
        Dim intLinkReqType As Integer = 0

        Dim strBackupFolderPath As String = ""

        Dim strApiResultMessage As String = ""
        Dim bolReqReceiveApiCallBack As Boolean = False

        Dim intLogMethodType As Integer = 0

        Dim dtApiUpdateDataTime As DateTime = Now
        Dim i As Long = 0
        Dim intBackupFolderErrMode As Integer = 0

        Dim intMethodStatus As Integer = 0
        Dim intBackupTaskCount As Integer = 0


        ' Empty text returns before any log entry is written.
        If strRcvStr = "" Then
            Return False
        End If

        With udtKarteBackupOption
            strBackupFolderPath = .strBackupFolderPath
        End With

        With clsUdpRcvCmd
            strReqExplinkData = .Get_SetParamStr("explinkdata", strRcvStr) 'カルテバックアップデータ送信指示データ(カンマ区切り)
            strLinkReqCmd = .Get_SetParamStr("linkreqcmd", strRcvStr)    '操作コマンド
            strCompId = .Get_SetParamStr("lgcompid", strRcvStr)           'ログイン先の医療機関ID
            strUserId = .Get_SetParamStr("lguserid", strRcvStr)          'ログインユーザーID
            strTestFlag = .Get_SetParamStr("testflag", strRcvStr)        '（非ゼロ値の場合にテスト実行）

            ' Any command other than the known one maps to 0. It is still logged, with method type
            ' 0, but no task is run.
            intLinkReqType = Get_KarteBackupLinkReqCmdToReqType(strLinkReqCmd)
            If intLinkReqType = enKARTE_BACKUP_LINK_REQUEST_TYPE.rqtPOST_KARTE_BACKUP_TASKS Then
                intLogMethodType = enKARTE_BACKUP_LOG_METHOD_TYPE.algRESPONCE_BACKUP_TASKS
            End If
        End With

        ' The folder is checked for every command before anything else, and a failure decides the
        ' error path below.
        If Check_BackupFolderPath(strBackupFolderPath) = "" Then
            intMethodStatus = enKARTE_BACKUP_LOG_API_METHOD_STATUS_CODE.oscERROR
            strApiResultMessage = "バックアップ先フォルダの接続(参照)に失敗しました"
            bolReqReceiveApiCallBack = True
            intBackupFolderErrMode = enKARTE_BACKUP_LINK_RESPONCE_ERROR_CODE.recFOLDER_ACCESS_FAILURE
        End If

        'LinkLogを保存
        With clsKarteBackupLogs
            ' The index is kept so the same entry's status and message can be overwritten once the
            ' tasks finish.
            i = .Get_NewLogIdx()
            .dtLog_LogMethodType(i) = intLogMethodType
            .dtLog_ApiMethodStatus(i) = intMethodStatus
            .dtLog_LinkCompId(i) = strCompId
            .dtLog_LinkLgUsId(i) = strUserId
            .dtLog_PaNo(i) = ""
            .dtLog_ApiResultMessage(i) = strApiResultMessage
            .dtLog_ErrMsgText(i) = strApiResultMessage
            .dtLog_ApiUpDateTime(i) = dtApiUpdateDataTime
        End With

        If bolReqReceiveApiCallBack = True Then
            ' The confirmation box appears only when testflag is exactly "true".
            If strTestFlag = "true" Then
                MsgBox("バックアップ連携タスクの送受信が実行されました (※エラーログを確認してください)", MsgBoxStyle.Information, "受信確認メッセージ")
            End If
            ' The original explinkdata and the folder error code are handed on so the failure can
            ' be reported as the response for those tasks.
            Call clsBackupTaskFiles.cmdBackupFolderErrTaskResponce(Me, strReqExplinkData, intBackupFolderErrMode)
            Return False
        End If

        If intLinkReqType = enKARTE_BACKUP_LINK_REQUEST_TYPE.rqtPOST_KARTE_BACKUP_TASKS Then
            With clsBackupTaskFiles
                intBackupTaskCount = .cmdBackupTaskKarteFiles(strBackupFolderPath, strReqExplinkData)
                ' Status is uploaded only if at least one task was processed.
                If intBackupTaskCount > 0 Then
                    Call .cmdUploadSvrBackupTaskStatus(Me)
                End If
            End With

            intMethodStatus = enKARTE_BACKUP_LOG_API_METHOD_STATUS_CODE.oscRESPONSE
            ' For example, 1234 tasks gives "処理件数: 1,234件".
            strApiResultMessage = "処理件数: " & Format(intBackupTaskCount, "#,##0") & "件"
            With clsKarteBackupLogs
                .dtLog_ApiMethodStatus(i) = intMethodStatus
                .dtLog_ApiResultMessage(i) = strApiResultMessage
            End With
        End If

        If strTestFlag = "true" Then
            MsgBox("バックアップ連携タスクの送受信が実行されました", MsgBoxStyle.Information, "受信確認メッセージ")
        End If

        Return True

ErrorHandler:
        ' An error adds a separate log entry. Entry i keeps whatever status it had before the
        ' failure.
        clsKarteBackupLogs.Add_LinkLog(enKARTE_BACKUP_LOG_METHOD_TYPE.algRESPONCE_BACKUP_TASKS, enKARTE_BACKUP_LOG_API_METHOD_STATUS_CODE.oscERROR,
                                       "バックアップタスクの処理に失敗しました", Err.Description)
        Exit Function
    End Function

    Public Function Get_KarteBackupLinkReqCmdToReqType(strPmReqCmd As String) As Integer
        On Error GoTo ErrorHandler

        Dim intRet As Integer = 0

        Select Case strPmReqCmd
            Case "post/kartebackuptasks"
                intRet = enKARTE_BACKUP_LINK_REQUEST_TYPE.rqtPOST_KARTE_BACKUP_TASKS
            Case Else
        End Select

        ' Returns 0 for any unrecognised command string.
        Return intRet

ErrorHandler:
        Exit Function
    End Function


    Private Function Check_BackupFolderPath(strPmFolderPath As String) As String
        On Error GoTo ErrorHandler
        Dim strFolderPath As String = ""

        strFolderPath = strPmFolderPath

        ' One trailing backslash is removed, so "D:\Backup\" becomes "D:\Backup" before the Dir
        ' check.
        If Strings.Right(strFolderPath, 1) = "\" Then
            strFolderPath = Strings.Left(strFolderPath, Len(strFolderPath) - 1)
        End If

        ' Returns "" when Dir finds nothing. On error the function returns Nothing, which VB
        ' compares equal to "", so callers treat it as an access failure.
        If Dir(strFolderPath, vbDirectory) = "" Then
            Return ""

        Else
            Return strFolderPath
        End If

ErrorHandler:
        Exit Function
    End Function


    Private Sub MnuTool_LogStatus_Click(sender As Object, e As EventArgs) Handles MnuTool_LogStatus.Click
        On Error GoTo ErrorHandler

        Frm_LinkLogStatus.Show()

        Exit Sub

ErrorHandler:
        Call ShowMsg_OnError(Err.Number, Err.Description, "MnuTool_LogStatus_Click")
    End Sub

    Private Sub MnuTool_CheckUpdatePatch_Click(sender As Object, e As EventArgs) Handles MnuTool_CheckUpdatePatch.Click
        On Error GoTo ErrorHandler
        Dim strPatchVerInfo As String = ""

        ' The flag blocks queued command processing during the update check and prompts. Each exit
        ' path below clears it again.
        evteNorStopFlag = True

        With clsUpdPatch
            If .Check_NewUpdatePatch() = False Then
                evteNorStopFlag = False
                MsgBox("新しい更新プログラムは見つかりませんでした", vbExclamation, "エラーメッセージ")
                Exit Sub
            Else
                ' The displayed text combines the patch version and its update time taken from
                ' clsUpdPatch after a successful check.
                strPatchVerInfo = "Ver." & .pmPatchVerNo & "(" & .pmPatchUpDateTime & ")"
            End If

            If vbNo = MsgBox("[" & strPatchVerInfo & "]版の更新プログラムが見つかりました" & vbCrLf & "今すぐプログラムの更新を実行しますか?", vbQuestion + vbYesNo, "更新確認") Then
                evteNorStopFlag = False
                Exit Sub
            End If

            ' Runs only after the user answers Yes to the prompt.
            .UpdateStart_NewPatch()
        End With

        evteNorStopFlag = False
        Exit Sub

ErrorHandler:
        evteNorStopFlag = False
        Call ShowMsg_OnError(Err.Number, Err.Description, "MnuTool_CheckUpdatePatch_Click")
    End Sub
End Class
