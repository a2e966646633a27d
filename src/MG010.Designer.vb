<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG010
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TOUROKU_SAVE = New System.Windows.Forms.CheckBox()
        Me.TOUROKU_TOUROKU = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ONLY_MY_DATA = New System.Windows.Forms.CheckBox()
        Me.CLEAR_BTN = New System.Windows.Forms.Button()
        Me.DGV_MOU_INFO = New System.Windows.Forms.DataGridView()
        Me.M_SELECT = New Common.DataGridViewRadioButtonColumn()
        Me.M_SHANAINO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_SHANAINAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_MOSHIDENO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_UKENO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_TOUROKU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_MOU_STATUS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_NENGETSU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_KAICODE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_VERSION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_HOJINNO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SYORI_YEAR = New System.Windows.Forms.ComboBox()
        Me.SYORI_MONTH = New System.Windows.Forms.ComboBox()
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU = New System.Windows.Forms.GroupBox()
        Me.BUTSUNAME = New System.Windows.Forms.TextBox()
        Me.MOSHIDENO = New System.Windows.Forms.TextBox()
        Me.UKENO = New System.Windows.Forms.TextBox()
        Me.SHANAINAME = New System.Windows.Forms.TextBox()
        Me.SHANAINO = New System.Windows.Forms.TextBox()
        Me.KAICODE_HOJINNAME = New System.Windows.Forms.ComboBox()
        Me.SEARCH_BTN = New System.Windows.Forms.Button()
        Me.SANSYO_BTN = New System.Windows.Forms.Button()
        Me.SELECT_BTN = New System.Windows.Forms.Button()
        Me.RTN_BTN = New System.Windows.Forms.Button()
        Me.COUNT = New System.Windows.Forms.TextBox()
        CType(Me.DGV_MOU_INFO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(31, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "検索条件"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(82, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "申出年月* ："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(89, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 14)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "社内番号 ："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(89, 131)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 14)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "申出番号 ："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(32, 169)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(131, 17)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "新規化学物質名称 ："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(540, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 14)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "登録状態 ："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(512, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 14)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "社内登録名称 ："
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(540, 131)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 14)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "受付番号 ："
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(498, 171)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(116, 14)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "申出者（事業者） ："
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(267, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(21, 14)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "年"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(292, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 14)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "月度 ："
        '
        'TOUROKU_SAVE
        '
        Me.TOUROKU_SAVE.AutoSize = True
        Me.TOUROKU_SAVE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TOUROKU_SAVE.Location = New System.Drawing.Point(648, 46)
        Me.TOUROKU_SAVE.Name = "TOUROKU_SAVE"
        Me.TOUROKU_SAVE.Size = New System.Drawing.Size(82, 18)
        Me.TOUROKU_SAVE.TabIndex = 7
        Me.TOUROKU_SAVE.Text = "一時保存"
        Me.TOUROKU_SAVE.UseVisualStyleBackColor = True
        '
        'TOUROKU_TOUROKU
        '
        Me.TOUROKU_TOUROKU.AutoSize = True
        Me.TOUROKU_TOUROKU.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TOUROKU_TOUROKU.Location = New System.Drawing.Point(752, 46)
        Me.TOUROKU_TOUROKU.Name = "TOUROKU_TOUROKU"
        Me.TOUROKU_TOUROKU.Size = New System.Drawing.Size(80, 18)
        Me.TOUROKU_TOUROKU.TabIndex = 8
        Me.TOUROKU_TOUROKU.Text = "登録済み"
        Me.TOUROKU_TOUROKU.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(858, 372)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(21, 14)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "全"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(931, 372)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(21, 14)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "件"
        '
        'ONLY_MY_DATA
        '
        Me.ONLY_MY_DATA.AutoSize = True
        Me.ONLY_MY_DATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.ONLY_MY_DATA.Location = New System.Drawing.Point(164, 216)
        Me.ONLY_MY_DATA.Name = "ONLY_MY_DATA"
        Me.ONLY_MY_DATA.Size = New System.Drawing.Size(124, 21)
        Me.ONLY_MY_DATA.TabIndex = 15
        Me.ONLY_MY_DATA.Text = "自データのみ検索"
        Me.ONLY_MY_DATA.UseVisualStyleBackColor = True
        '
        'CLEAR_BTN
        '
        Me.CLEAR_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLEAR_BTN.Location = New System.Drawing.Point(648, 205)
        Me.CLEAR_BTN.Name = "CLEAR_BTN"
        Me.CLEAR_BTN.Size = New System.Drawing.Size(120, 40)
        Me.CLEAR_BTN.TabIndex = 16
        Me.CLEAR_BTN.Text = "条件クリア"
        Me.CLEAR_BTN.UseVisualStyleBackColor = True
        '
        'DGV_MOU_INFO
        '
        Me.DGV_MOU_INFO.AllowUserToAddRows = False
        Me.DGV_MOU_INFO.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_MOU_INFO.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV_MOU_INFO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_MOU_INFO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.M_SELECT, Me.M_SHANAINO, Me.M_SHANAINAME, Me.M_MOSHIDENO, Me.M_UKENO, Me.M_TOUROKU, Me.M_MOU_STATUS, Me.M_NENGETSU, Me.M_KAICODE, Me.M_VERSION, Me.M_HOJINNO})
        Me.DGV_MOU_INFO.Cursor = System.Windows.Forms.Cursors.Default
        Me.DGV_MOU_INFO.Location = New System.Drawing.Point(24, 406)
        Me.DGV_MOU_INFO.Name = "DGV_MOU_INFO"
        Me.DGV_MOU_INFO.RowTemplate.Height = 21
        Me.DGV_MOU_INFO.Size = New System.Drawing.Size(935, 170)
        Me.DGV_MOU_INFO.TabIndex = 19
        '
        'M_SELECT
        '
        Me.M_SELECT.GroupName = Nothing
        Me.M_SELECT.HeaderText = ""
        Me.M_SELECT.Name = "M_SELECT"
        Me.M_SELECT.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.M_SELECT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.M_SELECT.Width = 60
        '
        'M_SHANAINO
        '
        Me.M_SHANAINO.DataPropertyName = "M_SYANAINO"
        Me.M_SHANAINO.HeaderText = "社内番号"
        Me.M_SHANAINO.MaxInputLength = 8
        Me.M_SHANAINO.Name = "M_SHANAINO"
        Me.M_SHANAINO.ReadOnly = True
        Me.M_SHANAINO.Width = 110
        '
        'M_SHANAINAME
        '
        Me.M_SHANAINAME.DataPropertyName = "M_SHANAINAME"
        Me.M_SHANAINAME.HeaderText = "社内登録名称"
        Me.M_SHANAINAME.MaxInputLength = 60
        Me.M_SHANAINAME.Name = "M_SHANAINAME"
        Me.M_SHANAINAME.ReadOnly = True
        Me.M_SHANAINAME.Width = 260
        '
        'M_MOSHIDENO
        '
        Me.M_MOSHIDENO.DataPropertyName = "M_MOSHIDENO"
        Me.M_MOSHIDENO.HeaderText = "申出番号"
        Me.M_MOSHIDENO.MaxInputLength = 8
        Me.M_MOSHIDENO.Name = "M_MOSHIDENO"
        Me.M_MOSHIDENO.ReadOnly = True
        Me.M_MOSHIDENO.Width = 110
        '
        'M_UKENO
        '
        Me.M_UKENO.DataPropertyName = "M_UKENO"
        Me.M_UKENO.HeaderText = "受付番号"
        Me.M_UKENO.MaxInputLength = 6
        Me.M_UKENO.Name = "M_UKENO"
        Me.M_UKENO.ReadOnly = True
        Me.M_UKENO.Width = 110
        '
        'M_TOUROKU
        '
        Me.M_TOUROKU.DataPropertyName = "M_JOTAIFLG"
        Me.M_TOUROKU.HeaderText = "状態"
        Me.M_TOUROKU.MaxInputLength = 1
        Me.M_TOUROKU.Name = "M_TOUROKU"
        Me.M_TOUROKU.ReadOnly = True
        Me.M_TOUROKU.Width = 110
        '
        'M_MOU_STATUS
        '
        Me.M_MOU_STATUS.DataPropertyName = "M_SOSHINFLG"
        Me.M_MOU_STATUS.HeaderText = "申出状況"
        Me.M_MOU_STATUS.MaxInputLength = 1
        Me.M_MOU_STATUS.Name = "M_MOU_STATUS"
        Me.M_MOU_STATUS.ReadOnly = True
        Me.M_MOU_STATUS.Width = 112
        '
        'M_NENGETSU
        '
        Me.M_NENGETSU.DataPropertyName = "M_NENGETSU"
        Me.M_NENGETSU.HeaderText = "M_NENGETSU"
        Me.M_NENGETSU.Name = "M_NENGETSU"
        Me.M_NENGETSU.Visible = False
        '
        'M_KAICODE
        '
        Me.M_KAICODE.DataPropertyName = "M_KAICODE"
        Me.M_KAICODE.HeaderText = "会社コード"
        Me.M_KAICODE.Name = "M_KAICODE"
        Me.M_KAICODE.Visible = False
        '
        'M_VERSION
        '
        Me.M_VERSION.DataPropertyName = "M_VERSION"
        Me.M_VERSION.HeaderText = "バージョン"
        Me.M_VERSION.Name = "M_VERSION"
        Me.M_VERSION.Visible = False
        '
        'M_HOJINNO
        '
        Me.M_HOJINNO.DataPropertyName = "M_HOJINNO"
        Me.M_HOJINNO.HeaderText = "法人番号"
        Me.M_HOJINNO.Name = "M_HOJINNO"
        Me.M_HOJINNO.Visible = False
        '
        'SYORI_YEAR
        '
        Me.SYORI_YEAR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SYORI_YEAR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SYORI_YEAR.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SYORI_YEAR.FormattingEnabled = True
        Me.SYORI_YEAR.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.SYORI_YEAR.Location = New System.Drawing.Point(169, 45)
        Me.SYORI_YEAR.MaxLength = 4
        Me.SYORI_YEAR.Name = "SYORI_YEAR"
        Me.SYORI_YEAR.Size = New System.Drawing.Size(92, 21)
        Me.SYORI_YEAR.TabIndex = 5
        '
        'SYORI_MONTH
        '
        Me.SYORI_MONTH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SYORI_MONTH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SYORI_MONTH.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SYORI_MONTH.FormattingEnabled = True
        Me.SYORI_MONTH.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.SYORI_MONTH.Location = New System.Drawing.Point(344, 45)
        Me.SYORI_MONTH.MaxLength = 2
        Me.SYORI_MONTH.Name = "SYORI_MONTH"
        Me.SYORI_MONTH.Size = New System.Drawing.Size(92, 21)
        Me.SYORI_MONTH.TabIndex = 6
        '
        'GPB_TOUROKU_MOUDATE_KEIZOKU
        '
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.BUTSUNAME)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.MOSHIDENO)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.UKENO)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.SHANAINAME)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.SHANAINO)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.SYORI_MONTH)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.KAICODE_HOJINNAME)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.SYORI_YEAR)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.SEARCH_BTN)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.CLEAR_BTN)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.TOUROKU_TOUROKU)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.ONLY_MY_DATA)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.TOUROKU_SAVE)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.Label11)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.Label7)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.Label10)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.Label6)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.Label5)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.Label9)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.Label8)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.Label13)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.Label12)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.Label4)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Controls.Add(Me.Label3)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Location = New System.Drawing.Point(25, 97)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Name = "GPB_TOUROKU_MOUDATE_KEIZOKU"
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.Size = New System.Drawing.Size(934, 258)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.TabIndex = 4
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.TabStop = False
        '
        'BUTSUNAME
        '
        Me.BUTSUNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.BUTSUNAME.Location = New System.Drawing.Point(169, 169)
        Me.BUTSUNAME.MaxLength = 1500
        Me.BUTSUNAME.Name = "BUTSUNAME"
        Me.BUTSUNAME.Size = New System.Drawing.Size(272, 21)
        Me.BUTSUNAME.TabIndex = 13
        '
        'MOSHIDENO
        '
        Me.MOSHIDENO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MOSHIDENO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.MOSHIDENO.Location = New System.Drawing.Point(169, 128)
        Me.MOSHIDENO.MaxLength = 8
        Me.MOSHIDENO.Name = "MOSHIDENO"
        Me.MOSHIDENO.Size = New System.Drawing.Size(272, 21)
        Me.MOSHIDENO.TabIndex = 11
        '
        'UKENO
        '
        Me.UKENO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.UKENO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.UKENO.Location = New System.Drawing.Point(620, 128)
        Me.UKENO.MaxLength = 19
        Me.UKENO.Name = "UKENO"
        Me.UKENO.Size = New System.Drawing.Size(272, 21)
        Me.UKENO.TabIndex = 12
        '
        'SHANAINAME
        '
        Me.SHANAINAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHANAINAME.Location = New System.Drawing.Point(619, 87)
        Me.SHANAINAME.MaxLength = 60
        Me.SHANAINAME.Name = "SHANAINAME"
        Me.SHANAINAME.Size = New System.Drawing.Size(272, 21)
        Me.SHANAINAME.TabIndex = 10
        '
        'SHANAINO
        '
        Me.SHANAINO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHANAINO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.SHANAINO.Location = New System.Drawing.Point(169, 87)
        Me.SHANAINO.MaxLength = 8
        Me.SHANAINO.Name = "SHANAINO"
        Me.SHANAINO.Size = New System.Drawing.Size(272, 21)
        Me.SHANAINO.TabIndex = 9
        '
        'KAICODE_HOJINNAME
        '
        Me.KAICODE_HOJINNAME.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KAICODE_HOJINNAME.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KAICODE_HOJINNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.KAICODE_HOJINNAME.FormattingEnabled = True
        Me.KAICODE_HOJINNAME.ItemHeight = 13
        Me.KAICODE_HOJINNAME.Location = New System.Drawing.Point(622, 168)
        Me.KAICODE_HOJINNAME.MaxLength = 155
        Me.KAICODE_HOJINNAME.Name = "KAICODE_HOJINNAME"
        Me.KAICODE_HOJINNAME.Size = New System.Drawing.Size(272, 21)
        Me.KAICODE_HOJINNAME.TabIndex = 15
        '
        'SEARCH_BTN
        '
        Me.SEARCH_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SEARCH_BTN.Location = New System.Drawing.Point(774, 205)
        Me.SEARCH_BTN.Name = "SEARCH_BTN"
        Me.SEARCH_BTN.Size = New System.Drawing.Size(120, 40)
        Me.SEARCH_BTN.TabIndex = 17
        Me.SEARCH_BTN.Text = "検索"
        Me.SEARCH_BTN.UseVisualStyleBackColor = True
        '
        'SANSYO_BTN
        '
        Me.SANSYO_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SANSYO_BTN.Location = New System.Drawing.Point(587, 590)
        Me.SANSYO_BTN.Name = "SANSYO_BTN"
        Me.SANSYO_BTN.Size = New System.Drawing.Size(120, 40)
        Me.SANSYO_BTN.TabIndex = 20
        Me.SANSYO_BTN.Text = "参照"
        Me.SANSYO_BTN.UseVisualStyleBackColor = True
        '
        'SELECT_BTN
        '
        Me.SELECT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SELECT_BTN.Location = New System.Drawing.Point(713, 590)
        Me.SELECT_BTN.Name = "SELECT_BTN"
        Me.SELECT_BTN.Size = New System.Drawing.Size(120, 40)
        Me.SELECT_BTN.TabIndex = 21
        Me.SELECT_BTN.Text = "選択"
        Me.SELECT_BTN.UseVisualStyleBackColor = True
        '
        'RTN_BTN
        '
        Me.RTN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RTN_BTN.Location = New System.Drawing.Point(839, 590)
        Me.RTN_BTN.Name = "RTN_BTN"
        Me.RTN_BTN.Size = New System.Drawing.Size(120, 40)
        Me.RTN_BTN.TabIndex = 22
        Me.RTN_BTN.Text = "戻る"
        Me.RTN_BTN.UseVisualStyleBackColor = True
        '
        'COUNT
        '
        Me.COUNT.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.COUNT.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.COUNT.Location = New System.Drawing.Point(885, 369)
        Me.COUNT.MaxLength = 0
        Me.COUNT.Name = "COUNT"
        Me.COUNT.ReadOnly = True
        Me.COUNT.Size = New System.Drawing.Size(40, 21)
        Me.COUNT.TabIndex = 18
        Me.COUNT.TabStop = False
        '
        'MG010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 712)
        Me.Controls.Add(Me.RTN_BTN)
        Me.Controls.Add(Me.SELECT_BTN)
        Me.Controls.Add(Me.COUNT)
        Me.Controls.Add(Me.SANSYO_BTN)
        Me.Controls.Add(Me.GPB_TOUROKU_MOUDATE_KEIZOKU)
        Me.Controls.Add(Me.DGV_MOU_INFO)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Name = "MG010"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "登録済申出書データ選択（継続）"
        Me.Controls.SetChildIndex(Me.Label14, 0)
        Me.Controls.SetChildIndex(Me.Label15, 0)
        Me.Controls.SetChildIndex(Me.DGV_MOU_INFO, 0)
        Me.Controls.SetChildIndex(Me.GPB_TOUROKU_MOUDATE_KEIZOKU, 0)
        Me.Controls.SetChildIndex(Me.SANSYO_BTN, 0)
        Me.Controls.SetChildIndex(Me.COUNT, 0)
        Me.Controls.SetChildIndex(Me.SELECT_BTN, 0)
        Me.Controls.SetChildIndex(Me.RTN_BTN, 0)
        CType(Me.DGV_MOU_INFO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.ResumeLayout(False)
        Me.GPB_TOUROKU_MOUDATE_KEIZOKU.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TOUROKU_SAVE As System.Windows.Forms.CheckBox
    Friend WithEvents TOUROKU_TOUROKU As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ONLY_MY_DATA As System.Windows.Forms.CheckBox
    Friend WithEvents CLEAR_BTN As System.Windows.Forms.Button
    Friend WithEvents SYORI_YEAR As System.Windows.Forms.ComboBox
    Friend WithEvents SYORI_MONTH As System.Windows.Forms.ComboBox
    Friend WithEvents GPB_TOUROKU_MOUDATE_KEIZOKU As System.Windows.Forms.GroupBox
    Friend WithEvents SEARCH_BTN As System.Windows.Forms.Button
    Friend WithEvents SANSYO_BTN As System.Windows.Forms.Button
    Friend WithEvents SELECT_BTN As System.Windows.Forms.Button
    Friend WithEvents BUTSUNAME As System.Windows.Forms.TextBox
    Friend WithEvents MOSHIDENO As System.Windows.Forms.TextBox
    Friend WithEvents UKENO As System.Windows.Forms.TextBox
    Friend WithEvents SHANAINAME As System.Windows.Forms.TextBox
    Friend WithEvents SHANAINO As System.Windows.Forms.TextBox
    Friend WithEvents KAICODE_HOJINNAME As System.Windows.Forms.ComboBox
    Friend WithEvents RTN_BTN As System.Windows.Forms.Button
    Friend WithEvents COUNT As System.Windows.Forms.TextBox
    Friend WithEvents DGV_MOU_INFO As System.Windows.Forms.DataGridView
    Friend WithEvents M_SELECT As Common.DataGridViewRadioButtonColumn
    Friend WithEvents M_SHANAINO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_SHANAINAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_MOSHIDENO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_UKENO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_TOUROKU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_MOU_STATUS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_NENGETSU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_KAICODE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_VERSION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_HOJINNO As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
