'連携ログ (最大 cnLINK_LOGS_DATA_MAX_COUNT 件、超えた分は古い順に削除)
Public Class Cls_LinkLogs
    ''' <summary>
    ''' Number of entries held; index 0 is the oldest and pmLogCount - 1 the newest.
    ''' </summary>
    Public pmLogCount As Long = 0

    ''' <summary>
    ''' These eight parallel arrays share one index per entry, so they are shifted and reset
    ''' together.
    ''' </summary>
    Public dtLog_LogMethodType(cnLINK_LOGS_DATA_MAX_COUNT - 1) As Integer
    Public dtLog_ApiMethodStatus(cnLINK_LOGS_DATA_MAX_COUNT - 1) As Integer
    Public dtLog_LinkCompId(cnLINK_LOGS_DATA_MAX_COUNT - 1) As String
    Public dtLog_LinkLgUsId(cnLINK_LOGS_DATA_MAX_COUNT - 1) As String
    Public dtLog_PaNo(cnLINK_LOGS_DATA_MAX_COUNT - 1) As String
    Public dtLog_ApiResultMessage(cnLINK_LOGS_DATA_MAX_COUNT - 1) As String
    Public dtLog_ErrMsgText(cnLINK_LOGS_DATA_MAX_COUNT - 1) As String
    Public dtLog_ApiUpDateTime(cnLINK_LOGS_DATA_MAX_COUNT - 1) As DateTime

    Public Sub Clear_LinkLogs()
        ' Only the count is reset. Old slot contents stay, but Get_NewLogIdx overwrites each slot
        ' when it is reused, and readers stop at pmLogCount.
        pmLogCount = 0
    End Sub

    '********************************************************************************************************************
    '機能 : 新しいログの位置を返す (満杯の場合は最も古いログを削除)
    '========================================================================================================================
    Public Function Get_NewLogIdx() As Long
        If pmLogCount >= cnLINK_LOGS_DATA_MAX_COUNT Then
            For Each arrLog As Array In New Array() {dtLog_LogMethodType, dtLog_ApiMethodStatus, dtLog_LinkCompId, dtLog_LinkLgUsId,
                                                     dtLog_PaNo, dtLog_ApiResultMessage, dtLog_ErrMsgText, dtLog_ApiUpDateTime}
                ' Each array is shifted left by one over itself, which drops the oldest entry.
                ' With a maximum of 3, for example, slots 0 and 1 take the old 1 and 2, and slot 2
                ' is reused.
                Array.Copy(arrLog, 1, arrLog, 0, cnLINK_LOGS_DATA_MAX_COUNT - 1)
            Next
            ' Dropping the count below the maximum sends the new entry to the freed last slot;
            ' after the increment, pmLogCount is back at the maximum.
            pmLogCount = cnLINK_LOGS_DATA_MAX_COUNT - 1
        End If

        Get_NewLogIdx = pmLogCount
        dtLog_LogMethodType(pmLogCount) = 0
        dtLog_ApiMethodStatus(pmLogCount) = 0
        dtLog_LinkCompId(pmLogCount) = ""
        dtLog_LinkLgUsId(pmLogCount) = ""
        dtLog_PaNo(pmLogCount) = ""
        dtLog_ApiResultMessage(pmLogCount) = ""
        dtLog_ErrMsgText(pmLogCount) = ""
        ' The time is stamped when the slot is taken, not when the caller fills it.
        dtLog_ApiUpDateTime(pmLogCount) = Now
        pmLogCount = pmLogCount + 1
    End Function

    '********************************************************************************************************************
    '機能 : ログを1件追加する
    '========================================================================================================================
    Public Function Add_LinkLog(intPmLogMethodType As Integer, intPmMethodStatus As Integer, strPmResultMessage As String,
                                Optional strPmErrMsgText As String = "") As Long
        ' Only four fields are filled here; dtLog_LinkCompId, dtLog_LinkLgUsId and dtLog_PaNo keep
        ' the "" that Get_NewLogIdx wrote.
        Dim i As Long = Get_NewLogIdx()
        dtLog_LogMethodType(i) = intPmLogMethodType
        dtLog_ApiMethodStatus(i) = intPmMethodStatus
        dtLog_ApiResultMessage(i) = strPmResultMessage
        dtLog_ErrMsgText(i) = strPmErrMsgText
        Return i
    End Function
End Class
