''' <summary>
''' Exercises the option form and the Chrome launcher against settings stored under
''' HKCU\Software\EvteNor. Each registry test deletes that key first, so the form loads its
''' defaults. Helper methods fill every field and read back the saved host URL. Valid values must
''' survive an OK-and-reopen cycle, and each invalid field must show one message, keep the form open
''' and store nothing. The Chrome tests check the launch arguments and the error codes returned when
''' no browser or no downloaded file is found.
''' </summary>
Public Class OptionTests
    Private Shared Function StoredUrl() As String
        Return New Cls_GetRegistOption().Get_OptionItemRegData(enKARTE_BACKUP_OPTION_ITEM_ID.oiiBELLATRA_SVR_HOST_URL)
    End Function

    ''' <summary>
    ''' Leaves the Chrome profile field as loaded, so only the other six fields vary between tests.
    ''' </summary>
    Private Shared Function OpenOptionWith(url As String, intervalSec As String, backupFolder As String) As Frm_Option
        Dim frm As New Frm_Option
        frm.Show()
        frm.Txt_BellatraSvrHostUrl.Text = url
        frm.Txt_BellatraLoginComputerId.Text = "5"
        frm.Txt_MyPcAddress.Text = "127.0.0.1"
        frm.Txt_BackupFolderPath.Text = backupFolder
        frm.Txt_WatchingIntervalSec.Text = intervalSec
        frm.Txt_BackupDayBefore.Text = "2"
        Return frm
    End Function

    <Fact>
    Public Sub Ok_SavesGoodValuesAndTheNextOpenShowsThem()
        ' Passing False means a missing key does not throw, so the first run also starts clean.
        My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\EvteNor", False)
        Using frm As New Frm_Option
            frm.Show()
            Assert.Equal({"https://", "C:\chrome\user9", "600", "3"},
                         {frm.Txt_BellatraSvrHostUrl.Text, frm.Txt_ChromeProfilePath.Text, frm.Txt_WatchingIntervalSec.Text, frm.Txt_BackupDayBefore.Text})
        End Using

        Using answer As New MsgBoxAnswerer, frm As Frm_Option = OpenOptionWith("http://127.0.0.1:8080/BELLATRA/", "45", "/tmp/backup")
            frm.Cmd_Ok.PerformClick()
            Assert.Equal({"設定を有効にするには今すぐプログラムを再起動する必要があります"}, answer.Texts)
        End Using

        Using frm As New Frm_Option
            frm.Show()
            Assert.Equal({"http://127.0.0.1:8080/BELLATRA/", "5", "127.0.0.1", "/tmp/backup\", "C:\chrome\user9\", "45", "2"},
                         {frm.Txt_BellatraSvrHostUrl.Text, frm.Txt_BellatraLoginComputerId.Text, frm.Txt_MyPcAddress.Text,
                          frm.Txt_BackupFolderPath.Text, frm.Txt_ChromeProfilePath.Text, frm.Txt_WatchingIntervalSec.Text, frm.Txt_BackupDayBefore.Text})
        End Using
    End Sub

    ''' <summary>
    ''' Each case breaks one field: a URL that does not end in "/BELLATRA/", an interval of 29 (45
    ''' is accepted), or an empty backup folder.
    ''' </summary>
    <Theory>
    <InlineData("http://127.0.0.1:8080/BELLA/", "45", "/tmp/backup", "[AHISサーバーURL]の最後は必ず「/BELLATRA/」を設定する必要があります。")>
    <InlineData("http://127.0.0.1:8080/BELLATRA/", "29", "/tmp/backup", "[フォルダ監視間隔]に30秒以下の数値は設定できません")>
    <InlineData("http://127.0.0.1:8080/BELLATRA/", "45", "", "[バックアップ先フォルダ]が設定されていません")>
    Public Sub Ok_RejectsABadFieldAndSavesNothing(url As String, intervalSec As String, backupFolder As String, message As String)
        My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\EvteNor", False)
        Using answer As New MsgBoxAnswerer, frm As Frm_Option = OpenOptionWith(url, intervalSec, backupFolder)
            frm.Cmd_Ok.PerformClick()
            Assert.Equal({message}, answer.Texts)
            ' After a rejection the form stays open, so the user can correct the field.
            Assert.True(frm.Visible)
        End Using
        Assert.Equal("", StoredUrl())
    End Sub

    <Fact>
    Public Sub BrowserCheck_StartsChromeWithTheProfileWindowAndPath()
        Dim strRecord As String = IO.Path.Combine(NewTempDir(), "record.txt")
        Environment.SetEnvironmentVariable("CHROME_RECORD", strRecord)
        UseChrome(RecorderDir)
        ' The profile in the loaded options, not the text box, becomes the --user-data-dir
        ' argument. The typed path (user7) is passed last.
        udtKarteBackupOption.strChromeProfileFolderPath = "C:\chrome\user9\"

        Using frm As New Frm_Option
            frm.Show()
            frm.Txt_ChromeProfilePath.Text = "C:\chrome\user7\"
            frm.Cmd_OpenChromeProfile.PerformClick()
        End Using

        Assert.True(WaitFor(Function() IO.File.Exists(strRecord), 10), "chrome.exe was not started")
        ' The recorded arguments are joined with "|", in launch order.
        Assert.Equal("--user-data-dir=C:\chrome\user9\|--window-position=0,0|--window-size=1000,800|--new-window|C:\chrome\user7\" & vbLf,
                     IO.File.ReadAllText(strRecord))
    End Sub

    <Fact>
    Public Sub Chrome_NotFoundOrNoFileInTime_IsAnError()
        ' Empty download and working folders leave no Chrome executable to find, so the launcher
        ' must report ocarcERR_CHROME_NOT_FILE.
        bellatraDownloadFolderPath = NewTempDir()
        Environment.CurrentDirectory = NewTempDir()
        Assert.Equal(enKARTE_BACKUP_CMD_RET_CODE.ocarcERR_CHROME_NOT_FILE,
                     New Cls_OpenChromeBrowser().CreateNewProcess_ChromeOpenUrl(Nothing, "http://127.0.0.1:9/", "", 0, False))

        ' With the recording Chrome in place, the requested file karte.pdf never appears in the
        ' empty download folder. The result must therefore be something other than success.
        Environment.SetEnvironmentVariable("CHROME_RECORD", IO.Path.Combine(NewTempDir(), "record.txt"))
        UseChrome(RecorderDir)
        Assert.NotEqual(enKARTE_BACKUP_CMD_RET_CODE.ocarcSUCCESS,
                        New Cls_OpenChromeBrowser().CreateNewProcess_ChromeOpenUrl(Nothing, "http://127.0.0.1:9/", "karte.pdf", 1, False))
    End Sub
End Class
