Imports System.Collections.Concurrent

Public Class LinkTests
    Private Shared Function LogMessages() As String()
        Return Enumerable.Range(0, CInt(clsKarteBackupLogs.pmLogCount)).Select(Function(i) clsKarteBackupLogs.dtLog_ApiResultMessage(i)).ToArray()
    End Function

    <Fact>
    Public Sub BackupLink_FetchesEachTaskFileReportsItAndSkipsDoneOnes()
        Dim strKarteDir As String = NewTempDir()
        Dim strBackupDir As String = NewTempDir()
        IO.File.WriteAllText(IO.Path.Combine(strKarteDir, "karteA.pdf"), "A")
        IO.File.WriteAllText(IO.Path.Combine(strKarteDir, "karteB.pdf"), "B")
        IO.File.WriteAllText(IO.Path.Combine(strKarteDir, "karteOld.pdf"), "old")
        IO.File.SetLastWriteTime(IO.Path.Combine(strKarteDir, "karteOld.pdf"), Now.AddDays(-5))

        ' Random.Next(1000) yields 0 to 999, so the stub server listens on a port from 18000 to
        ' 18999. This makes a clash between overlapping runs less likely.
        Dim intPort As Integer = 18000 + New Random().Next(1000)
        Dim ahisOut As New ConcurrentQueue(Of String)
        Dim ahis As Process = Process.Start(New ProcessStartInfo("mono", String.Join(" ",
                                  IO.Path.Combine(RepoDir, "stubs", "ahis", "bin", "Debug", "net48", "AhisServer.exe"), intPort, strKarteDir, "77", "88")) With {
                                  .UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler ahis.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then ahisOut.Enqueue(e.Data)
        ahis.BeginOutputReadLine()
        ' Waits for the first line of stub output before any request is sent.
        Assert.True(WaitFor(Function() ahisOut.Count > 0), "the AHIS stand-in did not start")

        UseChrome(IO.Path.Combine(RepoDir, "stubs", "chrome", "bin", "Debug", "net48"))
        ' Get_MyUserDownloadFolder is non-public and shared, so it is called through reflection
        ' with a null target. Its result sets the download folder.
        bellatraDownloadFolderPath = CStr(GetType(Frm_Main).Assembly.GetType("EvteNor.Mod_Common").GetMethod("Get_MyUserDownloadFolder",
                                          Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing))
        With udtKarteBackupOption
            .strBellatraSvrHostUrl = "http://127.0.0.1:" & intPort & "/BELLATRA/"
            .strBellatraLoginComputerId = "5"
            .strBellatraMyPcIpAddress = "127.0.0.1"
            ' A trailing backslash is appended, which matches how the option form stores folder
            ' paths.
            .strBackupFolderPath = strBackupDir & "\"
            .intBackupDayBefore = 3
        End With
        clsKarteBackupLogs.Clear_LinkLogs()

        Dim frm As New Frm_Main
        Try
            CallPrivate(frm, "Start_udpBellatraReceiveClient")
            Dim clsUrlScheme As New Cls_BellatraUrlSchema

            clsUrlScheme.cmdBellatraUrlScheme_BackupKarteTasksEvent(frm, False)
            ' If the wait fails, the assertion message shows the stub's output.
            Assert.True(WaitFor(Function() LogMessages().Contains("処理件数: 2件")), String.Join(vbLf, ahisOut))
            Assert.Equal({"karteA.pdf", "karteB.pdf"}, IO.Directory.GetFiles(strBackupDir).Select(Function(f) IO.Path.GetFileName(f)).OrderBy(Function(n) n))
            Assert.Equal("A", IO.File.ReadAllText(IO.Path.Combine(strBackupDir, "karteA.pdf")))
            ' Each fetched task is expected to be reported back to the stub as done.
            Assert.True(WaitFor(Function() ahisOut.Where(Function(l) l.EndsWith(" done")).Count() = 2), String.Join(vbLf, ahisOut))
            Assert.Equal("88", clsKarteBackupLogs.dtLog_LinkLgUsId(1))

            Using udpOther As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Parse("127.0.0.2"), 0))   'AHISサーバーでないホスト
                Dim bytCmd As Byte() = Text.Encoding.UTF8.GetBytes("linkreqcmd=post/kartebackuptasks&lguserid=99&explinkdata=")
                udpOther.Send(bytCmd, bytCmd.Length, New Net.IPEndPoint(Net.IPAddress.Loopback, 12051))
            End Using
            clsUrlScheme.cmdBellatraUrlScheme_BackupKarteTasksEvent(frm, False)
            Assert.True(WaitFor(Function() LogMessages().Contains("処理件数: 0件")), String.Join(vbLf, ahisOut))
            ' Only the first pmLogCount entries are checked, because the log arrays can hold stale
            ' slots beyond that count.
            Assert.DoesNotContain("99", clsKarteBackupLogs.dtLog_LinkLgUsId.Take(CInt(clsKarteBackupLogs.pmLogCount)))

            ' A new task file is added, and the backup folder is pointed at a subfolder that does
            ' not exist. This forces the copy step to fail.
            IO.File.WriteAllText(IO.Path.Combine(strKarteDir, "karteC.pdf"), "C")
            udtKarteBackupOption.strBackupFolderPath = IO.Path.Combine(strBackupDir, "missing") & "\"
            clsUrlScheme.cmdBellatraUrlScheme_BackupKarteTasksEvent(frm, False)
            Assert.True(WaitFor(Function() ahisOut.Any(Function(l) l.EndsWith("task karteC.pdf error 1 (folder failure)"))), String.Join(vbLf, ahisOut))
            Assert.Equal("バックアップ先フォルダの接続(参照)に失敗しました", LogMessages().Last())
            ' pmLogCount - 1 is the index of the newest entry, which must carry the error status.
            Assert.Equal(enKARTE_BACKUP_LOG_API_METHOD_STATUS_CODE.oscERROR, clsKarteBackupLogs.dtLog_ApiMethodStatus(clsKarteBackupLogs.pmLogCount - 1))
        Finally
            ' The UDP listener is closed before the form is disposed and the stub process is
            ' killed. This runs even when an assertion fails.
            CloseUdp(frm)
            frm.Dispose()
            ahis.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub ReceivedCommand_ValuesAreUrlDecodedAndAbsentOnesEmpty()
        Dim cls As New Cls_UdpRcvCmd
        Dim strCmd As String = "linkreqcmd=post/kartebackuptasks&lgcompid=77&testflag=true&explinkdata=a%20b.pdf%2Cc.pdf"
        ' "%20" decodes to a space and "%2C" to a comma, so the stored value comes back as "a
        ' b.pdf,c.pdf".
        Assert.Equal("a b.pdf,c.pdf", cls.Get_SetParamStr("explinkdata", strCmd))
        Assert.Equal("post/kartebackuptasks", cls.Get_SetParamStr("linkreqcmd", strCmd))
        Assert.Equal("", cls.Get_SetParamStr("lguserid", strCmd))
        ' "testflag" is present but "flag" is not. An empty result shows that a key is never
        ' matched by its suffix.
        Assert.Equal("", cls.Get_SetParamStr("flag", strCmd))
    End Sub

    <Fact>
    Public Sub LogScreen_ListsTheWatchStart()
        clsKarteBackupLogs.Clear_LinkLogs()
        udtKarteBackupOption.intBackupWatchingIntervalSec = 600
        Using frm As New Frm_Main, logs As New Frm_LinkLogStatus
            frm.chkStartTaskSchduleBackupKarte()
            ' Starting the scheduled watch opens exactly one check form, which is closed so that
            ' only the log screen remains.
            Application.OpenForms.OfType(Of Frm_ChkTaskKarteBackup)().Single().Close()
            logs.Show()
            Assert.Equal(1, logs.Lvw_LinkLogs.Items.Count)
            ' Sub-item 1 shows the API log kind and sub-item 2 the status, both by their enum
            ' names.
            Assert.Equal("algEVENT_WACHTING_START", logs.Lvw_LinkLogs.Items(0).SubItems(1).Text)
            Assert.Equal("oscSUCCESS", logs.Lvw_LinkLogs.Items(0).SubItems(2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub LinkLogs_WhenFull_DropTheOldest()
        clsKarteBackupLogs.Clear_LinkLogs()
        ' The log is filled to exactly its capacity, with messages "1" to "N".
        For n As Integer = 1 To cnLINK_LOGS_DATA_MAX_COUNT
            clsKarteBackupLogs.Add_LinkLog(0, 0, CStr(n))
        Next
        ' Adding one more entry to a full log returns the last slot's index, N - 1. The count
        ' stays at N.
        Assert.Equal(cnLINK_LOGS_DATA_MAX_COUNT - 1, clsKarteBackupLogs.Add_LinkLog(0, 0, "last"))
        Assert.Equal(cnLINK_LOGS_DATA_MAX_COUNT, clsKarteBackupLogs.pmLogCount)
        ' Slot 0 now holds "2", which shows that the oldest entry "1" was dropped and the rest
        ' shifted down.
        Assert.Equal("2", clsKarteBackupLogs.dtLog_ApiResultMessage(0))
        ' Clears again so that later tests start with an empty log.
        clsKarteBackupLogs.Clear_LinkLogs()
    End Sub
End Class
