<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG001
    Inherits Common.OfferBaseForm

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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LOGIN_BTN = New System.Windows.Forms.Button()
        Me.IMPORT_SETTING_BTN = New System.Windows.Forms.Button()
        Me.CLOSE_BTN = New System.Windows.Forms.Button()
        Me.TAN_INFO_MODIFY_BTN = New System.Windows.Forms.Button()
        Me.PASSWORD = New System.Windows.Forms.TextBox()
        Me.TANTOCODE = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(82, 103)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 14)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "担当者コード ："
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 19.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(26, 21)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(381, 63)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "化審法低生産量・少量新規" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "化学物質申出システム"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(100, 138)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 14)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "パスワード ："
        '
        'LOGIN_BTN
        '
        Me.LOGIN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.LOGIN_BTN.Location = New System.Drawing.Point(28, 185)
        Me.LOGIN_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.LOGIN_BTN.Name = "LOGIN_BTN"
        Me.LOGIN_BTN.Size = New System.Drawing.Size(120, 40)
        Me.LOGIN_BTN.TabIndex = 3
        Me.LOGIN_BTN.Text = "ログイン"
        Me.LOGIN_BTN.UseVisualStyleBackColor = True
        '
        'IMPORT_SETTING_BTN
        '
        Me.IMPORT_SETTING_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.IMPORT_SETTING_BTN.Location = New System.Drawing.Point(156, 185)
        Me.IMPORT_SETTING_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.IMPORT_SETTING_BTN.Name = "IMPORT_SETTING_BTN"
        Me.IMPORT_SETTING_BTN.Size = New System.Drawing.Size(120, 40)
        Me.IMPORT_SETTING_BTN.TabIndex = 4
        Me.IMPORT_SETTING_BTN.Text = "初期設定取込"
        Me.IMPORT_SETTING_BTN.UseVisualStyleBackColor = True
        Me.IMPORT_SETTING_BTN.Visible = False
        '
        'CLOSE_BTN
        '
        Me.CLOSE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.CLOSE_BTN.Location = New System.Drawing.Point(284, 185)
        Me.CLOSE_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.CLOSE_BTN.Name = "CLOSE_BTN"
        Me.CLOSE_BTN.Size = New System.Drawing.Size(120, 40)
        Me.CLOSE_BTN.TabIndex = 6
        Me.CLOSE_BTN.Text = "終了"
        Me.CLOSE_BTN.UseVisualStyleBackColor = True
        '
        'TAN_INFO_MODIFY_BTN
        '
        Me.TAN_INFO_MODIFY_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TAN_INFO_MODIFY_BTN.Location = New System.Drawing.Point(156, 185)
        Me.TAN_INFO_MODIFY_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.TAN_INFO_MODIFY_BTN.Name = "TAN_INFO_MODIFY_BTN"
        Me.TAN_INFO_MODIFY_BTN.Size = New System.Drawing.Size(120, 40)
        Me.TAN_INFO_MODIFY_BTN.TabIndex = 5
        Me.TAN_INFO_MODIFY_BTN.Text = "担当者情報変更"
        Me.TAN_INFO_MODIFY_BTN.UseVisualStyleBackColor = True
        '
        'PASSWORD
        '
        Me.PASSWORD.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.PASSWORD.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.PASSWORD.Location = New System.Drawing.Point(177, 135)
        Me.PASSWORD.Margin = New System.Windows.Forms.Padding(2)
        Me.PASSWORD.MaxLength = 10
        Me.PASSWORD.Name = "PASSWORD"
        Me.PASSWORD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PASSWORD.Size = New System.Drawing.Size(146, 21)
        Me.PASSWORD.TabIndex = 2
        '
        'TANTOCODE
        '
        Me.TANTOCODE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TANTOCODE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TANTOCODE.Location = New System.Drawing.Point(177, 102)
        Me.TANTOCODE.Margin = New System.Windows.Forms.Padding(2)
        Me.TANTOCODE.MaxLength = 4
        Me.TANTOCODE.Name = "TANTOCODE"
        Me.TANTOCODE.Size = New System.Drawing.Size(146, 21)
        Me.TANTOCODE.TabIndex = 1
        '
        'MG001
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 261)
        Me.ControlBox = False
        Me.Controls.Add(Me.TANTOCODE)
        Me.Controls.Add(Me.CLOSE_BTN)
        Me.Controls.Add(Me.LOGIN_BTN)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PASSWORD)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.IMPORT_SETTING_BTN)
        Me.Controls.Add(Me.TAN_INFO_MODIFY_BTN)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximumSize = New System.Drawing.Size(450, 300)
        Me.Name = "MG001"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ログイン"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LOGIN_BTN As System.Windows.Forms.Button
    Friend WithEvents IMPORT_SETTING_BTN As System.Windows.Forms.Button
    Friend WithEvents CLOSE_BTN As System.Windows.Forms.Button
    Friend WithEvents TAN_INFO_MODIFY_BTN As System.Windows.Forms.Button
    Friend WithEvents PASSWORD As System.Windows.Forms.TextBox
    Friend WithEvents TANTOCODE As System.Windows.Forms.TextBox
End Class
