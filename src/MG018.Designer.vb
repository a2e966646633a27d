<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG018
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
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RTN_BTN = New System.Windows.Forms.Button()
        Me.DO_BTN = New System.Windows.Forms.Button()
        Me.DGV_MOU_INFO = New System.Windows.Forms.DataGridView()
        Me.M_SELECT = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.M_SHANAINO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_SHANAINAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_MOSHIDENO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_UKENO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_TOUROKU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_MOU_STATUS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_SANSYO_BTN = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.M_NENGETSU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_VERSION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_KAICODE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GPB_EGOV_MOUDATE_OUTPUT = New System.Windows.Forms.GroupBox()
        Me.UKENO = New System.Windows.Forms.TextBox()
        Me.SHANAINAME = New System.Windows.Forms.TextBox()
        Me.BUTSUNAME = New System.Windows.Forms.TextBox()
        Me.MOSHIDENO = New System.Windows.Forms.TextBox()
        Me.SHANAINO = New System.Windows.Forms.TextBox()
        Me.NENGETSU = New System.Windows.Forms.TextBox()
        Me.SEARCH_BTN = New System.Windows.Forms.Button()
        Me.CLEAR_BTN = New System.Windows.Forms.Button()
        Me.MOU_STATUS_MODIFY = New System.Windows.Forms.CheckBox()
        Me.MOU_STATUS_ALREADY = New System.Windows.Forms.CheckBox()
        Me.TOUROKU_TOUROKU = New System.Windows.Forms.CheckBox()
        Me.ONLY_MY_DATA = New System.Windows.Forms.CheckBox()
        Me.MOU_STATUS_YET = New System.Windows.Forms.CheckBox()
        Me.TOUROKU_SAVE = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ALL_SELECT_BTN = New System.Windows.Forms.Button()
        Me.COUNT = New System.Windows.Forms.TextBox()
        CType(Me.DGV_MOU_INFO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPB_EGOV_MOUDATE_OUTPUT.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(89, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 14)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "社内番号 ："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(82, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 14)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "申出年月* ："
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(31, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 20)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "検索条件"
        '
        'RTN_BTN
        '
        Me.RTN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RTN_BTN.Location = New System.Drawing.Point(839, 590)
        Me.RTN_BTN.Name = "RTN_BTN"
        Me.RTN_BTN.Size = New System.Drawing.Size(120, 40)
        Me.RTN_BTN.TabIndex = 23
        Me.RTN_BTN.Text = "戻る"
        Me.RTN_BTN.UseVisualStyleBackColor = True
        '
        'DO_BTN
        '
        Me.DO_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DO_BTN.Location = New System.Drawing.Point(713, 590)
        Me.DO_BTN.Name = "DO_BTN"
        Me.DO_BTN.Size = New System.Drawing.Size(120, 40)
        Me.DO_BTN.TabIndex = 22
        Me.DO_BTN.Text = "実行"
        Me.DO_BTN.UseVisualStyleBackColor = True
        '
        'DGV_MOU_INFO
        '
        Me.DGV_MOU_INFO.AllowUserToAddRows = False
        Me.DGV_MOU_INFO.AllowUserToDeleteRows = False
        Me.DGV_MOU_INFO.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_MOU_INFO.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV_MOU_INFO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_MOU_INFO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.M_SELECT, Me.M_SHANAINO, Me.M_SHANAINAME, Me.M_MOSHIDENO, Me.M_UKENO, Me.M_TOUROKU, Me.M_MOU_STATUS, Me.M_SANSYO_BTN, Me.M_NENGETSU, Me.M_VERSION, Me.M_KAICODE})
        Me.DGV_MOU_INFO.Cursor = System.Windows.Forms.Cursors.Default
        Me.DGV_MOU_INFO.Location = New System.Drawing.Point(24, 406)
        Me.DGV_MOU_INFO.Name = "DGV_MOU_INFO"
        Me.DGV_MOU_INFO.RowTemplate.Height = 21
        Me.DGV_MOU_INFO.Size = New System.Drawing.Size(935, 170)
        Me.DGV_MOU_INFO.TabIndex = 20
        '
        'M_SELECT
        '
        Me.M_SELECT.DataPropertyName = "M_SELECT"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.NullValue = False
        Me.M_SELECT.DefaultCellStyle = DataGridViewCellStyle2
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
        '
        'M_SHANAINAME
        '
        Me.M_SHANAINAME.DataPropertyName = "M_SHANAINAME"
        Me.M_SHANAINAME.HeaderText = "社内登録名称"
        Me.M_SHANAINAME.MaxInputLength = 60
        Me.M_SHANAINAME.Name = "M_SHANAINAME"
        Me.M_SHANAINAME.ReadOnly = True
        Me.M_SHANAINAME.Width = 250
        '
        'M_MOSHIDENO
        '
        Me.M_MOSHIDENO.DataPropertyName = "M_MOSHIDENO"
        Me.M_MOSHIDENO.HeaderText = "申出番号"
        Me.M_MOSHIDENO.MaxInputLength = 8
        Me.M_MOSHIDENO.Name = "M_MOSHIDENO"
        Me.M_MOSHIDENO.ReadOnly = True
        '
        'M_UKENO
        '
        Me.M_UKENO.DataPropertyName = "M_UKENO"
        Me.M_UKENO.HeaderText = "受付番号"
        Me.M_UKENO.MaxInputLength = 6
        Me.M_UKENO.Name = "M_UKENO"
        Me.M_UKENO.ReadOnly = True
        '
        'M_TOUROKU
        '
        Me.M_TOUROKU.DataPropertyName = "M_JOTAIFLG"
        Me.M_TOUROKU.HeaderText = "状態"
        Me.M_TOUROKU.MaxInputLength = 4
        Me.M_TOUROKU.Name = "M_TOUROKU"
        Me.M_TOUROKU.ReadOnly = True
        '
        'M_MOU_STATUS
        '
        Me.M_MOU_STATUS.DataPropertyName = "M_SOSHINFLG"
        Me.M_MOU_STATUS.HeaderText = "申出状況"
        Me.M_MOU_STATUS.MaxInputLength = 4
        Me.M_MOU_STATUS.Name = "M_MOU_STATUS"
        Me.M_MOU_STATUS.ReadOnly = True
        '
        'M_SANSYO_BTN
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Me.M_SANSYO_BTN.DefaultCellStyle = DataGridViewCellStyle3
        Me.M_SANSYO_BTN.HeaderText = "参照"
        Me.M_SANSYO_BTN.Name = "M_SANSYO_BTN"
        Me.M_SANSYO_BTN.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.M_SANSYO_BTN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.M_SANSYO_BTN.Text = "参照"
        Me.M_SANSYO_BTN.UseColumnTextForButtonValue = True
        Me.M_SANSYO_BTN.Width = 62
        '
        'M_NENGETSU
        '
        Me.M_NENGETSU.DataPropertyName = "M_NENGETSU"
        Me.M_NENGETSU.HeaderText = "M_NENGETSU"
        Me.M_NENGETSU.Name = "M_NENGETSU"
        Me.M_NENGETSU.Visible = False
        '
        'M_VERSION
        '
        Me.M_VERSION.DataPropertyName = "M_VERSION"
        Me.M_VERSION.HeaderText = "バージョン"
        Me.M_VERSION.Name = "M_VERSION"
        Me.M_VERSION.Visible = False
        '
        'M_KAICODE
        '
        Me.M_KAICODE.DataPropertyName = "M_KAICODE"
        Me.M_KAICODE.HeaderText = "会社コード"
        Me.M_KAICODE.Name = "M_KAICODE"
        Me.M_KAICODE.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(931, 372)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(21, 14)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "件"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(858, 372)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(21, 14)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "全"
        '
        'GPB_EGOV_MOUDATE_OUTPUT
        '
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.UKENO)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.SHANAINAME)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.BUTSUNAME)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.MOSHIDENO)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.SHANAINO)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.NENGETSU)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.SEARCH_BTN)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.Label3)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.Label4)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.CLEAR_BTN)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.Label5)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.MOU_STATUS_MODIFY)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.MOU_STATUS_ALREADY)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.TOUROKU_TOUROKU)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.ONLY_MY_DATA)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.MOU_STATUS_YET)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.TOUROKU_SAVE)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.Label7)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.Label10)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.Label6)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.Label9)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.Label1)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Controls.Add(Me.Label8)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Location = New System.Drawing.Point(25, 97)
        Me.GPB_EGOV_MOUDATE_OUTPUT.Name = "GPB_EGOV_MOUDATE_OUTPUT"
        Me.GPB_EGOV_MOUDATE_OUTPUT.Size = New System.Drawing.Size(934, 258)
        Me.GPB_EGOV_MOUDATE_OUTPUT.TabIndex = 4
        Me.GPB_EGOV_MOUDATE_OUTPUT.TabStop = False
        '
        'UKENO
        '
        Me.UKENO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.UKENO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.UKENO.Location = New System.Drawing.Point(620, 128)
        Me.UKENO.MaxLength = 19
        Me.UKENO.Name = "UKENO"
        Me.UKENO.Size = New System.Drawing.Size(272, 21)
        Me.UKENO.TabIndex = 11
        '
        'SHANAINAME
        '
        Me.SHANAINAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHANAINAME.Location = New System.Drawing.Point(620, 87)
        Me.SHANAINAME.MaxLength = 60
        Me.SHANAINAME.Name = "SHANAINAME"
        Me.SHANAINAME.Size = New System.Drawing.Size(272, 21)
        Me.SHANAINAME.TabIndex = 9
        '
        'BUTSUNAME
        '
        Me.BUTSUNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.BUTSUNAME.Location = New System.Drawing.Point(169, 168)
        Me.BUTSUNAME.MaxLength = 1500
        Me.BUTSUNAME.Name = "BUTSUNAME"
        Me.BUTSUNAME.Size = New System.Drawing.Size(272, 21)
        Me.BUTSUNAME.TabIndex = 12
        '
        'MOSHIDENO
        '
        Me.MOSHIDENO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MOSHIDENO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.MOSHIDENO.Location = New System.Drawing.Point(169, 128)
        Me.MOSHIDENO.MaxLength = 8
        Me.MOSHIDENO.Name = "MOSHIDENO"
        Me.MOSHIDENO.Size = New System.Drawing.Size(272, 21)
        Me.MOSHIDENO.TabIndex = 10
        '
        'SHANAINO
        '
        Me.SHANAINO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHANAINO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.SHANAINO.Location = New System.Drawing.Point(169, 87)
        Me.SHANAINO.MaxLength = 8
        Me.SHANAINO.Name = "SHANAINO"
        Me.SHANAINO.Size = New System.Drawing.Size(272, 21)
        Me.SHANAINO.TabIndex = 8
        '
        'NENGETSU
        '
        Me.NENGETSU.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.NENGETSU.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.NENGETSU.Location = New System.Drawing.Point(169, 45)
        Me.NENGETSU.MaxLength = 9
        Me.NENGETSU.Name = "NENGETSU"
        Me.NENGETSU.ReadOnly = True
        Me.NENGETSU.Size = New System.Drawing.Size(272, 21)
        Me.NENGETSU.TabIndex = 5
        Me.NENGETSU.TabStop = False
        '
        'SEARCH_BTN
        '
        Me.SEARCH_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SEARCH_BTN.Location = New System.Drawing.Point(774, 205)
        Me.SEARCH_BTN.Name = "SEARCH_BTN"
        Me.SEARCH_BTN.Size = New System.Drawing.Size(120, 40)
        Me.SEARCH_BTN.TabIndex = 18
        Me.SEARCH_BTN.Text = "検索"
        Me.SEARCH_BTN.UseVisualStyleBackColor = True
        '
        'CLEAR_BTN
        '
        Me.CLEAR_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLEAR_BTN.Location = New System.Drawing.Point(648, 205)
        Me.CLEAR_BTN.Name = "CLEAR_BTN"
        Me.CLEAR_BTN.Size = New System.Drawing.Size(120, 40)
        Me.CLEAR_BTN.TabIndex = 17
        Me.CLEAR_BTN.Text = "条件クリア"
        Me.CLEAR_BTN.UseVisualStyleBackColor = True
        '
        'MOU_STATUS_MODIFY
        '
        Me.MOU_STATUS_MODIFY.AutoSize = True
        Me.MOU_STATUS_MODIFY.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MOU_STATUS_MODIFY.Location = New System.Drawing.Point(805, 170)
        Me.MOU_STATUS_MODIFY.Name = "MOU_STATUS_MODIFY"
        Me.MOU_STATUS_MODIFY.Size = New System.Drawing.Size(82, 18)
        Me.MOU_STATUS_MODIFY.TabIndex = 15
        Me.MOU_STATUS_MODIFY.Text = "修正依頼"
        Me.MOU_STATUS_MODIFY.UseVisualStyleBackColor = True
        '
        'MOU_STATUS_ALREADY
        '
        Me.MOU_STATUS_ALREADY.AutoSize = True
        Me.MOU_STATUS_ALREADY.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MOU_STATUS_ALREADY.Location = New System.Drawing.Point(720, 170)
        Me.MOU_STATUS_ALREADY.Name = "MOU_STATUS_ALREADY"
        Me.MOU_STATUS_ALREADY.Size = New System.Drawing.Size(80, 18)
        Me.MOU_STATUS_ALREADY.TabIndex = 14
        Me.MOU_STATUS_ALREADY.Text = "送信済み"
        Me.MOU_STATUS_ALREADY.UseVisualStyleBackColor = True
        '
        'TOUROKU_TOUROKU
        '
        Me.TOUROKU_TOUROKU.AutoSize = True
        Me.TOUROKU_TOUROKU.Checked = True
        Me.TOUROKU_TOUROKU.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TOUROKU_TOUROKU.Enabled = False
        Me.TOUROKU_TOUROKU.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TOUROKU_TOUROKU.Location = New System.Drawing.Point(752, 46)
        Me.TOUROKU_TOUROKU.Name = "TOUROKU_TOUROKU"
        Me.TOUROKU_TOUROKU.Size = New System.Drawing.Size(80, 18)
        Me.TOUROKU_TOUROKU.TabIndex = 7
        Me.TOUROKU_TOUROKU.Text = "登録済み"
        Me.TOUROKU_TOUROKU.UseVisualStyleBackColor = True
        '
        'ONLY_MY_DATA
        '
        Me.ONLY_MY_DATA.AutoSize = True
        Me.ONLY_MY_DATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.ONLY_MY_DATA.Location = New System.Drawing.Point(164, 216)
        Me.ONLY_MY_DATA.Name = "ONLY_MY_DATA"
        Me.ONLY_MY_DATA.Size = New System.Drawing.Size(124, 21)
        Me.ONLY_MY_DATA.TabIndex = 16
        Me.ONLY_MY_DATA.Text = "自データのみ検索"
        Me.ONLY_MY_DATA.UseVisualStyleBackColor = True
        '
        'MOU_STATUS_YET
        '
        Me.MOU_STATUS_YET.AutoSize = True
        Me.MOU_STATUS_YET.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MOU_STATUS_YET.Location = New System.Drawing.Point(635, 170)
        Me.MOU_STATUS_YET.Name = "MOU_STATUS_YET"
        Me.MOU_STATUS_YET.Size = New System.Drawing.Size(68, 18)
        Me.MOU_STATUS_YET.TabIndex = 13
        Me.MOU_STATUS_YET.Text = "未送信"
        Me.MOU_STATUS_YET.UseVisualStyleBackColor = True
        '
        'TOUROKU_SAVE
        '
        Me.TOUROKU_SAVE.AutoSize = True
        Me.TOUROKU_SAVE.Enabled = False
        Me.TOUROKU_SAVE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TOUROKU_SAVE.Location = New System.Drawing.Point(648, 46)
        Me.TOUROKU_SAVE.Name = "TOUROKU_SAVE"
        Me.TOUROKU_SAVE.Size = New System.Drawing.Size(82, 18)
        Me.TOUROKU_SAVE.TabIndex = 6
        Me.TOUROKU_SAVE.Text = "一時保存"
        Me.TOUROKU_SAVE.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(32, 169)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(131, 17)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "新規化学物質名称 ："
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(540, 131)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 14)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "受付番号 ："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(89, 131)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 14)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "申出番号 ："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(512, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 14)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "社内登録名称 ："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(540, 171)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 14)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "申出状況 ："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(540, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 14)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "登録状態 ："
        '
        'ALL_SELECT_BTN
        '
        Me.ALL_SELECT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ALL_SELECT_BTN.Location = New System.Drawing.Point(24, 590)
        Me.ALL_SELECT_BTN.Name = "ALL_SELECT_BTN"
        Me.ALL_SELECT_BTN.Size = New System.Drawing.Size(120, 40)
        Me.ALL_SELECT_BTN.TabIndex = 21
        Me.ALL_SELECT_BTN.Text = "全選択"
        Me.ALL_SELECT_BTN.UseVisualStyleBackColor = True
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
        Me.COUNT.TabIndex = 19
        Me.COUNT.TabStop = False
        '
        'MG018
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 712)
        Me.Controls.Add(Me.COUNT)
        Me.Controls.Add(Me.RTN_BTN)
        Me.Controls.Add(Me.DO_BTN)
        Me.Controls.Add(Me.DGV_MOU_INFO)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.GPB_EGOV_MOUDATE_OUTPUT)
        Me.Controls.Add(Me.ALL_SELECT_BTN)
        Me.Name = "MG018"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "e-Gov申請用データ出力"
        Me.Controls.SetChildIndex(Me.ALL_SELECT_BTN, 0)
        Me.Controls.SetChildIndex(Me.GPB_EGOV_MOUDATE_OUTPUT, 0)
        Me.Controls.SetChildIndex(Me.Label14, 0)
        Me.Controls.SetChildIndex(Me.Label15, 0)
        Me.Controls.SetChildIndex(Me.DGV_MOU_INFO, 0)
        Me.Controls.SetChildIndex(Me.DO_BTN, 0)
        Me.Controls.SetChildIndex(Me.RTN_BTN, 0)
        Me.Controls.SetChildIndex(Me.COUNT, 0)
        CType(Me.DGV_MOU_INFO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPB_EGOV_MOUDATE_OUTPUT.ResumeLayout(False)
        Me.GPB_EGOV_MOUDATE_OUTPUT.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RTN_BTN As System.Windows.Forms.Button
    Friend WithEvents DO_BTN As System.Windows.Forms.Button
    Friend WithEvents DGV_MOU_INFO As System.Windows.Forms.DataGridView
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GPB_EGOV_MOUDATE_OUTPUT As System.Windows.Forms.GroupBox
    Friend WithEvents SEARCH_BTN As System.Windows.Forms.Button
    Friend WithEvents CLEAR_BTN As System.Windows.Forms.Button
    Friend WithEvents MOU_STATUS_ALREADY As System.Windows.Forms.CheckBox
    Friend WithEvents TOUROKU_TOUROKU As System.Windows.Forms.CheckBox
    Friend WithEvents ONLY_MY_DATA As System.Windows.Forms.CheckBox
    Friend WithEvents MOU_STATUS_YET As System.Windows.Forms.CheckBox
    Friend WithEvents TOUROKU_SAVE As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ALL_SELECT_BTN As System.Windows.Forms.Button
    Friend WithEvents MOU_STATUS_MODIFY As System.Windows.Forms.CheckBox
    Friend WithEvents NENGETSU As System.Windows.Forms.TextBox
    Friend WithEvents SHANAINO As System.Windows.Forms.TextBox
    Friend WithEvents MOSHIDENO As System.Windows.Forms.TextBox
    Friend WithEvents BUTSUNAME As System.Windows.Forms.TextBox
    Friend WithEvents SHANAINAME As System.Windows.Forms.TextBox
    Friend WithEvents UKENO As System.Windows.Forms.TextBox
    Friend WithEvents COUNT As System.Windows.Forms.TextBox
    Friend WithEvents M_SELECT As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents M_SHANAINO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_SHANAINAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_MOSHIDENO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_UKENO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_TOUROKU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_MOU_STATUS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_SANSYO_BTN As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents M_NENGETSU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_VERSION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_KAICODE As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
