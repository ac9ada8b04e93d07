''' <summary>
''' Lists the link log held in clsKarteBackupLogs, one row per entry from index 0 (oldest) to
''' pmLogCount - 1. The time is shown as yyyy/MM/dd HH:mm:ss and the method type and status codes by
''' their enum member names; an error while filling the list goes to ShowMsg_OnError.
''' </summary>
Public Class Frm_LinkLogStatus
    Private Sub Frm_LinkLogStatus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo Frm_Load_Err

        '連携ログを1件1行で表示
        Dim i As Long
        With clsKarteBackupLogs
            For i = 0 To .pmLogCount - 1
                Lvw_LinkLogs.Items.Add(New ListViewItem(New String() {
                    Format(.dtLog_ApiUpDateTime(i), "yyyy/MM/dd HH:mm:ss"),
                    CType(.dtLog_LogMethodType(i), enKARTE_BACKUP_LOG_METHOD_TYPE).ToString(),
                    CType(.dtLog_ApiMethodStatus(i), enKARTE_BACKUP_LOG_API_METHOD_STATUS_CODE).ToString(),
                    .dtLog_LinkCompId(i), .dtLog_LinkLgUsId(i), .dtLog_PaNo(i), .dtLog_ApiResultMessage(i), .dtLog_ErrMsgText(i)}))
            Next
        End With

        Exit Sub

Frm_Load_Err:
        '内部エラー
        Call ShowMsg_OnError(Err.Number, Err.Description, "Frm_LinkLogStatus_Load")
    End Sub
End Class
