<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG005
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
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGV_MOU_INFO = New System.Windows.Forms.DataGridView()
        Me.M_SELECT = New Common.DataGridViewRadioButtonColumn()
        Me.M_HOJINNO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_HOJINNAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_DAISHIMEI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_YAKUSYOKU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_ADDRESS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_HEN_YUBINNO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_HEN_ADDRESS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_HEN_BUKKEN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_HEN_HOJINNAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_HEN_BUSHO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_HEN_TANTO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_UPDDATE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MODIFY_BTN = New System.Windows.Forms.Button()
        Me.RTN_BTN = New System.Windows.Forms.Button()
        Me.GPB_MOU_INFO_SETTING = New System.Windows.Forms.GroupBox()
        Me.GPB_RETURN_INFO = New System.Windows.Forms.GroupBox()
        Me.HEN_BUKKEN = New System.Windows.Forms.TextBox()
        Me.HEN_TANTO = New System.Windows.Forms.TextBox()
        Me.HEN_BUSHO = New System.Windows.Forms.TextBox()
        Me.HEN_HOJINNAME = New System.Windows.Forms.TextBox()
        Me.HEN_ADDRESS = New System.Windows.Forms.TextBox()
        Me.HEN_YUBINNO = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LAST_BTN = New System.Windows.Forms.Button()
        Me.NEXT_BTN = New System.Windows.Forms.Button()
        Me.PRE_BTN = New System.Windows.Forms.Button()
        Me.FIRST_BTN = New System.Windows.Forms.Button()
        Me.GPB_MOU_INFO = New System.Windows.Forms.GroupBox()
        Me.HOJININFO_BTN = New System.Windows.Forms.Button()
        Me.MOU_ADDRESS = New System.Windows.Forms.TextBox()
        Me.MOU_YAKUSYOKU = New System.Windows.Forms.TextBox()
        Me.MOU_DAISHIMEI = New System.Windows.Forms.TextBox()
        Me.MOU_HOJINNAME = New System.Windows.Forms.TextBox()
        Me.MOU_HOJINNO = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TOUROKU_BTN = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.DGV_MOU_INFO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPB_MOU_INFO_SETTING.SuspendLayout()
        Me.GPB_RETURN_INFO.SuspendLayout()
        Me.GPB_MOU_INFO.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGV_MOU_INFO
        '
        Me.DGV_MOU_INFO.AllowUserToAddRows = False
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_MOU_INFO.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DGV_MOU_INFO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_MOU_INFO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.M_SELECT, Me.M_HOJINNO, Me.M_HOJINNAME, Me.M_DAISHIMEI, Me.M_YAKUSYOKU, Me.M_ADDRESS, Me.M_HEN_YUBINNO, Me.M_HEN_ADDRESS, Me.M_HEN_BUKKEN, Me.M_HEN_HOJINNAME, Me.M_HEN_BUSHO, Me.M_HEN_TANTO, Me.M_UPDDATE})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_MOU_INFO.DefaultCellStyle = DataGridViewCellStyle16
        Me.DGV_MOU_INFO.Location = New System.Drawing.Point(25, 428)
        Me.DGV_MOU_INFO.Margin = New System.Windows.Forms.Padding(2)
        Me.DGV_MOU_INFO.Name = "DGV_MOU_INFO"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_MOU_INFO.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.DGV_MOU_INFO.RowTemplate.Height = 21
        Me.DGV_MOU_INFO.Size = New System.Drawing.Size(935, 170)
        Me.DGV_MOU_INFO.TabIndex = 21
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
        'M_HOJINNO
        '
        Me.M_HOJINNO.DataPropertyName = "M_HOJINNO"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.M_HOJINNO.DefaultCellStyle = DataGridViewCellStyle18
        Me.M_HOJINNO.FillWeight = 90.0!
        Me.M_HOJINNO.HeaderText = "法人番号"
        Me.M_HOJINNO.Name = "M_HOJINNO"
        Me.M_HOJINNO.ReadOnly = True
        Me.M_HOJINNO.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'M_HOJINNAME
        '
        Me.M_HOJINNAME.DataPropertyName = "M_HOJINNAME"
        Me.M_HOJINNAME.HeaderText = "法人名"
        Me.M_HOJINNAME.Name = "M_HOJINNAME"
        Me.M_HOJINNAME.ReadOnly = True
        Me.M_HOJINNAME.Width = 180
        '
        'M_DAISHIMEI
        '
        Me.M_DAISHIMEI.DataPropertyName = "M_DAISHIMEI"
        Me.M_DAISHIMEI.HeaderText = "代表者氏名"
        Me.M_DAISHIMEI.Name = "M_DAISHIMEI"
        Me.M_DAISHIMEI.ReadOnly = True
        Me.M_DAISHIMEI.Width = 180
        '
        'M_YAKUSYOKU
        '
        Me.M_YAKUSYOKU.DataPropertyName = "M_YAKUSYOKU"
        Me.M_YAKUSYOKU.HeaderText = "役職"
        Me.M_YAKUSYOKU.Name = "M_YAKUSYOKU"
        Me.M_YAKUSYOKU.ReadOnly = True
        '
        'M_ADDRESS
        '
        Me.M_ADDRESS.DataPropertyName = "M_ADDRESS"
        Me.M_ADDRESS.HeaderText = "住所"
        Me.M_ADDRESS.Name = "M_ADDRESS"
        Me.M_ADDRESS.ReadOnly = True
        Me.M_ADDRESS.Width = 252
        '
        'M_HEN_YUBINNO
        '
        Me.M_HEN_YUBINNO.DataPropertyName = "M_HEN_YUBINNO"
        Me.M_HEN_YUBINNO.HeaderText = "返送先＿郵便番号"
        Me.M_HEN_YUBINNO.Name = "M_HEN_YUBINNO"
        Me.M_HEN_YUBINNO.ReadOnly = True
        Me.M_HEN_YUBINNO.Visible = False
        '
        'M_HEN_ADDRESS
        '
        Me.M_HEN_ADDRESS.DataPropertyName = "M_HEN_ADDRESS"
        Me.M_HEN_ADDRESS.HeaderText = "返送先＿住所"
        Me.M_HEN_ADDRESS.Name = "M_HEN_ADDRESS"
        Me.M_HEN_ADDRESS.ReadOnly = True
        Me.M_HEN_ADDRESS.Visible = False
        '
        'M_HEN_BUKKEN
        '
        Me.M_HEN_BUKKEN.DataPropertyName = "M_HEN_BUKKEN"
        Me.M_HEN_BUKKEN.HeaderText = "返送先＿建物(物件名)"
        Me.M_HEN_BUKKEN.Name = "M_HEN_BUKKEN"
        Me.M_HEN_BUKKEN.ReadOnly = True
        Me.M_HEN_BUKKEN.Visible = False
        '
        'M_HEN_HOJINNAME
        '
        Me.M_HEN_HOJINNAME.DataPropertyName = "M_HEN_HOJINNAME"
        Me.M_HEN_HOJINNAME.HeaderText = "返送先＿法人名"
        Me.M_HEN_HOJINNAME.Name = "M_HEN_HOJINNAME"
        Me.M_HEN_HOJINNAME.ReadOnly = True
        Me.M_HEN_HOJINNAME.Visible = False
        '
        'M_HEN_BUSHO
        '
        Me.M_HEN_BUSHO.DataPropertyName = "M_HEN_BUSHO"
        Me.M_HEN_BUSHO.HeaderText = "返送先＿部署"
        Me.M_HEN_BUSHO.Name = "M_HEN_BUSHO"
        Me.M_HEN_BUSHO.ReadOnly = True
        Me.M_HEN_BUSHO.Visible = False
        '
        'M_HEN_TANTO
        '
        Me.M_HEN_TANTO.DataPropertyName = "M_HEN_TANTO"
        Me.M_HEN_TANTO.HeaderText = "返送先＿担当者"
        Me.M_HEN_TANTO.Name = "M_HEN_TANTO"
        Me.M_HEN_TANTO.ReadOnly = True
        Me.M_HEN_TANTO.Visible = False
        '
        'M_UPDDATE
        '
        Me.M_UPDDATE.DataPropertyName = "M_UPDDATE"
        Me.M_UPDDATE.HeaderText = "更新日時"
        Me.M_UPDDATE.Name = "M_UPDDATE"
        Me.M_UPDDATE.ReadOnly = True
        Me.M_UPDDATE.Visible = False
        '
        'MODIFY_BTN
        '
        Me.MODIFY_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MODIFY_BTN.Location = New System.Drawing.Point(789, 611)
        Me.MODIFY_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.MODIFY_BTN.Name = "MODIFY_BTN"
        Me.MODIFY_BTN.Size = New System.Drawing.Size(90, 40)
        Me.MODIFY_BTN.TabIndex = 22
        Me.MODIFY_BTN.Text = "修正"
        Me.MODIFY_BTN.UseVisualStyleBackColor = True
        Me.MODIFY_BTN.Visible = False
        '
        'RTN_BTN
        '
        Me.RTN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.RTN_BTN.Location = New System.Drawing.Point(883, 611)
        Me.RTN_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.RTN_BTN.Name = "RTN_BTN"
        Me.RTN_BTN.Size = New System.Drawing.Size(90, 40)
        Me.RTN_BTN.TabIndex = 23
        Me.RTN_BTN.Text = "戻る"
        Me.RTN_BTN.UseVisualStyleBackColor = True
        '
        'GPB_MOU_INFO_SETTING
        '
        Me.GPB_MOU_INFO_SETTING.Controls.Add(Me.GPB_RETURN_INFO)
        Me.GPB_MOU_INFO_SETTING.Controls.Add(Me.LAST_BTN)
        Me.GPB_MOU_INFO_SETTING.Controls.Add(Me.NEXT_BTN)
        Me.GPB_MOU_INFO_SETTING.Controls.Add(Me.PRE_BTN)
        Me.GPB_MOU_INFO_SETTING.Controls.Add(Me.FIRST_BTN)
        Me.GPB_MOU_INFO_SETTING.Controls.Add(Me.GPB_MOU_INFO)
        Me.GPB_MOU_INFO_SETTING.Location = New System.Drawing.Point(25, 90)
        Me.GPB_MOU_INFO_SETTING.Name = "GPB_MOU_INFO_SETTING"
        Me.GPB_MOU_INFO_SETTING.Size = New System.Drawing.Size(934, 320)
        Me.GPB_MOU_INFO_SETTING.TabIndex = 21
        Me.GPB_MOU_INFO_SETTING.TabStop = False
        '
        'GPB_RETURN_INFO
        '
        Me.GPB_RETURN_INFO.Controls.Add(Me.HEN_BUKKEN)
        Me.GPB_RETURN_INFO.Controls.Add(Me.HEN_TANTO)
        Me.GPB_RETURN_INFO.Controls.Add(Me.HEN_BUSHO)
        Me.GPB_RETURN_INFO.Controls.Add(Me.HEN_HOJINNAME)
        Me.GPB_RETURN_INFO.Controls.Add(Me.HEN_ADDRESS)
        Me.GPB_RETURN_INFO.Controls.Add(Me.HEN_YUBINNO)
        Me.GPB_RETURN_INFO.Controls.Add(Me.Label13)
        Me.GPB_RETURN_INFO.Controls.Add(Me.Label12)
        Me.GPB_RETURN_INFO.Controls.Add(Me.Label8)
        Me.GPB_RETURN_INFO.Controls.Add(Me.Label11)
        Me.GPB_RETURN_INFO.Controls.Add(Me.Label9)
        Me.GPB_RETURN_INFO.Controls.Add(Me.Label10)
        Me.GPB_RETURN_INFO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GPB_RETURN_INFO.Location = New System.Drawing.Point(466, 70)
        Me.GPB_RETURN_INFO.Name = "GPB_RETURN_INFO"
        Me.GPB_RETURN_INFO.Size = New System.Drawing.Size(452, 240)
        Me.GPB_RETURN_INFO.TabIndex = 14
        Me.GPB_RETURN_INFO.TabStop = False
        Me.GPB_RETURN_INFO.Text = "返送先担当者情報"
        '
        'HEN_BUKKEN
        '
        Me.HEN_BUKKEN.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.HEN_BUKKEN.Location = New System.Drawing.Point(123, 76)
        Me.HEN_BUKKEN.MaxLength = 50
        Me.HEN_BUKKEN.Name = "HEN_BUKKEN"
        Me.HEN_BUKKEN.Size = New System.Drawing.Size(317, 21)
        Me.HEN_BUKKEN.TabIndex = 17
        '
        'HEN_TANTO
        '
        Me.HEN_TANTO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.HEN_TANTO.Location = New System.Drawing.Point(123, 157)
        Me.HEN_TANTO.MaxLength = 50
        Me.HEN_TANTO.Name = "HEN_TANTO"
        Me.HEN_TANTO.Size = New System.Drawing.Size(317, 21)
        Me.HEN_TANTO.TabIndex = 20
        '
        'HEN_BUSHO
        '
        Me.HEN_BUSHO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.HEN_BUSHO.Location = New System.Drawing.Point(123, 130)
        Me.HEN_BUSHO.MaxLength = 100
        Me.HEN_BUSHO.Name = "HEN_BUSHO"
        Me.HEN_BUSHO.Size = New System.Drawing.Size(317, 21)
        Me.HEN_BUSHO.TabIndex = 19
        '
        'HEN_HOJINNAME
        '
        Me.HEN_HOJINNAME.Enabled = False
        Me.HEN_HOJINNAME.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.HEN_HOJINNAME.Location = New System.Drawing.Point(123, 103)
        Me.HEN_HOJINNAME.MaxLength = 150
        Me.HEN_HOJINNAME.Name = "HEN_HOJINNAME"
        Me.HEN_HOJINNAME.Size = New System.Drawing.Size(317, 21)
        Me.HEN_HOJINNAME.TabIndex = 18
        '
        'HEN_ADDRESS
        '
        Me.HEN_ADDRESS.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.HEN_ADDRESS.Location = New System.Drawing.Point(123, 49)
        Me.HEN_ADDRESS.MaxLength = 100
        Me.HEN_ADDRESS.Name = "HEN_ADDRESS"
        Me.HEN_ADDRESS.Size = New System.Drawing.Size(317, 21)
        Me.HEN_ADDRESS.TabIndex = 16
        '
        'HEN_YUBINNO
        '
        Me.HEN_YUBINNO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.HEN_YUBINNO.Location = New System.Drawing.Point(123, 22)
        Me.HEN_YUBINNO.MaxLength = 8
        Me.HEN_YUBINNO.Name = "HEN_YUBINNO"
        Me.HEN_YUBINNO.Size = New System.Drawing.Size(185, 21)
        Me.HEN_YUBINNO.TabIndex = 15
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 160)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(109, 14)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "返送先担当者* ："
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(50, 106)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(67, 14)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "法人名* ："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(36, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 14)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "郵便番号* ："
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(64, 133)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 14)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "部署* ："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(64, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 14)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "住所* ："
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 79)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(102, 14)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "建物（物件名） ："
        '
        'LAST_BTN
        '
        Me.LAST_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.LAST_BTN.Location = New System.Drawing.Point(197, 16)
        Me.LAST_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.LAST_BTN.Name = "LAST_BTN"
        Me.LAST_BTN.Size = New System.Drawing.Size(60, 30)
        Me.LAST_BTN.TabIndex = 7
        Me.LAST_BTN.Text = "末尾へ"
        Me.LAST_BTN.UseVisualStyleBackColor = True
        '
        'NEXT_BTN
        '
        Me.NEXT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.NEXT_BTN.Location = New System.Drawing.Point(133, 16)
        Me.NEXT_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.NEXT_BTN.Name = "NEXT_BTN"
        Me.NEXT_BTN.Size = New System.Drawing.Size(60, 30)
        Me.NEXT_BTN.TabIndex = 6
        Me.NEXT_BTN.Text = "次へ"
        Me.NEXT_BTN.UseVisualStyleBackColor = True
        '
        'PRE_BTN
        '
        Me.PRE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.PRE_BTN.Location = New System.Drawing.Point(69, 16)
        Me.PRE_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.PRE_BTN.Name = "PRE_BTN"
        Me.PRE_BTN.Size = New System.Drawing.Size(60, 30)
        Me.PRE_BTN.TabIndex = 5
        Me.PRE_BTN.Text = "前へ"
        Me.PRE_BTN.UseVisualStyleBackColor = True
        '
        'FIRST_BTN
        '
        Me.FIRST_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.FIRST_BTN.Location = New System.Drawing.Point(4, 16)
        Me.FIRST_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.FIRST_BTN.Name = "FIRST_BTN"
        Me.FIRST_BTN.Size = New System.Drawing.Size(60, 30)
        Me.FIRST_BTN.TabIndex = 4
        Me.FIRST_BTN.Text = "先頭へ"
        Me.FIRST_BTN.UseVisualStyleBackColor = True
        '
        'GPB_MOU_INFO
        '
        Me.GPB_MOU_INFO.Controls.Add(Me.HOJININFO_BTN)
        Me.GPB_MOU_INFO.Controls.Add(Me.MOU_ADDRESS)
        Me.GPB_MOU_INFO.Controls.Add(Me.MOU_YAKUSYOKU)
        Me.GPB_MOU_INFO.Controls.Add(Me.MOU_DAISHIMEI)
        Me.GPB_MOU_INFO.Controls.Add(Me.MOU_HOJINNAME)
        Me.GPB_MOU_INFO.Controls.Add(Me.MOU_HOJINNO)
        Me.GPB_MOU_INFO.Controls.Add(Me.Label7)
        Me.GPB_MOU_INFO.Controls.Add(Me.Label14)
        Me.GPB_MOU_INFO.Controls.Add(Me.Label2)
        Me.GPB_MOU_INFO.Controls.Add(Me.Label1)
        Me.GPB_MOU_INFO.Controls.Add(Me.Label6)
        Me.GPB_MOU_INFO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GPB_MOU_INFO.Location = New System.Drawing.Point(16, 70)
        Me.GPB_MOU_INFO.Name = "GPB_MOU_INFO"
        Me.GPB_MOU_INFO.Size = New System.Drawing.Size(433, 240)
        Me.GPB_MOU_INFO.TabIndex = 8
        Me.GPB_MOU_INFO.TabStop = False
        Me.GPB_MOU_INFO.Text = "申出者（事業者）情報"
        '
        'HOJININFO_BTN
        '
        Me.HOJININFO_BTN.Location = New System.Drawing.Point(276, 47)
        Me.HOJININFO_BTN.Name = "HOJININFO_BTN"
        Me.HOJININFO_BTN.Size = New System.Drawing.Size(144, 23)
        Me.HOJININFO_BTN.TabIndex = 14
        Me.HOJININFO_BTN.Text = "法人インフォから取得"
        Me.HOJININFO_BTN.UseVisualStyleBackColor = True
        '
        'MOU_ADDRESS
        '
        Me.MOU_ADDRESS.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.MOU_ADDRESS.Location = New System.Drawing.Point(115, 154)
        Me.MOU_ADDRESS.MaxLength = 100
        Me.MOU_ADDRESS.Name = "MOU_ADDRESS"
        Me.MOU_ADDRESS.Size = New System.Drawing.Size(305, 21)
        Me.MOU_ADDRESS.TabIndex = 13
        '
        'MOU_YAKUSYOKU
        '
        Me.MOU_YAKUSYOKU.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.MOU_YAKUSYOKU.Location = New System.Drawing.Point(115, 127)
        Me.MOU_YAKUSYOKU.MaxLength = 20
        Me.MOU_YAKUSYOKU.Name = "MOU_YAKUSYOKU"
        Me.MOU_YAKUSYOKU.Size = New System.Drawing.Size(305, 21)
        Me.MOU_YAKUSYOKU.TabIndex = 12
        '
        'MOU_DAISHIMEI
        '
        Me.MOU_DAISHIMEI.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.MOU_DAISHIMEI.Location = New System.Drawing.Point(115, 100)
        Me.MOU_DAISHIMEI.MaxLength = 50
        Me.MOU_DAISHIMEI.Name = "MOU_DAISHIMEI"
        Me.MOU_DAISHIMEI.Size = New System.Drawing.Size(305, 21)
        Me.MOU_DAISHIMEI.TabIndex = 11
        '
        'MOU_HOJINNAME
        '
        Me.MOU_HOJINNAME.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.MOU_HOJINNAME.Location = New System.Drawing.Point(115, 73)
        Me.MOU_HOJINNAME.MaxLength = 150
        Me.MOU_HOJINNAME.Name = "MOU_HOJINNAME"
        Me.MOU_HOJINNAME.Size = New System.Drawing.Size(305, 21)
        Me.MOU_HOJINNAME.TabIndex = 10
        '
        'MOU_HOJINNO
        '
        Me.MOU_HOJINNO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.MOU_HOJINNO.Location = New System.Drawing.Point(115, 22)
        Me.MOU_HOJINNO.MaxLength = 13
        Me.MOU_HOJINNO.Name = "MOU_HOJINNO"
        Me.MOU_HOJINNO.Size = New System.Drawing.Size(305, 21)
        Me.MOU_HOJINNO.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(56, 157)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 14)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "住所* ："
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(25, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 14)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "法人番号* ："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(42, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 14)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "法人名* ："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "代表者氏名* ："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(56, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 14)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "役職* ："
        '
        'TOUROKU_BTN
        '
        Me.TOUROKU_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TOUROKU_BTN.Location = New System.Drawing.Point(789, 611)
        Me.TOUROKU_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.TOUROKU_BTN.Name = "TOUROKU_BTN"
        Me.TOUROKU_BTN.Size = New System.Drawing.Size(90, 40)
        Me.TOUROKU_BTN.TabIndex = 22
        Me.TOUROKU_BTN.Text = "登録"
        Me.TOUROKU_BTN.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 14)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "会社コード* :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(45, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 14)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "法人名* :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 14)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "代表者氏名* :"
        '
        'MG005
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 712)
        Me.Controls.Add(Me.GPB_MOU_INFO_SETTING)
        Me.Controls.Add(Me.RTN_BTN)
        Me.Controls.Add(Me.DGV_MOU_INFO)
        Me.Controls.Add(Me.MODIFY_BTN)
        Me.Controls.Add(Me.TOUROKU_BTN)
        Me.Header2Visible = False
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "MG005"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "申出者（事業者）情報設定"
        Me.Controls.SetChildIndex(Me.TOUROKU_BTN, 0)
        Me.Controls.SetChildIndex(Me.MODIFY_BTN, 0)
        Me.Controls.SetChildIndex(Me.DGV_MOU_INFO, 0)
        Me.Controls.SetChildIndex(Me.RTN_BTN, 0)
        Me.Controls.SetChildIndex(Me.GPB_MOU_INFO_SETTING, 0)
        CType(Me.DGV_MOU_INFO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPB_MOU_INFO_SETTING.ResumeLayout(False)
        Me.GPB_RETURN_INFO.ResumeLayout(False)
        Me.GPB_RETURN_INFO.PerformLayout()
        Me.GPB_MOU_INFO.ResumeLayout(False)
        Me.GPB_MOU_INFO.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGV_MOU_INFO As DataGridView
    Friend WithEvents MODIFY_BTN As Button
    Friend WithEvents RTN_BTN As Button
    Friend WithEvents GPB_MOU_INFO_SETTING As GroupBox
    Friend WithEvents GPB_RETURN_INFO As GroupBox
    Friend WithEvents LAST_BTN As Button
    Friend WithEvents NEXT_BTN As Button
    Friend WithEvents PRE_BTN As Button
    Friend WithEvents FIRST_BTN As Button
    Friend WithEvents HEN_BUKKEN As TextBox
    Friend WithEvents HEN_TANTO As TextBox
    Friend WithEvents HEN_BUSHO As TextBox
    Friend WithEvents HEN_HOJINNAME As TextBox
    Friend WithEvents HEN_ADDRESS As TextBox
    Friend WithEvents HEN_YUBINNO As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents TOUROKU_BTN As Button
    Friend WithEvents GPB_MOU_INFO As GroupBox
    Friend WithEvents MOU_ADDRESS As TextBox
    Friend WithEvents MOU_YAKUSYOKU As TextBox
    Friend WithEvents MOU_DAISHIMEI As TextBox
    Friend WithEvents MOU_HOJINNAME As TextBox
    Friend WithEvents MOU_HOJINNO As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents HOJININFO_BTN As Button
    Friend WithEvents M_SELECT As Common.DataGridViewRadioButtonColumn
    Friend WithEvents M_HOJINNO As DataGridViewTextBoxColumn
    Friend WithEvents M_HOJINNAME As DataGridViewTextBoxColumn
    Friend WithEvents M_DAISHIMEI As DataGridViewTextBoxColumn
    Friend WithEvents M_YAKUSYOKU As DataGridViewTextBoxColumn
    Friend WithEvents M_ADDRESS As DataGridViewTextBoxColumn
    Friend WithEvents M_HEN_YUBINNO As DataGridViewTextBoxColumn
    Friend WithEvents M_HEN_ADDRESS As DataGridViewTextBoxColumn
    Friend WithEvents M_HEN_BUKKEN As DataGridViewTextBoxColumn
    Friend WithEvents M_HEN_HOJINNAME As DataGridViewTextBoxColumn
    Friend WithEvents M_HEN_BUSHO As DataGridViewTextBoxColumn
    Friend WithEvents M_HEN_TANTO As DataGridViewTextBoxColumn
    Friend WithEvents M_UPDDATE As DataGridViewTextBoxColumn
End Class
