'更新プログラム (アプリケーションフォルダの Patch フォルダ) の確認と起動
Public Class Cls_UpdatePatch
    Const cnPATCH_FOLDER_NAME As String = "Patch"
    Const cnPATCH_INFO_FILE_NAME As String = "PatchInfo.txt"      '1行目:バージョンNo. 2行目:更新日
    Const cnPATCH_PROGRAM_FILE_NAME As String = "EvteNorPatch.exe"

    ''' <summary>
    ''' Check_NewUpdatePatch fills these from PatchInfo.txt so the caller can show the found version
    ''' and date.
    ''' </summary>
    Public pmPatchVerNo As String = ""
    Public pmPatchUpDateTime As String = ""

    '********************************************************************************************************************
    '機能 : 現在のバージョンより新しい更新プログラムがあるか
    '========================================================================================================================
    Public Function Check_NewUpdatePatch() As Boolean
        On Error GoTo ErrHandle

        Dim strInfoPath As String = IO.Path.Combine(evteNorAppPath, cnPATCH_FOLDER_NAME, cnPATCH_INFO_FILE_NAME)
        ' No Patch folder or no info file means no update.
        If Not IO.File.Exists(strInfoPath) Then
            Return False
        End If

        Dim strLines() As String = IO.File.ReadAllLines(strInfoPath)
        pmPatchVerNo = Trim(strLines(0))
        ' A file with fewer than two lines throws here and falls through to ErrHandle, which
        ' returns False.
        pmPatchUpDateTime = Trim(strLines(1))

        ' The numbers are compared as versions, not as text: "1.00.02" parses to 1.0.2 and beats
        ' "1.00.01" (1.0.1). A number that cannot be parsed also ends in False.
        Return New Version(pmPatchVerNo) > New Version(cnAHKRTBAK_SYSTEM_VER_NO)

ErrHandle:
        Return False
    End Function

    '********************************************************************************************************************
    '機能 : 更新プログラムを起動し、ファイルを置き換えられるようにこのプログラムを終了する
    '========================================================================================================================
    Public Sub UpdateStart_NewPatch()
        ' GetFullPath makes the patch's working directory absolute.
        Dim strPatchFolder As String = IO.Path.GetFullPath(IO.Path.Combine(evteNorAppPath, cnPATCH_FOLDER_NAME))

        ' With UseShellExecute False, the exe file itself is started, with the Patch folder as its
        ' working directory.
        Process.Start(New ProcessStartInfo(IO.Path.Combine(strPatchFolder, cnPATCH_PROGRAM_FILE_NAME)) With {
                      .WorkingDirectory = strPatchFolder, .UseShellExecute = False})
        Application.Exit()
    End Sub
End Class
