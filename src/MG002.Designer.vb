<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG002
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
        Me.MODIFIY_BTN = New System.Windows.Forms.Button()
        Me.CLOSE_BTN = New System.Windows.Forms.Button()
        Me.GPB_TANTO_INFO = New System.Windows.Forms.GroupBox()
        Me.MAIL = New System.Windows.Forms.TextBox()
        Me.TEL = New System.Windows.Forms.TextBox()
        Me.SHIMEI = New System.Windows.Forms.TextBox()
        Me.BUSHO = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GPB_PASS_CHANGE = New System.Windows.Forms.GroupBox()
        Me.PASS_KAKUNIN = New System.Windows.Forms.TextBox()
        Me.NEWPASSWORD = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TANTOCODE = New System.Windows.Forms.TextBox()
        Me.GPB_TANTO_INFO.SuspendLayout()
        Me.GPB_PASS_CHANGE.SuspendLayout()
        Me.SuspendLayout()
        '
        'MODIFIY_BTN
        '
        Me.MODIFIY_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MODIFIY_BTN.Location = New System.Drawing.Point(236, 293)
        Me.MODIFIY_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.MODIFIY_BTN.Name = "MODIFIY_BTN"
        Me.MODIFIY_BTN.Size = New System.Drawing.Size(90, 40)
        Me.MODIFIY_BTN.TabIndex = 7
        Me.MODIFIY_BTN.Text = "修正"
        Me.MODIFIY_BTN.UseVisualStyleBackColor = True
        '
        'CLOSE_BTN
        '
        Me.CLOSE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.CLOSE_BTN.Location = New System.Drawing.Point(330, 293)
        Me.CLOSE_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.CLOSE_BTN.Name = "CLOSE_BTN"
        Me.CLOSE_BTN.Size = New System.Drawing.Size(90, 40)
        Me.CLOSE_BTN.TabIndex = 8
        Me.CLOSE_BTN.Text = "閉じる"
        Me.CLOSE_BTN.UseVisualStyleBackColor = True
        '
        'GPB_TANTO_INFO
        '
        Me.GPB_TANTO_INFO.Controls.Add(Me.MAIL)
        Me.GPB_TANTO_INFO.Controls.Add(Me.TEL)
        Me.GPB_TANTO_INFO.Controls.Add(Me.SHIMEI)
        Me.GPB_TANTO_INFO.Controls.Add(Me.BUSHO)
        Me.GPB_TANTO_INFO.Controls.Add(Me.Label6)
        Me.GPB_TANTO_INFO.Controls.Add(Me.Label8)
        Me.GPB_TANTO_INFO.Controls.Add(Me.Label4)
        Me.GPB_TANTO_INFO.Controls.Add(Me.Label3)
        Me.GPB_TANTO_INFO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_TANTO_INFO.Location = New System.Drawing.Point(11, 68)
        Me.GPB_TANTO_INFO.Margin = New System.Windows.Forms.Padding(2)
        Me.GPB_TANTO_INFO.Name = "GPB_TANTO_INFO"
        Me.GPB_TANTO_INFO.Padding = New System.Windows.Forms.Padding(2)
        Me.GPB_TANTO_INFO.Size = New System.Drawing.Size(409, 133)
        Me.GPB_TANTO_INFO.TabIndex = 2
        Me.GPB_TANTO_INFO.TabStop = False
        Me.GPB_TANTO_INFO.Text = "担当者情報"
        '
        'MAIL
        '
        Me.MAIL.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MAIL.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.MAIL.Location = New System.Drawing.Point(129, 98)
        Me.MAIL.Margin = New System.Windows.Forms.Padding(2)
        Me.MAIL.MaxLength = 80
        Me.MAIL.Name = "MAIL"
        Me.MAIL.Size = New System.Drawing.Size(248, 21)
        Me.MAIL.TabIndex = 4
        '
        'TEL
        '
        Me.TEL.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TEL.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.TEL.Location = New System.Drawing.Point(129, 73)
        Me.TEL.Margin = New System.Windows.Forms.Padding(2)
        Me.TEL.MaxLength = 21
        Me.TEL.Name = "TEL"
        Me.TEL.Size = New System.Drawing.Size(248, 21)
        Me.TEL.TabIndex = 3
        '
        'SHIMEI
        '
        Me.SHIMEI.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHIMEI.Location = New System.Drawing.Point(129, 48)
        Me.SHIMEI.Margin = New System.Windows.Forms.Padding(2)
        Me.SHIMEI.MaxLength = 50
        Me.SHIMEI.Name = "SHIMEI"
        Me.SHIMEI.Size = New System.Drawing.Size(248, 21)
        Me.SHIMEI.TabIndex = 2
        '
        'BUSHO
        '
        Me.BUSHO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.BUSHO.Location = New System.Drawing.Point(129, 23)
        Me.BUSHO.Margin = New System.Windows.Forms.Padding(2)
        Me.BUSHO.MaxLength = 100
        Me.BUSHO.Name = "BUSHO"
        Me.BUSHO.Size = New System.Drawing.Size(248, 21)
        Me.BUSHO.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 100)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 14)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "電子ﾒｰﾙｱﾄﾞﾚｽ ："
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(44, 75)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 14)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "電話番号* ："
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(72, 50)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 14)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "氏名* ："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(72, 25)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 14)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "部署* ："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GPB_PASS_CHANGE
        '
        Me.GPB_PASS_CHANGE.Controls.Add(Me.PASS_KAKUNIN)
        Me.GPB_PASS_CHANGE.Controls.Add(Me.NEWPASSWORD)
        Me.GPB_PASS_CHANGE.Controls.Add(Me.Label1)
        Me.GPB_PASS_CHANGE.Controls.Add(Me.Label2)
        Me.GPB_PASS_CHANGE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_PASS_CHANGE.Location = New System.Drawing.Point(11, 205)
        Me.GPB_PASS_CHANGE.Margin = New System.Windows.Forms.Padding(2)
        Me.GPB_PASS_CHANGE.Name = "GPB_PASS_CHANGE"
        Me.GPB_PASS_CHANGE.Padding = New System.Windows.Forms.Padding(2)
        Me.GPB_PASS_CHANGE.Size = New System.Drawing.Size(409, 80)
        Me.GPB_PASS_CHANGE.TabIndex = 3
        Me.GPB_PASS_CHANGE.TabStop = False
        Me.GPB_PASS_CHANGE.Text = "パスワード変更"
        '
        'PASS_KAKUNIN
        '
        Me.PASS_KAKUNIN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.PASS_KAKUNIN.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.PASS_KAKUNIN.Location = New System.Drawing.Point(129, 47)
        Me.PASS_KAKUNIN.Margin = New System.Windows.Forms.Padding(2)
        Me.PASS_KAKUNIN.MaxLength = 10
        Me.PASS_KAKUNIN.Name = "PASS_KAKUNIN"
        Me.PASS_KAKUNIN.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PASS_KAKUNIN.Size = New System.Drawing.Size(248, 21)
        Me.PASS_KAKUNIN.TabIndex = 6
        '
        'NEWPASSWORD
        '
        Me.NEWPASSWORD.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.NEWPASSWORD.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.NEWPASSWORD.Location = New System.Drawing.Point(129, 22)
        Me.NEWPASSWORD.Margin = New System.Windows.Forms.Padding(2)
        Me.NEWPASSWORD.MaxLength = 10
        Me.NEWPASSWORD.Name = "NEWPASSWORD"
        Me.NEWPASSWORD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.NEWPASSWORD.Size = New System.Drawing.Size(248, 21)
        Me.NEWPASSWORD.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 25)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "新パスワード ："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 50)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "パスワード確認 ："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(45, 28)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 14)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "担当者コード ："
        '
        'TANTOCODE
        '
        Me.TANTOCODE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TANTOCODE.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.TANTOCODE.Location = New System.Drawing.Point(140, 25)
        Me.TANTOCODE.Margin = New System.Windows.Forms.Padding(2)
        Me.TANTOCODE.MaxLength = 4
        Me.TANTOCODE.Name = "TANTOCODE"
        Me.TANTOCODE.ReadOnly = True
        Me.TANTOCODE.Size = New System.Drawing.Size(248, 21)
        Me.TANTOCODE.TabIndex = 50
        '
        'MG002
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 342)
        Me.Controls.Add(Me.TANTOCODE)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GPB_PASS_CHANGE)
        Me.Controls.Add(Me.GPB_TANTO_INFO)
        Me.Controls.Add(Me.CLOSE_BTN)
        Me.Controls.Add(Me.MODIFIY_BTN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "MG002"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "担当者情報変更"
        Me.GPB_TANTO_INFO.ResumeLayout(False)
        Me.GPB_TANTO_INFO.PerformLayout()
        Me.GPB_PASS_CHANGE.ResumeLayout(False)
        Me.GPB_PASS_CHANGE.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MODIFIY_BTN As System.Windows.Forms.Button
    Friend WithEvents CLOSE_BTN As System.Windows.Forms.Button
    Friend WithEvents GPB_TANTO_INFO As System.Windows.Forms.GroupBox
    Friend WithEvents GPB_PASS_CHANGE As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MAIL As System.Windows.Forms.TextBox
    Friend WithEvents TEL As System.Windows.Forms.TextBox
    Friend WithEvents SHIMEI As System.Windows.Forms.TextBox
    Friend WithEvents BUSHO As System.Windows.Forms.TextBox
    Friend WithEvents PASS_KAKUNIN As System.Windows.Forms.TextBox
    Friend WithEvents NEWPASSWORD As System.Windows.Forms.TextBox
    Friend WithEvents TANTOCODE As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
