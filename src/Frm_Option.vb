' Lets the user view, validate and save the backup tool's options, and test the configured browser
' profile and backup launch. On load, each option id from 1 to oiiMAX_INDEX is read through
' clsGetRegOption into its text box, with defaults for empty or non-numeric values. OK and the
' test button both run Check_InputData before SaveRegData_Option. SaveRegData_Option copies the
' boxes into the shared udtKarteBackupOption structure and writes them to the registry. The
' message after saving says the program must be restarted for the settings to take effect.
Imports Newtonsoft
Public Class Frm_Option
    ''' <summary>
    ''' Shared by load and save: it returns the stored value for an option id and maps an id to its
    ''' registry value name.
    ''' </summary>
    Dim clsGetRegOption As New Cls_GetRegistOption
    ''' <summary>
    ''' Used only by the test button, after the options have been saved.
    ''' </summary>
    Dim clsBellatraUrlScheme As New Cls_BellatraUrlSchema
    Dim clsGetAppPath As New Cls_GetAppInstPath
    ''' <summary>
    ''' One instance is reused for every browser check, and its window position and size properties
    ''' are set again before each launch.
    ''' </summary>
    Dim clsOpenChrome As New Cls_OpenChromeBrowser
    Private Sub Frm_Option_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo ErrHandle

        Call LoadRegData_Option()

        Exit Sub
ErrHandle:
        ShowMsg_OnError(Err.Number, Err.Description, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Return
    End Sub
    Private Sub Cmd_Cancel_Click(sender As Object, e As EventArgs) Handles Cmd_Cancel.Click
        On Error GoTo ErrHandle

        Me.Close()

        Exit Sub
ErrHandle:
        ShowMsg_OnError(Err.Number, Err.Description, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Return
    End Sub
    ''' <summary>
    ''' Loops over every option id and asks for its stored value; the Select routes it to the
    ''' matching text box. Ids with no Case are read but ignored.
    ''' </summary>
    Private Sub LoadRegData_Option()

        On Error GoTo ErrHandle

        Dim wkItemValue As String
        Dim iCnt As Integer

        wkItemValue = ""

        For iCnt = 1 To enKARTE_BACKUP_OPTION_ITEM_ID.oiiMAX_INDEX '設定値を取得

            wkItemValue = clsGetRegOption.Get_OptionItemRegData(iCnt)

            Select Case iCnt

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_SVR_HOST_URL  'AHISサーバーURL
                    If wkItemValue = "" Then wkItemValue = "https://"
                    Me.Txt_BellatraSvrHostUrl.Text = wkItemValue

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_LOGIN_COMPUTER_ID  'AHISログイン端末ID
                    Me.Txt_BellatraLoginComputerId.Text = wkItemValue

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_MY_PC_IP_ADDRESS  '連携端末のIPアドレス
                    Me.Txt_MyPcAddress.Text = wkItemValue

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBACKUP_FOLDER_PATH  'バックアップ先フォルダ
                    Me.Txt_BackupFolderPath.Text = wkItemValue

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiCHROME_PROFILE_FOLDER_PATH  'ChromeProfile保存先フォルダパス  
                    If wkItemValue = "" Then wkItemValue = "C:\chrome\user9"
                    Me.Txt_ChromeProfilePath.Text = wkItemValue

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiOPTION_KARTE_BACKUP_TASK_WATCHING_INTERVAL_SEC  'バックアップ監視間隔(秒)
                    ' A numeric value is converted with CInt and any other value falls back to 600
                    ' seconds. For example, "120" shows 120, while an empty value or "abc" shows
                    ' 600.
                    If IsNumeric(wkItemValue) Then
                        Me.Txt_WatchingIntervalSec.Text = CInt(wkItemValue)
                    Else
                        Me.Txt_WatchingIntervalSec.Text = 600
                    End If

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiOPTION_KARTE_BACKUP_DAY_BEFORE  'バックアップ抽出期間(～日前)
                    ' Follows the same pattern as the interval: a non-numeric or empty stored
                    ' value shows the default of 3 days.
                    If IsNumeric(wkItemValue) Then
                        Me.Txt_BackupDayBefore.Text = CInt(wkItemValue)
                    Else
                        Me.Txt_BackupDayBefore.Text = 3
                    End If

            End Select

        Next

        Exit Sub
ErrHandle:
        ShowMsg_OnError(Err.Number, Err.Description, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Return
    End Sub
    ''' <summary>
    ''' Every value is written as text under the key in cnAHKRTBAK_REGISTRY_KEY_NAME_MY_APP, even
    ''' the numeric ones. The CInt calls depend on Check_InputData having run first. A conversion
    ''' error would jump to ErrHandle partway through the loop, leaving earlier items already
    ''' written.
    ''' </summary>
    Private Sub SaveRegData_Option()

        On Error GoTo ErrHandle

        Dim wkItemHeder As String
        Dim wkItemName As String
        Dim wkItemValue As String
        Dim iCnt As Integer


        wkItemHeder = cnAHKRTBAK_REGISTRY_KEY_NAME_MY_APP
        wkItemName = ""
        wkItemValue = ""

        For iCnt = 1 To enKARTE_BACKUP_OPTION_ITEM_ID.oiiMAX_INDEX '設定値を取得
            Select Case iCnt

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_SVR_HOST_URL  'AHISサーバーURL
                    wkItemValue = Me.Txt_BellatraSvrHostUrl.Text
                    udtKarteBackupOption.strBellatraSvrHostUrl = wkItemValue

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_LOGIN_COMPUTER_ID  'AHISログイン端末ID
                    wkItemValue = Me.Txt_BellatraLoginComputerId.Text
                    udtKarteBackupOption.strBellatraLoginComputerId = wkItemValue

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_MY_PC_IP_ADDRESS  '連携端末のIPアドレス
                    wkItemValue = Me.Txt_MyPcAddress.Text
                    udtKarteBackupOption.strBellatraMyPcIpAddress = wkItemValue

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiBACKUP_FOLDER_PATH  'バックアップ先フォルダ
                    wkItemValue = Me.Txt_BackupFolderPath.Text
                    udtKarteBackupOption.strBackupFolderPath = wkItemValue

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiCHROME_PROFILE_FOLDER_PATH  'ChromeProfile保存先フォルダパス  
                    wkItemValue = Me.Txt_ChromeProfilePath.Text
                    udtKarteBackupOption.strChromeProfileFolderPath = wkItemValue

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiOPTION_KARTE_BACKUP_TASK_WATCHING_INTERVAL_SEC  'バックアップ監視間隔(秒)
                    wkItemValue = Me.Txt_WatchingIntervalSec.Text
                    ' The numeric fields go into the structure as Integer, but wkItemValue still
                    ' holds the text, which is what reaches the registry.
                    udtKarteBackupOption.intBackupWatchingIntervalSec = CInt(wkItemValue)

                Case enKARTE_BACKUP_OPTION_ITEM_ID.oiiOPTION_KARTE_BACKUP_DAY_BEFORE  'バックアップ抽出期間(～日前)
                    wkItemValue = Me.Txt_BackupDayBefore.Text
                    udtKarteBackupOption.intBackupDayBefore = CInt(wkItemValue)

                ' Ids without a Case skip the registry write. Otherwise the previous iteration's
                ' wkItemValue would be stored under this id's value name.
                Case Else
                    GoTo NextItem

            End Select

            '_RegDataTableよりレジストリへ設定するレジストリ名を取得
            wkItemName = clsGetRegOption.Get_OptionItemIdToRegValName(iCnt)
            ' An id with no registry name is not persisted, but the structure field above has
            ' already been updated.
            If wkItemName <> "" Then
                My.Computer.Registry.SetValue(wkItemHeder, wkItemName, wkItemValue)
            End If
NextItem:
        Next

        Exit Sub
ErrHandle:
        ShowMsg_OnError(Err.Number, Err.Description, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Return
    End Sub
    ''' <summary>
    ''' Saves only when every check passes. The form stays open on a failed check, so the user can
    ''' correct the focused box.
    ''' </summary>
    Private Sub Cmd_Ok_Click(sender As Object, e As EventArgs) Handles Cmd_Ok.Click

        '-------------------------------------------------------------
        'OKボタン押下時にはレジストリ値設定をする
        '-------------------------------------------------------------
        On Error GoTo ErrHandle

        ' Check_InputData can change the folder boxes by appending a backslash, so saving must
        ' come after it to store the normalized paths.
        If Check_InputData() Then
            Call SaveRegData_Option()
            MsgBox("設定を有効にするには今すぐプログラムを再起動する必要があります", MsgBoxStyle.Information, "確認メッセージ")
            Call Me.Close()
        End If

        Exit Sub
ErrHandle:
        ShowMsg_OnError(Err.Number, Err.Description, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Return
    End Sub
    ''' <summary>
    ''' The checks run in order and stop at the first failure, which shows a message, focuses that
    ''' box and returns False. It also has a side effect: both folder paths get a trailing backslash
    ''' added when they lack one.
    ''' </summary>
    Private Function Check_InputData() As Boolean
        On Error GoTo ErrHandle

        If Me.Txt_BellatraSvrHostUrl.Text = "" Then
            MsgBox("[AHISサーバーURL]が設定されていません", MsgBoxStyle.Exclamation, "エラーメッセージ")
            Me.Txt_BellatraSvrHostUrl.Focus()
            Return False
        End If

        If Strings.Right(Me.Txt_BellatraSvrHostUrl.Text, 10) <> "/BELLATRA/" Then
            MsgBox("[AHISサーバーURL]の最後は必ず「/BELLATRA/」を設定する必要があります。", MsgBoxStyle.Exclamation, "エラーメッセージ")
            Me.Txt_BellatraSvrHostUrl.Focus()
            Return False
        End If

        ' Empty text also fails IsNumeric, so this single check covers both a missing value and a
        ' non-numeric one.
        If IsNumeric(Me.Txt_BellatraLoginComputerId.Text) = False Then
            MsgBox("[AHISログイン端末ID]が設定されていません", MsgBoxStyle.Exclamation, "エラーメッセージ")
            Me.Txt_BellatraLoginComputerId.Focus()
            Return False
        End If

        If Me.Txt_MyPcAddress.Text = "" Then
            MsgBox("[連携端末IPアドレス]が設定されていません", MsgBoxStyle.Exclamation, "エラーメッセージ")
            Me.Txt_MyPcAddress.Focus()
            Return False
        End If

        If Me.Txt_BackupFolderPath.Text = "" Then
            MsgBox("[バックアップ先フォルダ]が設定されていません", MsgBoxStyle.Exclamation, "エラーメッセージ")
            Me.Txt_BackupFolderPath.Focus()
            Return False
        End If

        ' The backslash is added silently and the change shows in the box. For example,
        ' "D:\backup" becomes "D:\backup\".
        If Strings.Right(Me.Txt_BackupFolderPath.Text, 1) <> "\" Then
            Me.Txt_BackupFolderPath.Text = Me.Txt_BackupFolderPath.Text & "\"
        End If

        If Me.Txt_ChromeProfilePath.Text = "" Then
            MsgBox("[プロファイル保存先フォルダ]が設定されていません", MsgBoxStyle.Exclamation, "エラーメッセージ")
            Me.Txt_ChromeProfilePath.Focus()
            Return False
        End If

        If Strings.Right(Me.Txt_ChromeProfilePath.Text, 1) <> "\" Then
            Me.Txt_ChromeProfilePath.Text = Me.Txt_ChromeProfilePath.Text & "\"
        End If

        If IsNumeric(Me.Txt_WatchingIntervalSec.Text) = False Then
            MsgBox("[フォルダ監視間隔]が設定されていません", MsgBoxStyle.Exclamation, "エラーメッセージ")
            Me.Txt_WatchingIntervalSec.Focus()
            Return False
        Else
            ' 30 is accepted and 29 is rejected.
            If CInt(Me.Txt_WatchingIntervalSec.Text) < 30 Then
                MsgBox("[フォルダ監視間隔]に30秒以下の数値は設定できません", MsgBoxStyle.Exclamation, "エラーメッセージ")
                Me.Txt_WatchingIntervalSec.Focus()
                Return False
            End If
        End If

        If IsNumeric(Me.Txt_BackupDayBefore.Text) = False Then
            MsgBox("[抽出期間(～日前)]が設定されていません", MsgBoxStyle.Exclamation, "エラーメッセージ")
            Me.Txt_BackupDayBefore.Focus()
            Return False
        Else
            ' 1 is accepted, while 0 and negative values are rejected.
            If CInt(Me.Txt_BackupDayBefore.Text) < 1 Then
                MsgBox("[抽出期間(～日前)]に「1」以下の値は設定できません", MsgBoxStyle.Exclamation, "エラーメッセージ")
                Me.Txt_BackupDayBefore.Focus()
                Return False
            End If
        End If

        Return True

