'オプション設定値のレジストリ読み込み
Public Class Cls_GetRegistOption
    '設定項目ID → レジストリ値の名前
    Private ReadOnly _RegDataTable As New Dictionary(Of Integer, String) From {
        {enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_SVR_HOST_URL, "BellatraSvrHostUrl"},
        {enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_LOGIN_COMPUTER_ID, "BellatraLoginComputerId"},
        {enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_MY_PC_IP_ADDRESS, "BellatraMyPcIpAddress"},
        {enKARTE_BACKUP_OPTION_ITEM_ID.oiiBACKUP_FOLDER_PATH, "BackupFolderPath"},
        {enKARTE_BACKUP_OPTION_ITEM_ID.oiiCHROME_PROFILE_FOLDER_PATH, "ChromeProfileFolderPath"},
        {enKARTE_BACKUP_OPTION_ITEM_ID.oiiOPTION_KARTE_BACKUP_TASK_WATCHING_INTERVAL_SEC, "KarteBackupTaskWatchingIntervalSec"},
        {enKARTE_BACKUP_OPTION_ITEM_ID.oiiOPTION_KARTE_BACKUP_DAY_BEFORE, "KarteBackupDayBefore"}}

    '********************************************************************************************************************
    '機能 : 設定項目IDのレジストリ値の名前 (表にないIDは "")
    '========================================================================================================================
    Public Function Get_OptionItemIdToRegValName(intPmItemId As Integer) As String
        ' The ID is checked first because indexing the dictionary with an absent ID throws
        ' KeyNotFoundException.
        If _RegDataTable.ContainsKey(intPmItemId) Then
            Return _RegDataTable(intPmItemId)
        End If
        Return ""
    End Function

    '********************************************************************************************************************
    '機能 : 設定項目IDの設定値をレジストリから取得 (未設定は "")
    '========================================================================================================================
    Public Function Get_OptionItemRegData(intPmItemId As Integer) As String
        ' With On Error, the caller never sees an exception; every path returns a string.
        On Error GoTo ErrHandle

        Dim strValName As String = Get_OptionItemIdToRegValName(intPmItemId)
        ' An ID with no value name returns "" without touching the registry.
        If strValName = "" Then
            Return ""
        End If

        ' GetValue reads the named value under cnAHKRTBAK_REGISTRY_KEY_NAME_MY_APP and falls back
        ' to "" when the value name is absent; CStr turns a stored number into text.
        Return CStr(My.Computer.Registry.GetValue(cnAHKRTBAK_REGISTRY_KEY_NAME_MY_APP, strValName, ""))

' Any error in the read, such as a key that cannot be opened or a value CStr cannot convert, ends
' here and is reported as unset.
ErrHandle:
        Return ""
    End Function
End Class
