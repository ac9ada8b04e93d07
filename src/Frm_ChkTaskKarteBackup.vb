''' <summary>
''' Starts polling for backup tasks when the form loads. Load turns the option's seconds into a
''' timer interval (30 gives 30000 ms), enables the timer and logs the start; if any step throws, it
''' logs the failure with Err.Description instead. Each tick then asks the server for tasks through
''' Cls_BellatraUrlSchema in non-test mode, and errors go to ShowMsg_OnError.
''' </summary>
Public Class Frm_ChkTaskKarteBackup
    Dim clsBellatraUrlScheme As New Cls_BellatraUrlSchema

    Private Sub Frm_ChkTaskKarteBackup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler

        '監視間隔(秒)ごとにバックアップタスクを要求
        Tmr_WatchTask.Interval = 1000 * udtKarteBackupOption.intBackupWatchingIntervalSec
        Tmr_WatchTask.Enabled = True

        clsKarteBackupLogs.Add_LinkLog(enKARTE_BACKUP_LOG_METHOD_TYPE.algEVENT_WACHTING_START, enKARTE_BACKUP_LOG_API_METHOD_STATUS_CODE.oscSUCCESS,
                                       "バックアップタスクの監視を開始しました (" & udtKarteBackupOption.intBackupWatchingIntervalSec & "秒間隔)")
        Exit Sub

ErrorHandler:
        clsKarteBackupLogs.Add_LinkLog(enKARTE_BACKUP_LOG_METHOD_TYPE.algEVENT_WACHTING_START, enKARTE_BACKUP_LOG_API_METHOD_STATUS_CODE.oscERROR,
                                       "バックアップタスクの監視を開始できません", Err.Description)
    End Sub

    Private Sub Tmr_WatchTask_Tick(sender As Object, e As EventArgs) Handles Tmr_WatchTask.Tick
        On Error GoTo ErrorHandler

        ' While evteNorStopFlag is set, ticks do nothing, but the timer keeps running.
        If evteNorStopFlag = True Then
            Exit Sub
        End If

        Call clsBellatraUrlScheme.cmdBellatraUrlScheme_BackupKarteTasksEvent(Me, False)
        Exit Sub

ErrorHandler:
        Call ShowMsg_OnError(Err.Number, Err.Description, "Tmr_WatchTask_Tick")
    End Sub
End Class
