<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG003
    Inherits Common.OfferBaseMiddleForm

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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.KAICODE_HOJINNAME = New System.Windows.Forms.ComboBox()
        Me.SYORI_MONTH = New System.Windows.Forms.ComboBox()
        Me.SYORI_YEAR = New System.Windows.Forms.ComboBox()
        Me.GPB_SETTING = New System.Windows.Forms.GroupBox()
        Me.SETTING_BTN = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LOGOUTBTN = New System.Windows.Forms.Button()
        Me.GPB_MOU_CREATE = New System.Windows.Forms.GroupBox()
        Me.PRINT_BTN = New System.Windows.Forms.Button()
        Me.ALL_DEL_BTN = New System.Windows.Forms.Button()
        Me.DEL_BTN = New System.Windows.Forms.Button()
        Me.MODIFY_BTN = New System.Windows.Forms.Button()
        Me.TENYO_BTN = New System.Windows.Forms.Button()
        Me.KEIZOKU_BTN = New System.Windows.Forms.Button()
        Me.SHINKI_BTN = New System.Windows.Forms.Button()
        Me.GPB_MOU_SUBMIT = New System.Windows.Forms.GroupBox()
        Me.E_GOV_BTN = New System.Windows.Forms.Button()
        Me.TANTOMOU_INPUT_BTN = New System.Windows.Forms.Button()
        Me.MOU_DATA_OUT_BTN = New System.Windows.Forms.Button()
        Me.GPB_JYURI_SAYS = New System.Windows.Forms.GroupBox()
        Me.JYURIJYOKYO_BTN = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.MOSHIDEKIND_BTN_SYORYO = New System.Windows.Forms.RadioButton()
        Me.MOSHIDEKIND_BTN_TEISEISAN = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GPB_SETTING.SuspendLayout()
        Me.GPB_MOU_CREATE.SuspendLayout()
        Me.GPB_MOU_SUBMIT.SuspendLayout()
        Me.GPB_JYURI_SAYS.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(90, 162)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 14)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "申出者（事業者） ："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(90, 189)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 14)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "申出年月 ："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(264, 189)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 14)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "年"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(394, 189)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 14)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "月度"
        '
        'KAICODE_HOJINNAME
        '
        Me.KAICODE_HOJINNAME.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KAICODE_HOJINNAME.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KAICODE_HOJINNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.KAICODE_HOJINNAME.FormattingEnabled = True
        Me.KAICODE_HOJINNAME.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.KAICODE_HOJINNAME.Location = New System.Drawing.Point(210, 158)
        Me.KAICODE_HOJINNAME.Margin = New System.Windows.Forms.Padding(2)
        Me.KAICODE_HOJINNAME.MaxLength = 155
        Me.KAICODE_HOJINNAME.Name = "KAICODE_HOJINNAME"
        Me.KAICODE_HOJINNAME.Size = New System.Drawing.Size(219, 21)
        Me.KAICODE_HOJINNAME.TabIndex = 5
        '
        'SYORI_MONTH
        '
        Me.SYORI_MONTH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SYORI_MONTH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SYORI_MONTH.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SYORI_MONTH.FormattingEnabled = True
        Me.SYORI_MONTH.Location = New System.Drawing.Point(298, 186)
        Me.SYORI_MONTH.Margin = New System.Windows.Forms.Padding(2)
        Me.SYORI_MONTH.MaxLength = 2
        Me.SYORI_MONTH.Name = "SYORI_MONTH"
        Me.SYORI_MONTH.Size = New System.Drawing.Size(92, 21)
        Me.SYORI_MONTH.TabIndex = 7
        '
        'SYORI_YEAR
        '
        Me.SYORI_YEAR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SYORI_YEAR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SYORI_YEAR.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SYORI_YEAR.FormattingEnabled = True
        Me.SYORI_YEAR.Location = New System.Drawing.Point(168, 186)
        Me.SYORI_YEAR.Margin = New System.Windows.Forms.Padding(2)
        Me.SYORI_YEAR.MaxLength = 4
        Me.SYORI_YEAR.Name = "SYORI_YEAR"
        Me.SYORI_YEAR.Size = New System.Drawing.Size(92, 21)
        Me.SYORI_YEAR.TabIndex = 6
        '
        'GPB_SETTING
        '
        Me.GPB_SETTING.Controls.Add(Me.SETTING_BTN)
        Me.GPB_SETTING.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_SETTING.Location = New System.Drawing.Point(501, 137)
        Me.GPB_SETTING.Margin = New System.Windows.Forms.Padding(2)
        Me.GPB_SETTING.Name = "GPB_SETTING"
        Me.GPB_SETTING.Padding = New System.Windows.Forms.Padding(2)
        Me.GPB_SETTING.Size = New System.Drawing.Size(201, 81)
        Me.GPB_SETTING.TabIndex = 8
        Me.GPB_SETTING.TabStop = False
        Me.GPB_SETTING.Text = "初期設定"
        '
        'SETTING_BTN
        '
        Me.SETTING_BTN.Location = New System.Drawing.Point(25, 25)
        Me.SETTING_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.SETTING_BTN.Name = "SETTING_BTN"
        Me.SETTING_BTN.Size = New System.Drawing.Size(150, 40)
        Me.SETTING_BTN.TabIndex = 9
        Me.SETTING_BTN.Text = "初期設定"
        Me.SETTING_BTN.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 20.0!)
        Me.Label5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label5.Location = New System.Drawing.Point(78, 85)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(312, 44)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "申出システムメインメニュー"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LOGOUTBTN
        '
        Me.LOGOUTBTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.LOGOUTBTN.Location = New System.Drawing.Point(552, 90)
        Me.LOGOUTBTN.Margin = New System.Windows.Forms.Padding(2)
        Me.LOGOUTBTN.Name = "LOGOUTBTN"
        Me.LOGOUTBTN.Size = New System.Drawing.Size(150, 40)
        Me.LOGOUTBTN.TabIndex = 4
        Me.LOGOUTBTN.Text = "ログアウト"
        Me.LOGOUTBTN.UseVisualStyleBackColor = True
        '
        'GPB_MOU_CREATE
        '
        Me.GPB_MOU_CREATE.Controls.Add(Me.PRINT_BTN)
        Me.GPB_MOU_CREATE.Controls.Add(Me.ALL_DEL_BTN)
        Me.GPB_MOU_CREATE.Controls.Add(Me.DEL_BTN)
        Me.GPB_MOU_CREATE.Controls.Add(Me.MODIFY_BTN)
        Me.GPB_MOU_CREATE.Controls.Add(Me.TENYO_BTN)
        Me.GPB_MOU_CREATE.Controls.Add(Me.KEIZOKU_BTN)
        Me.GPB_MOU_CREATE.Controls.Add(Me.SHINKI_BTN)
        Me.GPB_MOU_CREATE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_MOU_CREATE.Location = New System.Drawing.Point(89, 223)
        Me.GPB_MOU_CREATE.Margin = New System.Windows.Forms.Padding(2)
        Me.GPB_MOU_CREATE.Name = "GPB_MOU_CREATE"
        Me.GPB_MOU_CREATE.Padding = New System.Windows.Forms.Padding(2)
        Me.GPB_MOU_CREATE.Size = New System.Drawing.Size(613, 193)
        Me.GPB_MOU_CREATE.TabIndex = 10
        Me.GPB_MOU_CREATE.TabStop = False
        Me.GPB_MOU_CREATE.Text = "申出書作成"
        '
        'PRINT_BTN
        '
        Me.PRINT_BTN.Location = New System.Drawing.Point(27, 135)
        Me.PRINT_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.PRINT_BTN.Name = "PRINT_BTN"
        Me.PRINT_BTN.Size = New System.Drawing.Size(150, 40)
        Me.PRINT_BTN.TabIndex = 17
        Me.PRINT_BTN.Text = "申出書出力"
        Me.PRINT_BTN.UseVisualStyleBackColor = True
        '
        'ALL_DEL_BTN
        '
        Me.ALL_DEL_BTN.Location = New System.Drawing.Point(437, 80)
        Me.ALL_DEL_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.ALL_DEL_BTN.Name = "ALL_DEL_BTN"
        Me.ALL_DEL_BTN.Size = New System.Drawing.Size(150, 40)
        Me.ALL_DEL_BTN.TabIndex = 16
        Me.ALL_DEL_BTN.Text = "年月度分全削除"
        Me.ALL_DEL_BTN.UseVisualStyleBackColor = True
        '
        'DEL_BTN
        '
        Me.DEL_BTN.Location = New System.Drawing.Point(232, 80)
        Me.DEL_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.DEL_BTN.Name = "DEL_BTN"
        Me.DEL_BTN.Size = New System.Drawing.Size(150, 40)
        Me.DEL_BTN.TabIndex = 15
        Me.DEL_BTN.Text = "削除"
        Me.DEL_BTN.UseVisualStyleBackColor = True
        '
        'MODIFY_BTN
        '
        Me.MODIFY_BTN.Location = New System.Drawing.Point(27, 80)
        Me.MODIFY_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.MODIFY_BTN.Name = "MODIFY_BTN"
        Me.MODIFY_BTN.Size = New System.Drawing.Size(150, 40)
        Me.MODIFY_BTN.TabIndex = 14
        Me.MODIFY_BTN.Text = "一時保存・登録済" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "データ修正"
        Me.MODIFY_BTN.UseVisualStyleBackColor = True
        '
        'TENYO_BTN
        '
        Me.TENYO_BTN.Location = New System.Drawing.Point(437, 25)
        Me.TENYO_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.TENYO_BTN.Name = "TENYO_BTN"
        Me.TENYO_BTN.Size = New System.Drawing.Size(150, 40)
        Me.TENYO_BTN.TabIndex = 13
        Me.TENYO_BTN.Text = "転用作成"
        Me.TENYO_BTN.UseVisualStyleBackColor = True
        '
        'KEIZOKU_BTN
        '
        Me.KEIZOKU_BTN.Location = New System.Drawing.Point(232, 25)
        Me.KEIZOKU_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.KEIZOKU_BTN.Name = "KEIZOKU_BTN"
        Me.KEIZOKU_BTN.Size = New System.Drawing.Size(150, 40)
        Me.KEIZOKU_BTN.TabIndex = 12
        Me.KEIZOKU_BTN.Text = "継続作成"
        Me.KEIZOKU_BTN.UseVisualStyleBackColor = True
        '
        'SHINKI_BTN
        '
        Me.SHINKI_BTN.Location = New System.Drawing.Point(27, 25)
        Me.SHINKI_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.SHINKI_BTN.Name = "SHINKI_BTN"
        Me.SHINKI_BTN.Size = New System.Drawing.Size(150, 40)
        Me.SHINKI_BTN.TabIndex = 11
        Me.SHINKI_BTN.Text = "新規作成"
        Me.SHINKI_BTN.UseVisualStyleBackColor = True
        '
        'GPB_MOU_SUBMIT
        '
        Me.GPB_MOU_SUBMIT.Controls.Add(Me.E_GOV_BTN)
        Me.GPB_MOU_SUBMIT.Controls.Add(Me.TANTOMOU_INPUT_BTN)
        Me.GPB_MOU_SUBMIT.Controls.Add(Me.MOU_DATA_OUT_BTN)
        Me.GPB_MOU_SUBMIT.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_MOU_SUBMIT.Location = New System.Drawing.Point(89, 424)
        Me.GPB_MOU_SUBMIT.Margin = New System.Windows.Forms.Padding(2)
        Me.GPB_MOU_SUBMIT.Name = "GPB_MOU_SUBMIT"
        Me.GPB_MOU_SUBMIT.Padding = New System.Windows.Forms.Padding(2)
        Me.GPB_MOU_SUBMIT.Size = New System.Drawing.Size(408, 85)
        Me.GPB_MOU_SUBMIT.TabIndex = 18
        Me.GPB_MOU_SUBMIT.TabStop = False
        Me.GPB_MOU_SUBMIT.Text = "申出書提出"
        '
        'E_GOV_BTN
        '
        Me.E_GOV_BTN.Location = New System.Drawing.Point(232, 26)
        Me.E_GOV_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.E_GOV_BTN.Name = "E_GOV_BTN"
        Me.E_GOV_BTN.Size = New System.Drawing.Size(150, 40)
        Me.E_GOV_BTN.TabIndex = 20
        Me.E_GOV_BTN.Text = "e-Gov申請用" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "データ出力"
        Me.E_GOV_BTN.UseVisualStyleBackColor = True
        '
        'TANTOMOU_INPUT_BTN
        '
        Me.TANTOMOU_INPUT_BTN.Location = New System.Drawing.Point(27, 26)
        Me.TANTOMOU_INPUT_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.TANTOMOU_INPUT_BTN.Name = "TANTOMOU_INPUT_BTN"
        Me.TANTOMOU_INPUT_BTN.Size = New System.Drawing.Size(150, 40)
        Me.TANTOMOU_INPUT_BTN.TabIndex = 19
        Me.TANTOMOU_INPUT_BTN.Text = "各連絡担当者作成" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "申出書データ取込"
        Me.TANTOMOU_INPUT_BTN.UseVisualStyleBackColor = True
        '
        'MOU_DATA_OUT_BTN
        '
        Me.MOU_DATA_OUT_BTN.Location = New System.Drawing.Point(27, 26)
        Me.MOU_DATA_OUT_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.MOU_DATA_OUT_BTN.Name = "MOU_DATA_OUT_BTN"
        Me.MOU_DATA_OUT_BTN.Size = New System.Drawing.Size(150, 40)
        Me.MOU_DATA_OUT_BTN.TabIndex = 19
        Me.MOU_DATA_OUT_BTN.Text = "統括責任者提出用" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "申出書データ出力"
        Me.MOU_DATA_OUT_BTN.UseVisualStyleBackColor = True
        '
        'GPB_JYURI_SAYS
        '
        Me.GPB_JYURI_SAYS.Controls.Add(Me.JYURIJYOKYO_BTN)
        Me.GPB_JYURI_SAYS.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_JYURI_SAYS.Location = New System.Drawing.Point(501, 424)
        Me.GPB_JYURI_SAYS.Margin = New System.Windows.Forms.Padding(2)
        Me.GPB_JYURI_SAYS.Name = "GPB_JYURI_SAYS"
        Me.GPB_JYURI_SAYS.Padding = New System.Windows.Forms.Padding(2)
        Me.GPB_JYURI_SAYS.Size = New System.Drawing.Size(201, 85)
        Me.GPB_JYURI_SAYS.TabIndex = 21
        Me.GPB_JYURI_SAYS.TabStop = False
        Me.GPB_JYURI_SAYS.Text = "受理状況表示"
        '
        'JYURIJYOKYO_BTN
        '
        Me.JYURIJYOKYO_BTN.Location = New System.Drawing.Point(25, 26)
        Me.JYURIJYOKYO_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.JYURIJYOKYO_BTN.Name = "JYURIJYOKYO_BTN"
        Me.JYURIJYOKYO_BTN.Size = New System.Drawing.Size(150, 40)
        Me.JYURIJYOKYO_BTN.TabIndex = 22
        Me.JYURIJYOKYO_BTN.Text = "受理状況表示"
        Me.JYURIJYOKYO_BTN.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(90, 135)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 14)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "申出種別 ："
        '
        'MOSHIDEKIND_BTN_SYORYO
        '
        Me.MOSHIDEKIND_BTN_SYORYO.AutoSize = True
        Me.MOSHIDEKIND_BTN_SYORYO.Checked = True
        Me.MOSHIDEKIND_BTN_SYORYO.Location = New System.Drawing.Point(5, 3)
        Me.MOSHIDEKIND_BTN_SYORYO.Name = "MOSHIDEKIND_BTN_SYORYO"
        Me.MOSHIDEKIND_BTN_SYORYO.Size = New System.Drawing.Size(71, 16)
        Me.MOSHIDEKIND_BTN_SYORYO.TabIndex = 56
        Me.MOSHIDEKIND_BTN_SYORYO.TabStop = True
        Me.MOSHIDEKIND_BTN_SYORYO.Text = "少量新規"
        Me.MOSHIDEKIND_BTN_SYORYO.UseVisualStyleBackColor = True
        '
        'MOSHIDEKIND_BTN_TEISEISAN
        '
        Me.MOSHIDEKIND_BTN_TEISEISAN.AutoSize = True
        Me.MOSHIDEKIND_BTN_TEISEISAN.Location = New System.Drawing.Point(82, 3)
        Me.MOSHIDEKIND_BTN_TEISEISAN.Name = "MOSHIDEKIND_BTN_TEISEISAN"
        Me.MOSHIDEKIND_BTN_TEISEISAN.Size = New System.Drawing.Size(71, 16)
        Me.MOSHIDEKIND_BTN_TEISEISAN.TabIndex = 57
        Me.MOSHIDEKIND_BTN_TEISEISAN.Text = "低生産量"
        Me.MOSHIDEKIND_BTN_TEISEISAN.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.MOSHIDEKIND_BTN_TEISEISAN)
        Me.Panel1.Controls.Add(Me.MOSHIDEKIND_BTN_SYORYO)
        Me.Panel1.Location = New System.Drawing.Point(170, 130)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 23)
        Me.Panel1.TabIndex = 58
        '
        'MG003
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GPB_JYURI_SAYS)
        Me.Controls.Add(Me.GPB_MOU_SUBMIT)
        Me.Controls.Add(Me.GPB_MOU_CREATE)
        Me.Controls.Add(Me.LOGOUTBTN)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GPB_SETTING)
        Me.Controls.Add(Me.SYORI_YEAR)
        Me.Controls.Add(Me.SYORI_MONTH)
        Me.Controls.Add(Me.KAICODE_HOJINNAME)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Header2Visible = False
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "MG003"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "申出システムメインメニュー"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.KAICODE_HOJINNAME, 0)
        Me.Controls.SetChildIndex(Me.SYORI_MONTH, 0)
        Me.Controls.SetChildIndex(Me.SYORI_YEAR, 0)
        Me.Controls.SetChildIndex(Me.GPB_SETTING, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.LOGOUTBTN, 0)
        Me.Controls.SetChildIndex(Me.GPB_MOU_CREATE, 0)
        Me.Controls.SetChildIndex(Me.GPB_MOU_SUBMIT, 0)
        Me.Controls.SetChildIndex(Me.GPB_JYURI_SAYS, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.GPB_SETTING.ResumeLayout(False)
        Me.GPB_MOU_CREATE.ResumeLayout(False)
        Me.GPB_MOU_SUBMIT.ResumeLayout(False)
        Me.GPB_JYURI_SAYS.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents KAICODE_HOJINNAME As System.Windows.Forms.ComboBox
    Friend WithEvents SYORI_MONTH As System.Windows.Forms.ComboBox
    Friend WithEvents SYORI_YEAR As System.Windows.Forms.ComboBox
    Friend WithEvents GPB_SETTING As System.Windows.Forms.GroupBox
    Friend WithEvents SETTING_BTN As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LOGOUTBTN As System.Windows.Forms.Button
    Friend WithEvents GPB_MOU_CREATE As System.Windows.Forms.GroupBox
    Friend WithEvents PRINT_BTN As System.Windows.Forms.Button
    Friend WithEvents ALL_DEL_BTN As System.Windows.Forms.Button
    Friend WithEvents DEL_BTN As System.Windows.Forms.Button
    Friend WithEvents MODIFY_BTN As System.Windows.Forms.Button
    Friend WithEvents TENYO_BTN As System.Windows.Forms.Button
    Friend WithEvents KEIZOKU_BTN As System.Windows.Forms.Button
    Friend WithEvents SHINKI_BTN As System.Windows.Forms.Button
    Friend WithEvents GPB_MOU_SUBMIT As System.Windows.Forms.GroupBox
    Friend WithEvents E_GOV_BTN As System.Windows.Forms.Button
    Friend WithEvents TANTOMOU_INPUT_BTN As System.Windows.Forms.Button
    Friend WithEvents GPB_JYURI_SAYS As System.Windows.Forms.GroupBox
    Friend WithEvents JYURIJYOKYO_BTN As System.Windows.Forms.Button
    Friend WithEvents MOU_DATA_OUT_BTN As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MOSHIDEKIND_BTN_SYORYO As System.Windows.Forms.RadioButton
    Friend WithEvents MOSHIDEKIND_BTN_TEISEISAN As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
