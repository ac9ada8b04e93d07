''' <summary>
''' On load, fills the version label with the version number and the update date from Mod_Common,
''' reformatted as year, month and day; any failure is reported through ShowMsg_OnError.
''' </summary>
Public Class Frm_Version
  Private Sub Frm_Version_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    On Error GoTo Frm_Load_Err

    '画面項目設定
    Dim strVersion As String

    strVersion = "Ver." & Mod_Common.cnAHKRTBAK_SYSTEM_VER_NO & " ( " & Format(DateTime.Parse(Mod_Common.cnAHKRTBAK_SYSTEM_VER_UPDATE), "yyyy年MM月dd日") & " )"
    Lbl_AppVerNo.Text = strVersion

    Exit Sub

Frm_Load_Err:
    '内部エラー
    Call ShowMsg_OnError(Err.Number, Err.Description, "Frm_Version.frmVersion_Load")
  End Sub
End Class
