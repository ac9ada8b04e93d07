'アプリケーションのインストール先 (Frm_Option が作成するのみで、メンバーを呼ぶ処理はない)
Public Class Cls_GetAppInstPath
End Class
