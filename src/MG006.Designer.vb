<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG006
    Inherits Common.OfferBaseLargeForm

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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.KENGEN = New System.Windows.Forms.GroupBox()
        Me.KENGEN_1 = New System.Windows.Forms.RadioButton()
        Me.KENGEN_2 = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.MOSHIDESYA = New System.Windows.Forms.DataGridView()
        Me.MOU_SELECT = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MOU_HOJINNO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MOU_HOJINMEI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MAIL = New System.Windows.Forms.TextBox()
        Me.FAXNO = New System.Windows.Forms.TextBox()
        Me.PASSWORD = New System.Windows.Forms.TextBox()
        Me.PASSWORD_KAKUNIN = New System.Windows.Forms.TextBox()
        Me.BUSHO = New System.Windows.Forms.TextBox()
        Me.TEL = New System.Windows.Forms.TextBox()
        Me.SHIMEI = New System.Windows.Forms.TextBox()
        Me.TANTOCODE = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PRE_BTN = New System.Windows.Forms.Button()
        Me.NEXT_BTN = New System.Windows.Forms.Button()
        Me.LAST_BTN = New System.Windows.Forms.Button()
        Me.FIRST_BTN = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TANTOSYA = New System.Windows.Forms.DataGridView()
        Me.M_SELECT = New Common.DataGridViewRadioButtonColumn()
        Me.M_TANTOCODE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_KENGEN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_BUSHO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_SHIMEI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_TEL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_FAXNO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_MAIL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HDN_KENGEN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RTN_BTN = New System.Windows.Forms.Button()
        Me.TOUROKU_BTN = New System.Windows.Forms.Button()
        Me.MODIFY_BTN = New System.Windows.Forms.Button()
        Me.DEL_BTN = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.KENGEN.SuspendLayout()
        CType(Me.MOSHIDESYA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TANTOSYA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.KENGEN)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.MOSHIDESYA)
        Me.GroupBox1.Controls.Add(Me.MAIL)
        Me.GroupBox1.Controls.Add(Me.FAXNO)
        Me.GroupBox1.Controls.Add(Me.PASSWORD)
        Me.GroupBox1.Controls.Add(Me.PASSWORD_KAKUNIN)
        Me.GroupBox1.Controls.Add(Me.BUSHO)
        Me.GroupBox1.Controls.Add(Me.TEL)
        Me.GroupBox1.Controls.Add(Me.SHIMEI)
        Me.GroupBox1.Controls.Add(Me.TANTOCODE)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.PRE_BTN)
        Me.GroupBox1.Controls.Add(Me.NEXT_BTN)
        Me.GroupBox1.Controls.Add(Me.LAST_BTN)
        Me.GroupBox1.Controls.Add(Me.FIRST_BTN)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 82)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(964, 309)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label15.Location = New System.Drawing.Point(110, 168)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(49, 14)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "氏名*："
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label14.Location = New System.Drawing.Point(82, 193)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(77, 14)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "電話番号*："
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label13.Location = New System.Drawing.Point(49, 243)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(110, 14)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "電子ﾒｰﾙｱﾄﾞﾚｽ*："
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label12.Location = New System.Drawing.Point(92, 218)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(67, 14)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "FAX番号："
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label11.Location = New System.Drawing.Point(70, 68)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(89, 14)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "担当者ｺｰﾄﾞ*："
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label10.Location = New System.Drawing.Point(450, 66)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(145, 14)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "紐付け申出者(事業者)："
        '
        'KENGEN
        '
        Me.KENGEN.Controls.Add(Me.KENGEN_1)
        Me.KENGEN.Controls.Add(Me.KENGEN_2)
        Me.KENGEN.Location = New System.Drawing.Point(164, 263)
        Me.KENGEN.Margin = New System.Windows.Forms.Padding(2)
        Me.KENGEN.Name = "KENGEN"
        Me.KENGEN.Padding = New System.Windows.Forms.Padding(2)
        Me.KENGEN.Size = New System.Drawing.Size(224, 34)
        Me.KENGEN.TabIndex = 17
        Me.KENGEN.TabStop = False
        '
        'KENGEN_1
        '
        Me.KENGEN_1.AutoSize = True
        Me.KENGEN_1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.KENGEN_1.Location = New System.Drawing.Point(14, 12)
        Me.KENGEN_1.Margin = New System.Windows.Forms.Padding(2)
        Me.KENGEN_1.Name = "KENGEN_1"
        Me.KENGEN_1.Size = New System.Drawing.Size(95, 18)
        Me.KENGEN_1.TabIndex = 18
        Me.KENGEN_1.TabStop = True
        Me.KENGEN_1.Text = "統括責任者"
        Me.KENGEN_1.UseVisualStyleBackColor = True
        '
        'KENGEN_2
        '
        Me.KENGEN_2.AutoSize = True
        Me.KENGEN_2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.KENGEN_2.Location = New System.Drawing.Point(121, 12)
        Me.KENGEN_2.Margin = New System.Windows.Forms.Padding(2)
        Me.KENGEN_2.Name = "KENGEN_2"
        Me.KENGEN_2.Size = New System.Drawing.Size(95, 18)
        Me.KENGEN_2.TabIndex = 19
        Me.KENGEN_2.TabStop = True
        Me.KENGEN_2.Text = "連絡担当者"
        Me.KENGEN_2.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label9.Location = New System.Drawing.Point(110, 278)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(49, 14)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "権限*："
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MOSHIDESYA
        '
        Me.MOSHIDESYA.AllowUserToAddRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MOSHIDESYA.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.MOSHIDESYA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MOSHIDESYA.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.MOU_SELECT, Me.MOU_HOJINNO, Me.MOU_HOJINMEI})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MOSHIDESYA.DefaultCellStyle = DataGridViewCellStyle2
        Me.MOSHIDESYA.Location = New System.Drawing.Point(453, 91)
        Me.MOSHIDESYA.Margin = New System.Windows.Forms.Padding(2)
        Me.MOSHIDESYA.Name = "MOSHIDESYA"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MOSHIDESYA.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.MOSHIDESYA.RowHeadersVisible = False
        Me.MOSHIDESYA.RowTemplate.Height = 24
        Me.MOSHIDESYA.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MOSHIDESYA.Size = New System.Drawing.Size(460, 152)
        Me.MOSHIDESYA.TabIndex = 20
        '
        'MOU_SELECT
        '
        Me.MOU_SELECT.DataPropertyName = "MOU_SELECT"
        Me.MOU_SELECT.HeaderText = ""
        Me.MOU_SELECT.Name = "MOU_SELECT"
        Me.MOU_SELECT.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MOU_SELECT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.MOU_SELECT.Width = 50
        '
        'MOU_HOJINNO
        '
        Me.MOU_HOJINNO.DataPropertyName = "MOU_HOJINNO"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.MOU_HOJINNO.DefaultCellStyle = DataGridViewCellStyle4
        Me.MOU_HOJINNO.HeaderText = "法人番号"
        Me.MOU_HOJINNO.Name = "MOU_HOJINNO"
        Me.MOU_HOJINNO.ReadOnly = True
        '
        'MOU_HOJINMEI
        '
        Me.MOU_HOJINMEI.DataPropertyName = "MOU_HOJINMEI"
        Me.MOU_HOJINMEI.HeaderText = "法人名"
        Me.MOU_HOJINMEI.Name = "MOU_HOJINMEI"
        Me.MOU_HOJINMEI.ReadOnly = True
        Me.MOU_HOJINMEI.Width = 308
        '
        'MAIL
        '
        Me.MAIL.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MAIL.Location = New System.Drawing.Point(163, 241)
        Me.MAIL.Margin = New System.Windows.Forms.Padding(2)
        Me.MAIL.MaxLength = 80
        Me.MAIL.Name = "MAIL"
        Me.MAIL.Size = New System.Drawing.Size(245, 21)
        Me.MAIL.TabIndex = 16
        '
        'FAXNO
        '
        Me.FAXNO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.FAXNO.Location = New System.Drawing.Point(163, 216)
        Me.FAXNO.Margin = New System.Windows.Forms.Padding(2)
        Me.FAXNO.MaxLength = 15
        Me.FAXNO.Name = "FAXNO"
        Me.FAXNO.Size = New System.Drawing.Size(245, 21)
        Me.FAXNO.TabIndex = 15
        '
        'PASSWORD
        '
        Me.PASSWORD.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.PASSWORD.Location = New System.Drawing.Point(163, 91)
        Me.PASSWORD.Margin = New System.Windows.Forms.Padding(2)
        Me.PASSWORD.MaxLength = 10
        Me.PASSWORD.Name = "PASSWORD"
        Me.PASSWORD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PASSWORD.Size = New System.Drawing.Size(245, 21)
        Me.PASSWORD.TabIndex = 10
        '
        'PASSWORD_KAKUNIN
        '
        Me.PASSWORD_KAKUNIN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.PASSWORD_KAKUNIN.Location = New System.Drawing.Point(163, 116)
        Me.PASSWORD_KAKUNIN.Margin = New System.Windows.Forms.Padding(2)
        Me.PASSWORD_KAKUNIN.MaxLength = 10
        Me.PASSWORD_KAKUNIN.Name = "PASSWORD_KAKUNIN"
        Me.PASSWORD_KAKUNIN.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PASSWORD_KAKUNIN.Size = New System.Drawing.Size(245, 21)
        Me.PASSWORD_KAKUNIN.TabIndex = 11
        '
        'BUSHO
        '
        Me.BUSHO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.BUSHO.Location = New System.Drawing.Point(163, 141)
        Me.BUSHO.Margin = New System.Windows.Forms.Padding(2)
        Me.BUSHO.MaxLength = 100
        Me.BUSHO.Name = "BUSHO"
        Me.BUSHO.Size = New System.Drawing.Size(245, 21)
        Me.BUSHO.TabIndex = 12
        '
        'TEL
        '
        Me.TEL.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TEL.Location = New System.Drawing.Point(163, 191)
        Me.TEL.Margin = New System.Windows.Forms.Padding(2)
        Me.TEL.MaxLength = 21
        Me.TEL.Name = "TEL"
        Me.TEL.Size = New System.Drawing.Size(245, 21)
        Me.TEL.TabIndex = 14
        '
        'SHIMEI
        '
        Me.SHIMEI.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHIMEI.Location = New System.Drawing.Point(163, 166)
        Me.SHIMEI.Margin = New System.Windows.Forms.Padding(2)
        Me.SHIMEI.MaxLength = 50
        Me.SHIMEI.Name = "SHIMEI"
        Me.SHIMEI.Size = New System.Drawing.Size(245, 21)
        Me.SHIMEI.TabIndex = 13
        '
        'TANTOCODE
        '
        Me.TANTOCODE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TANTOCODE.Location = New System.Drawing.Point(163, 66)
        Me.TANTOCODE.Margin = New System.Windows.Forms.Padding(2)
        Me.TANTOCODE.MaxLength = 4
        Me.TANTOCODE.Name = "TANTOCODE"
        Me.TANTOCODE.Size = New System.Drawing.Size(245, 21)
        Me.TANTOCODE.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label8.Location = New System.Drawing.Point(83, 93)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(76, 14)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "パスワード*："
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(55, 118)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(104, 14)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "パスワード確認*："
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(110, 143)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(49, 14)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "部署*："
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PRE_BTN
        '
        Me.PRE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.PRE_BTN.Location = New System.Drawing.Point(69, 16)
        Me.PRE_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.PRE_BTN.Name = "PRE_BTN"
        Me.PRE_BTN.Size = New System.Drawing.Size(60, 30)
        Me.PRE_BTN.TabIndex = 6
        Me.PRE_BTN.Text = "前へ"
        Me.PRE_BTN.UseVisualStyleBackColor = True
        '
        'NEXT_BTN
        '
        Me.NEXT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.NEXT_BTN.Location = New System.Drawing.Point(133, 16)
        Me.NEXT_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.NEXT_BTN.Name = "NEXT_BTN"
        Me.NEXT_BTN.Size = New System.Drawing.Size(60, 30)
        Me.NEXT_BTN.TabIndex = 7
        Me.NEXT_BTN.Text = "次へ"
        Me.NEXT_BTN.UseVisualStyleBackColor = True
        '
        'LAST_BTN
        '
        Me.LAST_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.LAST_BTN.Location = New System.Drawing.Point(197, 16)
        Me.LAST_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.LAST_BTN.Name = "LAST_BTN"
        Me.LAST_BTN.Size = New System.Drawing.Size(60, 30)
        Me.LAST_BTN.TabIndex = 8
        Me.LAST_BTN.Text = "末尾へ"
        Me.LAST_BTN.UseVisualStyleBackColor = True
        '
        'FIRST_BTN
        '
        Me.FIRST_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.FIRST_BTN.Location = New System.Drawing.Point(4, 16)
        Me.FIRST_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.FIRST_BTN.Name = "FIRST_BTN"
        Me.FIRST_BTN.Size = New System.Drawing.Size(60, 30)
        Me.FIRST_BTN.TabIndex = 5
        Me.FIRST_BTN.Text = "先頭へ"
        Me.FIRST_BTN.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(88, 172)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(53, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "氏名*："
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(56, 200)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(83, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "電話番号*："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(71, 228)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(71, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "FAX番号："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 256)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(111, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "電子ﾒｰﾙｱﾄﾞﾚｽ："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(101, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "担当者コード*："
        '
        'TANTOSYA
        '
        Me.TANTOSYA.AllowUserToAddRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TANTOSYA.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.TANTOSYA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TANTOSYA.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.M_SELECT, Me.M_TANTOCODE, Me.M_KENGEN, Me.M_BUSHO, Me.M_SHIMEI, Me.M_TEL, Me.M_FAXNO, Me.M_MAIL, Me.HDN_KENGEN})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TANTOSYA.DefaultCellStyle = DataGridViewCellStyle6
        Me.TANTOSYA.Location = New System.Drawing.Point(9, 408)
        Me.TANTOSYA.Margin = New System.Windows.Forms.Padding(2)
        Me.TANTOSYA.Name = "TANTOSYA"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TANTOSYA.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.TANTOSYA.RowTemplate.Height = 24
        Me.TANTOSYA.Size = New System.Drawing.Size(964, 190)
        Me.TANTOSYA.TabIndex = 21
        '
        'M_SELECT
        '
        Me.M_SELECT.DataPropertyName = "M_SELECT"
        Me.M_SELECT.GroupName = Nothing
        Me.M_SELECT.HeaderText = ""
        Me.M_SELECT.Name = "M_SELECT"
        Me.M_SELECT.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.M_SELECT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.M_SELECT.Width = 30
        '
        'M_TANTOCODE
        '
        Me.M_TANTOCODE.DataPropertyName = "M_TANTOCODE"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.M_TANTOCODE.DefaultCellStyle = DataGridViewCellStyle8
        Me.M_TANTOCODE.FillWeight = 90.0!
        Me.M_TANTOCODE.HeaderText = "担当者ｺｰﾄﾞ"
        Me.M_TANTOCODE.Name = "M_TANTOCODE"
        Me.M_TANTOCODE.ReadOnly = True
        Me.M_TANTOCODE.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'M_KENGEN
        '
        Me.M_KENGEN.DataPropertyName = "M_KENGEN"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.M_KENGEN.DefaultCellStyle = DataGridViewCellStyle9
        Me.M_KENGEN.HeaderText = "権限"
        Me.M_KENGEN.Name = "M_KENGEN"
        Me.M_KENGEN.ReadOnly = True
        Me.M_KENGEN.Width = 105
        '
        'M_BUSHO
        '
        Me.M_BUSHO.DataPropertyName = "M_BUSHO"
        Me.M_BUSHO.HeaderText = "部署"
        Me.M_BUSHO.Name = "M_BUSHO"
        Me.M_BUSHO.ReadOnly = True
        Me.M_BUSHO.Width = 120
        '
        'M_SHIMEI
        '
        Me.M_SHIMEI.DataPropertyName = "M_SHIMEI"
        Me.M_SHIMEI.HeaderText = "氏名"
        Me.M_SHIMEI.Name = "M_SHIMEI"
        Me.M_SHIMEI.ReadOnly = True
        Me.M_SHIMEI.Width = 120
        '
        'M_TEL
        '
        Me.M_TEL.DataPropertyName = "M_TEL"
        Me.M_TEL.HeaderText = "電話番号"
        Me.M_TEL.Name = "M_TEL"
        Me.M_TEL.ReadOnly = True
        Me.M_TEL.Width = 110
        '
        'M_FAXNO
        '
        Me.M_FAXNO.DataPropertyName = "M_FAXNO"
        Me.M_FAXNO.HeaderText = "FAX番号"
        Me.M_FAXNO.Name = "M_FAXNO"
        Me.M_FAXNO.ReadOnly = True
        Me.M_FAXNO.Width = 110
        '
        'M_MAIL
        '
        Me.M_MAIL.DataPropertyName = "M_MAIL"
        Me.M_MAIL.HeaderText = "電子ﾒｰﾙｱﾄﾞﾚｽ"
        Me.M_MAIL.Name = "M_MAIL"
        Me.M_MAIL.ReadOnly = True
        Me.M_MAIL.Width = 214
        '
        'HDN_KENGEN
        '
        Me.HDN_KENGEN.DataPropertyName = "HDN_KENGEN"
        Me.HDN_KENGEN.HeaderText = "HDN_KENGEN"
        Me.HDN_KENGEN.Name = "HDN_KENGEN"
        Me.HDN_KENGEN.Visible = False
        '
        'RTN_BTN
        '
        Me.RTN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.RTN_BTN.Location = New System.Drawing.Point(883, 611)
        Me.RTN_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.RTN_BTN.Name = "RTN_BTN"
        Me.RTN_BTN.Size = New System.Drawing.Size(90, 40)
        Me.RTN_BTN.TabIndex = 25
        Me.RTN_BTN.Text = "戻る"
        Me.RTN_BTN.UseVisualStyleBackColor = True
        '
        'TOUROKU_BTN
        '
        Me.TOUROKU_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TOUROKU_BTN.Location = New System.Drawing.Point(789, 611)
        Me.TOUROKU_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.TOUROKU_BTN.Name = "TOUROKU_BTN"
        Me.TOUROKU_BTN.Size = New System.Drawing.Size(90, 40)
        Me.TOUROKU_BTN.TabIndex = 23
        Me.TOUROKU_BTN.Text = "登録"
        Me.TOUROKU_BTN.UseVisualStyleBackColor = True
        '
        'MODIFY_BTN
        '
        Me.MODIFY_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MODIFY_BTN.Location = New System.Drawing.Point(789, 611)
        Me.MODIFY_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.MODIFY_BTN.Name = "MODIFY_BTN"
        Me.MODIFY_BTN.Size = New System.Drawing.Size(90, 40)
        Me.MODIFY_BTN.TabIndex = 24
        Me.MODIFY_BTN.Text = "修正"
        Me.MODIFY_BTN.UseVisualStyleBackColor = True
        Me.MODIFY_BTN.Visible = False
        '
        'DEL_BTN
        '
        Me.DEL_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.DEL_BTN.Location = New System.Drawing.Point(789, 611)
        Me.DEL_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.DEL_BTN.Name = "DEL_BTN"
        Me.DEL_BTN.Size = New System.Drawing.Size(90, 40)
        Me.DEL_BTN.TabIndex = 22
        Me.DEL_BTN.Text = "削除"
        Me.DEL_BTN.UseVisualStyleBackColor = True
        Me.DEL_BTN.Visible = False
        '
        'MG006
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 712)
        Me.Controls.Add(Me.RTN_BTN)
        Me.Controls.Add(Me.TANTOSYA)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TOUROKU_BTN)
        Me.Controls.Add(Me.DEL_BTN)
        Me.Controls.Add(Me.MODIFY_BTN)
        Me.Header2Visible = False
        Me.Name = "MG006"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "担当者情報設定"
        Me.Controls.SetChildIndex(Me.MODIFY_BTN, 0)
        Me.Controls.SetChildIndex(Me.DEL_BTN, 0)
        Me.Controls.SetChildIndex(Me.TOUROKU_BTN, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.TANTOSYA, 0)
        Me.Controls.SetChildIndex(Me.RTN_BTN, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.KENGEN.ResumeLayout(False)
        Me.KENGEN.PerformLayout()
        CType(Me.MOSHIDESYA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TANTOSYA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MOSHIDESYA As System.Windows.Forms.DataGridView
    Friend WithEvents MAIL As System.Windows.Forms.TextBox
    Friend WithEvents FAXNO As System.Windows.Forms.TextBox
    Friend WithEvents PASSWORD As System.Windows.Forms.TextBox
    Friend WithEvents PASSWORD_KAKUNIN As System.Windows.Forms.TextBox
    Friend WithEvents BUSHO As System.Windows.Forms.TextBox
    Friend WithEvents TEL As System.Windows.Forms.TextBox
    Friend WithEvents SHIMEI As System.Windows.Forms.TextBox
    Friend WithEvents TANTOCODE As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PRE_BTN As System.Windows.Forms.Button
    Friend WithEvents NEXT_BTN As System.Windows.Forms.Button
    Friend WithEvents LAST_BTN As System.Windows.Forms.Button
    Friend WithEvents FIRST_BTN As System.Windows.Forms.Button
    Friend WithEvents TANTOSYA As System.Windows.Forms.DataGridView
    Friend WithEvents KENGEN_2 As System.Windows.Forms.RadioButton
    Friend WithEvents KENGEN_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RTN_BTN As System.Windows.Forms.Button
    Friend WithEvents TOUROKU_BTN As System.Windows.Forms.Button
    Friend WithEvents MODIFY_BTN As System.Windows.Forms.Button
    Friend WithEvents DEL_BTN As System.Windows.Forms.Button
    Friend WithEvents KENGEN As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents M_SELECT As Common.DataGridViewRadioButtonColumn
    Friend WithEvents M_TANTOCODE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_KENGEN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_BUSHO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_SHIMEI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_TEL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_FAXNO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_MAIL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HDN_KENGEN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MOU_SELECT As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MOU_HOJINNO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MOU_HOJINMEI As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
