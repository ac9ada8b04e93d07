<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_LinkLogStatus
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Lvw_LinkLogs = New System.Windows.Forms.ListView()
        Me.Col_UpDateTime = New System.Windows.Forms.ColumnHeader()
        Me.Col_LogMethodType = New System.Windows.Forms.ColumnHeader()
        Me.Col_ApiMethodStatus = New System.Windows.Forms.ColumnHeader()
        Me.Col_LinkCompId = New System.Windows.Forms.ColumnHeader()
        Me.Col_LinkLgUsId = New System.Windows.Forms.ColumnHeader()
        Me.Col_PaNo = New System.Windows.Forms.ColumnHeader()
        Me.Col_ApiResultMessage = New System.Windows.Forms.ColumnHeader()
        Me.Col_ErrMsgText = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'Lvw_LinkLogs
        '
        Me.Lvw_LinkLogs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Col_UpDateTime, Me.Col_LogMethodType, Me.Col_ApiMethodStatus, Me.Col_LinkCompId, Me.Col_LinkLgUsId, Me.Col_PaNo, Me.Col_ApiResultMessage, Me.Col_ErrMsgText})
        Me.Lvw_LinkLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lvw_LinkLogs.FullRowSelect = True
        Me.Lvw_LinkLogs.GridLines = True
        Me.Lvw_LinkLogs.Name = "Lvw_LinkLogs"
        Me.Lvw_LinkLogs.TabIndex = 0
        Me.Lvw_LinkLogs.View = System.Windows.Forms.View.Details
        '
        'Col_UpDateTime
        '
        Me.Col_UpDateTime.Text = "日時"
        Me.Col_UpDateTime.Width = 140
        '
        'Col_LogMethodType
        '
        Me.Col_LogMethodType.Text = "種別"
        Me.Col_LogMethodType.Width = 230
        '
        'Col_ApiMethodStatus
        '
        Me.Col_ApiMethodStatus.Text = "ステータス"
        Me.Col_ApiMethodStatus.Width = 100
        '
        'Col_LinkCompId
        '
        Me.Col_LinkCompId.Text = "医療機関ID"
        Me.Col_LinkCompId.Width = 80
        '
        'Col_LinkLgUsId
        '
        Me.Col_LinkLgUsId.Text = "ユーザーID"
        Me.Col_LinkLgUsId.Width = 80
        '
        'Col_PaNo
        '
        Me.Col_PaNo.Text = "患者番号"
        Me.Col_PaNo.Width = 70
        '
        'Col_ApiResultMessage
        '
        Me.Col_ApiResultMessage.Text = "結果メッセージ"
        Me.Col_ApiResultMessage.Width = 280
        '
        'Col_ErrMsgText
        '
        Me.Col_ErrMsgText.Text = "エラー内容"
        Me.Col_ErrMsgText.Width = 280
        '
        'Frm_LinkLogStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 400)
        Me.Controls.Add(Me.Lvw_LinkLogs)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "Frm_LinkLogStatus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "連携ログステータス"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Lvw_LinkLogs As ListView
    Friend WithEvents Col_UpDateTime As ColumnHeader
    Friend WithEvents Col_LogMethodType As ColumnHeader
    Friend WithEvents Col_ApiMethodStatus As ColumnHeader
    Friend WithEvents Col_LinkCompId As ColumnHeader
    Friend WithEvents Col_LinkLgUsId As ColumnHeader
    Friend WithEvents Col_PaNo As ColumnHeader
    Friend WithEvents Col_ApiResultMessage As ColumnHeader
    Friend WithEvents Col_ErrMsgText As ColumnHeader
End Class
