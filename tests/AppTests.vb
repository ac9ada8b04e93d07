''' <summary>
''' Drives the whole program through RunMain: Sub Main runs on its own thread, each test acts on the
''' idle main form, then checks the captured message texts and that Sub Main ended. The cases are a
''' first start with no stored options, the version form, and the update check for a missing, an
''' equal and a newer patch.
''' </summary>
Public Class AppTests
    <Fact>
    Public Sub FirstStart_AsksForTheOptions_AndExitEndsSubMain()
        Dim menuTexts As String() = Nothing
        Dim startTexts As New List(Of String)
        ' Removing the program's registry key makes this a first start; False means no error if
        ' the key is already gone.
        My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\EvteNor", False)
        Dim bolEnded As Boolean = RunMain(Sub(frm)
                                              menuTexts = frm.ConMenu_App.Items.OfType(Of ToolStripMenuItem)().Select(Function(m) m.Text).ToArray()
                                              frm.MnuTool_Exit.PerformClick()
                                          End Sub, startTexts:=startTexts)

        Assert.Equal({"[オプション設定]を今すぐ設定しますか?"}, startTexts)
        Assert.Equal({"連携ログステータス...", "オプション設定...", "更新プログラムの確認...", "バージョン情報...", "終了(&X)"}, menuTexts)
        Assert.True(bolEnded, "Sub Main did not end after 終了")
    End Sub

    <Fact>
    Public Sub Version_ShowsVersionNoAndDate()
        Using frm As New Frm_Version
            frm.Show()
            Assert.Equal("Ver.1.00.01 ( 2024年03月22日 )", frm.Lbl_AppVerNo.Text)
            Assert.NotNull(frm.PictureBox1.Image)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateCheck_OffersOnlyANewerPatchAndYesStartsItAndEnds()
        Dim strAppDir As String = NewTempDir()
        Dim strPatchDir As String = IO.Path.Combine(strAppDir, "Patch")
        Dim strRecord As String = IO.Path.Combine(strAppDir, "record.txt")
        Dim answers As New List(Of String)
        ' The variable is set in this process so the started patch, a copy of the recorder,
        ' inherits it and writes record.txt.
        Environment.SetEnvironmentVariable("CHROME_RECORD", strRecord)

        Dim bolEnded As Boolean = RunMain(
            Sub(frm)
                evteNorAppPath = strAppDir
                Using answerNo As New MsgBoxAnswerer
                    frm.MnuTool_CheckUpdatePatch.PerformClick()                 'Patch フォルダなし
                    IO.Directory.CreateDirectory(strPatchDir)
                    IO.File.WriteAllLines(IO.Path.Combine(strPatchDir, "PatchInfo.txt"), {"1.00.01", "2024/03/22"})
                    frm.MnuTool_CheckUpdatePatch.PerformClick()                 '同じバージョン
                    IO.File.WriteAllLines(IO.Path.Combine(strPatchDir, "PatchInfo.txt"), {"1.00.02", "2024/04/15"})
                    frm.MnuTool_CheckUpdatePatch.PerformClick()                 'いいえ
                    answers.AddRange(answerNo.Texts)
                End Using
                ' The recorder stands in for the patch program; chmod makes the copy executable
                ' when the test runs outside Windows.
                IO.File.Copy(IO.Path.Combine(RecorderDir, "chrome.exe"),
                             IO.Path.Combine(strPatchDir, "EvteNorPatch.exe"))
                Process.Start("chmod", "+x " & IO.Path.Combine(strPatchDir, "EvteNorPatch.exe")).WaitForExit()
                Using answerYes As New MsgBoxAnswerer(True)
                    frm.MnuTool_CheckUpdatePatch.PerformClick()                 'はい
                End Using
            End Sub)

        ' Three checks are answered No: a missing Patch folder and the same version both report
        ' that nothing was found, and the newer patch is offered with its version and date.
        Assert.Equal(3, answers.Count)
        Assert.Equal("新しい更新プログラムは見つかりませんでした", answers(0))
        Assert.Equal("新しい更新プログラムは見つかりませんでした", answers(1))
        Assert.StartsWith("[Ver.1.00.02(2024/04/15)]版の更新プログラムが見つかりました", answers(2))
        Assert.True(bolEnded, "Sub Main did not end after the patch started")
        ' Sub Main ending shows the program exited after starting the patch, and the record file
        ' shows the patch actually ran.
        Assert.True(WaitFor(Function() IO.File.Exists(strRecord), 10), "the patch program did not run")
    End Sub
End Class
