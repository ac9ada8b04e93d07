<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Option
    Inherits System.Windows.Forms.Form

    'フォームがタスク リストをクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Option))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_MyPcAddress = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Txt_BellatraLoginComputerId = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_BellatraSvrHostUrl = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Cmd_Cancel = New System.Windows.Forms.Button()
        Me.Cmd_Ok = New System.Windows.Forms.Button()
        Me.Grp_OptionAction = New System.Windows.Forms.GroupBox()
        Me.Cmd_StartTest = New System.Windows.Forms.Button()
        Me.Txt_BackupDayBefore = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Txt_WatchingIntervalSec = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Cmd_OpenFolder1 = New System.Windows.Forms.Button()
        Me.Txt_BackupFolderPath = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Cmd_OpenChromeProfile = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Cmd_OpenFolder2 = New System.Windows.Forms.Button()
        Me.Txt_ChromeProfilePath = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_OptionAction.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Txt_MyPcAddress)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Txt_BellatraLoginComputerId)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Txt_BellatraSvrHostUrl)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Size = New System.Drawing.Size(842, 144)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "全般設定 "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(382, 110)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(148, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "(※VPNアドレスを設定する)"
        '
        'Txt_MyPcAddress
        '
        Me.Txt_MyPcAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Txt_MyPcAddress.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt_MyPcAddress.Location = New System.Drawing.Point(204, 105)
        Me.Txt_MyPcAddress.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_MyPcAddress.Name = "Txt_MyPcAddress"
        Me.Txt_MyPcAddress.Size = New System.Drawing.Size(163, 22)
        Me.Txt_MyPcAddress.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 110)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "連携端末のIPアドレス"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(255, 72)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(455, 12)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "(例： AHISの[ツール]メニュー[端末管理]の一覧から参照した連携端末の[端末ID]を設定します)"
        '
        'Txt_BellatraLoginComputerId
        '
        Me.Txt_BellatraLoginComputerId.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Txt_BellatraLoginComputerId.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt_BellatraLoginComputerId.Location = New System.Drawing.Point(204, 65)
        Me.Txt_BellatraLoginComputerId.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_BellatraLoginComputerId.Name = "Txt_BellatraLoginComputerId"
        Me.Txt_BellatraLoginComputerId.Size = New System.Drawing.Size(35, 22)
        Me.Txt_BellatraLoginComputerId.TabIndex = 22
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(19, 69)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(109, 13)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "AHISログイン端末ID"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(565, 35)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(178, 13)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "(例： https://BELLATRA-xxx/BELLATRA/)"
        '
        'Txt_BellatraSvrHostUrl
        '
        Me.Txt_BellatraSvrHostUrl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Txt_BellatraSvrHostUrl.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt_BellatraSvrHostUrl.Location = New System.Drawing.Point(203, 27)
        Me.Txt_BellatraSvrHostUrl.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_BellatraSvrHostUrl.Name = "Txt_BellatraSvrHostUrl"
        Me.Txt_BellatraSvrHostUrl.Size = New System.Drawing.Size(340, 22)
        Me.Txt_BellatraSvrHostUrl.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 29)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "AHISサーバーURL"
        '
        'Cmd_Cancel
        '
        Me.Cmd_Cancel.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.Cmd_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cmd_Cancel.ForeColor = System.Drawing.Color.White
        Me.Cmd_Cancel.Location = New System.Drawing.Point(638, 561)
        Me.Cmd_Cancel.Name = "Cmd_Cancel"
        Me.Cmd_Cancel.Size = New System.Drawing.Size(219, 42)
        Me.Cmd_Cancel.TabIndex = 15
        Me.Cmd_Cancel.Text = "キャンセル"
        Me.Cmd_Cancel.UseVisualStyleBackColor = False
        '
        'Cmd_Ok
        '
        Me.Cmd_Ok.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cmd_Ok.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cmd_Ok.ForeColor = System.Drawing.Color.White
        Me.Cmd_Ok.Location = New System.Drawing.Point(412, 561)
        Me.Cmd_Ok.Name = "Cmd_Ok"
        Me.Cmd_Ok.Size = New System.Drawing.Size(219, 42)
        Me.Cmd_Ok.TabIndex = 16
        Me.Cmd_Ok.Text = "OK"
        Me.Cmd_Ok.UseVisualStyleBackColor = False
        '
        'Grp_OptionAction
        '
        Me.Grp_OptionAction.Controls.Add(Me.Cmd_StartTest)
        Me.Grp_OptionAction.Controls.Add(Me.Txt_BackupDayBefore)
        Me.Grp_OptionAction.Controls.Add(Me.Label4)
        Me.Grp_OptionAction.Controls.Add(Me.Label3)
        Me.Grp_OptionAction.Controls.Add(Me.Label1)
        Me.Grp_OptionAction.Controls.Add(Me.Label13)
        Me.Grp_OptionAction.Controls.Add(Me.Txt_WatchingIntervalSec)
        Me.Grp_OptionAction.Controls.Add(Me.Label12)
        Me.Grp_OptionAction.Location = New System.Drawing.Point(14, 427)
        Me.Grp_OptionAction.Name = "Grp_OptionAction"
        Me.Grp_OptionAction.Size = New System.Drawing.Size(842, 112)
        Me.Grp_OptionAction.TabIndex = 17
        Me.Grp_OptionAction.TabStop = False
        Me.Grp_OptionAction.Text = "カルテバックアップ連携の動作設定 "
        '
        'Cmd_StartTest
        '
        Me.Cmd_StartTest.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.Cmd_StartTest.ForeColor = System.Drawing.Color.White
        Me.Cmd_StartTest.Location = New System.Drawing.Point(686, 28)
        Me.Cmd_StartTest.Name = "Cmd_StartTest"
        Me.Cmd_StartTest.Size = New System.Drawing.Size(148, 26)
        Me.Cmd_StartTest.TabIndex = 24
        Me.Cmd_StartTest.Text = "連携テストする"
        Me.Cmd_StartTest.UseVisualStyleBackColor = False
        '
        'Txt_BackupDayBefore
        '
        Me.Txt_BackupDayBefore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Txt_BackupDayBefore.Location = New System.Drawing.Point(240, 67)
        Me.Txt_BackupDayBefore.Name = "Txt_BackupDayBefore"
        Me.Txt_BackupDayBefore.Size = New System.Drawing.Size(40, 20)
        Me.Txt_BackupDayBefore.TabIndex = 23
        Me.Txt_BackupDayBefore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(286, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(339, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "日前  ～  現在日まで （※未処理のデータのみ自動抽出します）"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(405, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(275, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "（※設定間隔ごとにバックアップ処理が実行されます）"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(181, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "連携対象となるカルテの抽出期間"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(286, 33)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "秒  (規定値 600秒)"
        '
        'Txt_WatchingIntervalSec
        '
        Me.Txt_WatchingIntervalSec.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Txt_WatchingIntervalSec.Location = New System.Drawing.Point(240, 30)
        Me.Txt_WatchingIntervalSec.Name = "Txt_WatchingIntervalSec"
        Me.Txt_WatchingIntervalSec.Size = New System.Drawing.Size(40, 20)
        Me.Txt_WatchingIntervalSec.TabIndex = 17
        Me.Txt_WatchingIntervalSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 33)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(177, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "カルテバックアップの監視間隔(秒)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Cmd_OpenFolder1)
        Me.GroupBox1.Controls.Add(Me.Txt_BackupFolderPath)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 167)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(842, 70)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ファイルバックアップ先の設定"
        '
        'Cmd_OpenFolder1
        '
        Me.Cmd_OpenFolder1.Location = New System.Drawing.Point(761, 28)
        Me.Cmd_OpenFolder1.Name = "Cmd_OpenFolder1"
        Me.Cmd_OpenFolder1.Size = New System.Drawing.Size(75, 23)
        Me.Cmd_OpenFolder1.TabIndex = 20
        Me.Cmd_OpenFolder1.Text = "..."
        Me.Cmd_OpenFolder1.UseVisualStyleBackColor = True
        '
        'Txt_BackupFolderPath
        '
        Me.Txt_BackupFolderPath.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Txt_BackupFolderPath.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt_BackupFolderPath.Location = New System.Drawing.Point(204, 28)
        Me.Txt_BackupFolderPath.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_BackupFolderPath.Name = "Txt_BackupFolderPath"
        Me.Txt_BackupFolderPath.Size = New System.Drawing.Size(552, 22)
        Me.Txt_BackupFolderPath.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "バックアップ先フォルダ"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Cmd_OpenChromeProfile)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Cmd_OpenFolder2)
        Me.GroupBox2.Controls.Add(Me.Txt_ChromeProfilePath)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 249)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(842, 163)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GoogleChromeの動作設定"
        '
        'Cmd_OpenChromeProfile
        '
        Me.Cmd_OpenChromeProfile.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.Cmd_OpenChromeProfile.ForeColor = System.Drawing.Color.White
        Me.Cmd_OpenChromeProfile.Location = New System.Drawing.Point(204, 120)
        Me.Cmd_OpenChromeProfile.Name = "Cmd_OpenChromeProfile"
        Me.Cmd_OpenChromeProfile.Size = New System.Drawing.Size(242, 30)
        Me.Cmd_OpenChromeProfile.TabIndex = 25
        Me.Cmd_OpenChromeProfile.Text = "ブラウザの動作確認する"
        Me.Cmd_OpenChromeProfile.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(216, 97)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(283, 13)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "（ブラウザのキャッシュなどを一時保存するためフォルダ）"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(22, 31)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(424, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "バックアップ処理のAPI連携する際に起動するChromeブラウザの動作を設定します"
        '
        'Cmd_OpenFolder2
        '
        Me.Cmd_OpenFolder2.Location = New System.Drawing.Point(761, 62)
        Me.Cmd_OpenFolder2.Name = "Cmd_OpenFolder2"
        Me.Cmd_OpenFolder2.Size = New System.Drawing.Size(75, 23)
        Me.Cmd_OpenFolder2.TabIndex = 20
        Me.Cmd_OpenFolder2.Text = "..."
        Me.Cmd_OpenFolder2.UseVisualStyleBackColor = True
        '
        'Txt_ChromeProfilePath
        '
        Me.Txt_ChromeProfilePath.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Txt_ChromeProfilePath.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt_ChromeProfilePath.Location = New System.Drawing.Point(204, 63)
        Me.Txt_ChromeProfilePath.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_ChromeProfilePath.Name = "Txt_ChromeProfilePath"
        Me.Txt_ChromeProfilePath.Size = New System.Drawing.Size(552, 22)
        Me.Txt_ChromeProfilePath.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(140, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "プロファイル保存先フォルダ"
        '
        'Frm_Option
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(868, 619)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Grp_OptionAction)
        Me.Controls.Add(Me.Cmd_Cancel)
        Me.Controls.Add(Me.Cmd_Ok)
        Me.Controls.Add(Me.GroupBox3)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Option"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "[Bellatra カルテバックアップ連携アプリ] オプション設定"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_OptionAction.ResumeLayout(False)
        Me.Grp_OptionAction.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Txt_BellatraLoginComputerId As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Txt_BellatraSvrHostUrl As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Cmd_Cancel As Button
    Friend WithEvents Cmd_Ok As Button
    Friend WithEvents Grp_OptionAction As GroupBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Txt_WatchingIntervalSec As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Cmd_OpenFolder1 As Button
    Friend WithEvents Txt_BackupFolderPath As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Txt_BackupDayBefore As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Cmd_StartTest As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents Txt_MyPcAddress As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Cmd_OpenFolder2 As Button
    Friend WithEvents Txt_ChromeProfilePath As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Cmd_OpenChromeProfile As Button
End Class
