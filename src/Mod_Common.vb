''' <summary>
''' Holds the program's shared constants, enums, settings structure, global state and its startup
''' entry point. Main exits when another process with the same name is already running. Otherwise it
''' stores the application folder and the user's Downloads path in module fields, then shows the
''' main form modally, so the program runs as long as that form is open. Pause_Run and
''' ShowMsg_OnError are helpers, a blocking wait and an error dialog that error handlers elsewhere
''' call.
''' </summary>
Module Mod_Common
  'バージョン情報
  Public Const cnAHKRTBAK_SYSTEM_VER_NO As String = "1.00.01"
  Public Const cnAHKRTBAK_SYSTEM_VER_UPDATE As String = "2024/03/22"

  'その他フォルダパス
  Public Const cnAHKRTBAK_FOLDER_PATH = "C:\Quarirel\EvteNor\"   'アプリケーションフォルダPath

  'リンク系定数
  Public Const cnLINK_LOGS_DATA_MAX_COUNT As Integer = 99999

  'レジストリキー定数
  Public Const cnAHKRTBAK_REGISTRY_KEY_NAME_MY_APP = "HKEY_CURRENT_USER\Software\EvteNor"

  '送信用runtipc定数
  'リンクＵＤＰクライアントPORT番号
  Public Const cnBELLATRA_KARTE_BACKUP_LINK_UDP_CLIENT_REMORT_PORT_NO As Integer = 12051


  '関数の引数/戻値用 定数
  '========================================================================================================================
  Public Enum enCHG_CHAR_PARA
    ''' <summary>
    ''' These values overlap: dpMODE_TOCTL and dpDTYPE_STRING are both 1, and dpMODE_TOREC and
    ''' dpDTYPE_NUM are both 2, so a value alone cannot tell a mode from an item type; the parameter
    ''' it is passed in decides its meaning.
    ''' </summary>
    dpMODE_TOCTL = 1        'データ形式 A:->C:
    dpMODE_TOREC = 2        'データ形式 C:->A:
    dpDTYPE_STRING = 1      '項目タイプ 文字列
    dpDTYPE_NUM = 2         '項目タイプ 数値
  End Enum


  '設定ファイル項目定数
  '========================================================================================================================
  Public Enum enKARTE_BACKUP_OPTION_ITEM_ID
    '１．システム設定
    oiiBELLATRA_SVR_HOST_URL = 11                     'Aｈｉｓｶﾙﾃｾﾝﾀｰ ログインURL
    oiiBELLATRA_LOGIN_COMPUTER_ID = 12                'Aｈｉｓｶﾙﾃｾﾝﾀｰ ログインPC名
    oiiBELLATRA_MY_PC_IP_ADDRESS = 13                 '転送元PC IPアドレス

    'カルテバックアップ設定
    oiiBACKUP_FOLDER_PATH = 21                    'バックアップフォルダパス

    'ブラウザー設定
    oiiCHROME_PROFILE_FOLDER_PATH = 31            'GOOGLE Chrome プロファイルフォルダパス

    'カルテバックアップタスク
    oiiOPTION_KARTE_BACKUP_TASK_WATCHING_INTERVAL_SEC = 52    'カルテバックアップタスク起動インターバル(秒)
    oiiOPTION_KARTE_BACKUP_DAY_BEFORE = 53                    '起動日時の何日前からスキャンを開始するか


    ''' <summary>
    ''' Setting IDs are grouped by tens for each settings section (11 to 13, 21, 31, 52 and 53), and
    ''' all of them sit below this limit.
    ''' </summary>
    oiiMAX_INDEX = 80                             '80以降がシステムに使用
  End Enum

  Public Enum enURCMD_RCV_CMD_TYPE
    rcdKARTE_BACKUP_CMD = 1
    rcdMAX_INDEX = 120
  End Enum
  Public Enum enKARTE_BACKUP_LINK_REQUEST_TYPE
    rqtPOST_KARTE_BACKUP_TASKS = 1
  End Enum

  Public Enum enKARTE_BACKUP_LINK_RESPONCE_ERROR_CODE
    recFOLDER_ACCESS_FAILURE = 1                  'フォルダアクセス不可
    recFILE_DOWNLOAD_FAILURE = 2                  'ファイルダウンロード失敗
  End Enum

  Public Enum enKARTE_BACKUP_LOG_API_METHOD_STATUS_CODE
    mscWAIT = 0                                   '最初のログのみ(開始ログが送信されたが、APIによるNAMESPACE/METHODの定義が未ロード)
    oscRESPONSE = 1                               'レスポンス受信
    oscSUCCESS = 2                                '終了(成功)
    oscERROR = 9                                  'エラー
  End Enum

  Public Enum enKARTE_BACKUP_LOG_METHOD_TYPE
    algEVENT_WACHTING_START = 1
    algREQUEST_BACKUP_TASKS = 10
    algRESPONCE_BACKUP_TASKS = 11
  End Enum
  'istTestピーク対象区分
  Public Enum enTASKTRAN_LINK_CHECKED_KUBUN
    lchkNOT_CHEDK = 0
    lchkCOMPLETED = 1
    lchkERROR = 2
    lchkERROR_RETRY = 3
    lchkCHECKED_SKIP = 4
    lchkCHECKED_SEND = 5
    ''' <summary>
    ''' This shares the value 5 with lchkCHECKED_SEND, so it equals the largest defined value and
    ''' works as an inclusive upper bound.
    ''' </summary>
    lchkMAX_INDEX = 5
  End Enum
  '========================================================================================================================
  Public Enum enKARTE_BACKUP_CMD_RET_CODE   '戻り値=実行ステータス
    ocarcSUCCESS = 1
    ocarcERR_XML_FILE_EXPORT = 10
    ocarcERR_CONNECT_SVR = 11
    ocarcERR_CHROME_NOT_FILE = 12
    ocarcERR_SEND_URL = 13
    ocarcERR_FILE_UPLOAD = 14
  End Enum

  ''' <summary>
  ''' Holds the current settings in seven fields that parallel the seven setting IDs above; because
  ''' it is a structure, assigning it to another variable copies the values.
  ''' </summary>
  Public udtKarteBackupOption As tpKARTE_BACKUP_OPTION
  ''' <summary>
  ''' Both path fields stay empty until Main assigns them at startup.
  ''' </summary>
  Public evteNorAppPath As String = ""
  Public bellatraDownloadFolderPath As String = ""
  Public evteNorStopFlag As Boolean = False

  Public Structure tpKARTE_BACKUP_OPTION
    Dim strBellatraSvrHostUrl As String
    Dim strBellatraLoginComputerId As String
    Dim strBellatraMyPcIpAddress As String
    Dim strBackupFolderPath As String
    Dim strChromeProfileFolderPath As String
    Dim intBackupWatchingIntervalSec As Integer
    Dim intBackupDayBefore As Integer
  End Structure

  ''' <summary>
  ''' A single shared log object, created when the module is first used and reachable from anywhere
  ''' in the program.
  ''' </summary>
  Public clsKarteBackupLogs As New Cls_LinkLogs

  '********************************************************************************************************************
  'モジュール機能 : main
  'モジュール機能 : 処理開始エントリー
  'パラメータ：  なし
  '関数戻り値：  なし
  '========================================================================================================================
  Public Sub Main()
    On Error GoTo Frm_Load_Err

    ' GetProcessesByName includes this process, so a UBound above 0 means a second instance; with
    ' two running, the array holds 2 entries, UBound is 1, and this one exits silently.
    If UBound(Diagnostics.Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
      Exit Sub
    End If

    'アプリケーションフォルダPath
    evteNorAppPath = cnAHKRTBAK_FOLDER_PATH

    'ログインユーザーのダウンロードフォルダPath取得
    bellatraDownloadFolderPath = Get_MyUserDownloadFolder()

    'メイン画面を非表示(ShowDialogは表示されなくても必要)
    Dim fmc As New Frm_Main
    fmc.Visible = False
    ' ShowDialog blocks until the form closes, so the process lives as long as the main form, and
    ' returning from Main then ends the application.
    fmc.ShowDialog()

    Exit Sub

' Errors in the steps above land here and are shown with the location tag main.
Frm_Load_Err:
    '内部エラー
    Call ShowMsg_OnError(Err.Number, Err.Description, "main")
  End Sub
  '********************************************************************************************************************
  'モジュール機能 : Pause
  'モジュール機能 : 指定された秒数待機する
  'パラメータ：  sngWaitSec 待機秒数
  '関数戻り値：  なし
  '========================================================================================================================
  Public Sub Pause_Run(ByVal sngWaitSec As Single)
    On Error GoTo InternalError

    ' Seconds become milliseconds rounded by CInt, so 1.5 gives 1500 ms and 0.0004 gives 0; any
    ' exception is swallowed by the empty handler below, and the call just returns.
    System.Threading.Thread.Sleep(CInt(sngWaitSec * 1000))

    Exit Sub

InternalError:
    '内部エラー
  End Sub
  '********************************************************************************************************************
  '機能 : エラーダイアログ表示
  '機能説明 : エラーダイアログの表示
  'パラメータ：  intErNo 　 エラー番号
  '              strErText  エラー内容
  '　　　　　　  strErrEvtName エラーチェック場所
  '関数戻り値：  MsgBox の戻り値 (エラー時は 0)
  '========================================================================================================================
  Public Function ShowMsg_OnError(intErNo As Integer,
                                  strErText As String, strErrEvtName As String) As Integer
    On Error GoTo ShowMsg_OnError_Err

    ' With OkOnly the dialog has one button, so a successful call returns the OK result.
    ShowMsg_OnError = MsgBox("エラー番号：" & intErNo & vbCrLf &
                             "エラー内容：" & strErText & vbCrLf &
                             "エラー箇所：" & strErrEvtName, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "予期しないエラー(evteNor)")


    Exit Function

' If showing the dialog itself fails, the function exits with its default result of 0 instead of
' raising a new error.
ShowMsg_OnError_Err:
    Exit Function
  End Function
  Private Function Get_MyUserDownloadFolder() As String
    On Error GoTo ExceptErr

    Dim strDirectoryPath As String = ""

    ' This starts from the profile root; the result is only a path built from it, and the folder's
    ' existence is not checked.
    strDirectoryPath = System.Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)

    ' The Downloads folder under the user's profile, e.g. C:\Users\name\Downloads, wherever the
    ' Documents folder lives. On any error the result is Nothing.
    Return IO.Path.Combine(strDirectoryPath, "Downloads")

ExceptErr:

  End Function

End Module