' Any runtime error, such as CInt overflowing on "99999999999", is shown and returns False.
ErrHandle:
        ShowMsg_OnError(Err.Number, Err.Description, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Return False
    End Function
    ''' <summary>
    ''' The selected path has no trailing backslash. Check_InputData adds one when OK or the test
    ''' button is pressed.
    ''' </summary>
    Private Sub Cmd_OpenFolder1_Click(sender As Object, e As EventArgs) Handles Cmd_OpenFolder1.Click
        On Error GoTo ErrHandle

        If Me.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            Me.Txt_BackupFolderPath.Text = Me.FolderBrowserDialog1.SelectedPath
        End If

        Exit Sub
ErrHandle:
    End Sub
    ''' <summary>
    ''' Runs the same validate-and-save sequence as OK, so the registry and udtKarteBackupOption
    ''' hold the current values before the URL scheme class is called with this form and True. The
    ''' form then closes.
    ''' </summary>
    Private Sub Cmd_StartTest_Click(sender As Object, e As EventArgs) Handles Cmd_StartTest.Click
        '-------------------------------------------------------------
        'BackupKarteTasks起動指令URLをブラウザで連携
        '-------------------------------------------------------------
        On Error GoTo ErrHandle

        If Check_InputData() Then
            Call SaveRegData_Option()
            Call clsBellatraUrlScheme.cmdBellatraUrlScheme_BackupKarteTasksEvent(Me, True)
            Call Me.Close()
        End If

        Exit Sub
ErrHandle:
        ShowMsg_OnError(Err.Number, Err.Description, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Return
    End Sub
    Private Sub Cmd_OpenFolder2_Click(sender As Object, e As EventArgs) Handles Cmd_OpenFolder2.Click
        On Error GoTo ErrHandle

        ' Shares FolderBrowserDialog1 with the backup folder button, so the dialog may open at the
        ' folder chosen last time.
        If Me.FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            Me.Txt_ChromeProfilePath.Text = Me.FolderBrowserDialog1.SelectedPath
        End If

        Exit Sub
ErrHandle:
    End Sub
    ''' <summary>
    ''' Opens the browser with the profile folder typed in the box, using an empty file name, a
    ''' 1000x800 window at position 0,0, and the arguments 0 and True.
    ''' </summary>
    Private Sub Cmd_OpenChromeProfile_Click(sender As Object, e As EventArgs) Handles Cmd_OpenChromeProfile.Click
        '-------------------------------------------------------------
        'Chromeブラウザの動作確認を行う
        '-------------------------------------------------------------
        On Error GoTo ErrHandle

        Dim wkFileName As String
        Dim wkProfilePath As String

        wkFileName = ""

        wkProfilePath = Me.Txt_ChromeProfilePath.Text
        ' Uses the raw box text without Check_InputData, so the path may lack a trailing
        ' backslash. An empty box does nothing and shows no message.
        If wkProfilePath <> "" Then
            With clsOpenChrome
                .pmMvSize_X = 0
                .pmMvSize_Y = 0
                .pmMvSize_Width = 1000
                .pmMvSize_Height = 800
                ' Any return code other than ocarcSUCCESS shows the launch failure message.
                ' Runtime errors raised inside the call go to ErrHandle instead.
                If .CreateNewProcess_ChromeOpenUrl(Me, wkProfilePath, wkFileName, 0, True) <> enKARTE_BACKUP_CMD_RET_CODE.ocarcSUCCESS Then
                    MsgBox("Google Chrome (chrome.exe) を起動できません", MsgBoxStyle.Exclamation, "エラーメッセージ")
                End If
            End With
        End If

        Exit Sub
ErrHandle:
        ShowMsg_OnError(Err.Number, Err.Description, System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub
End Class
