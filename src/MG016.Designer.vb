<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG016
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
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GPB_TOUROKU_MOUDATE_OUTPUT = New System.Windows.Forms.GroupBox()
        Me.BUTSUNAME = New System.Windows.Forms.TextBox()
        Me.UKENO = New System.Windows.Forms.TextBox()
        Me.MOSHIDENO = New System.Windows.Forms.TextBox()
        Me.SHANAINAME = New System.Windows.Forms.TextBox()
        Me.SHANAINO = New System.Windows.Forms.TextBox()
        Me.NENGETSU = New System.Windows.Forms.TextBox()
        Me.SEARCH_BTN = New System.Windows.Forms.Button()
        Me.CLEAR_BTN = New System.Windows.Forms.Button()
        Me.SUBMIT_ALREADY = New System.Windows.Forms.CheckBox()
        Me.TOUROKU_TOUROKU = New System.Windows.Forms.CheckBox()
        Me.ONLY_MY_DATA = New System.Windows.Forms.CheckBox()
        Me.SUBMIT_YET = New System.Windows.Forms.CheckBox()
        Me.TOUROKU_SAVE = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RTN_BTN = New System.Windows.Forms.Button()
        Me.ALL_SELECT_BTN = New System.Windows.Forms.Button()
        Me.DO_BTN = New System.Windows.Forms.Button()
        Me.DGV_MOU_INFO = New System.Windows.Forms.DataGridView()
        Me.M_SELECT = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.M_SHANAINO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_SHANAINAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_MOSHIDENO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_UKENO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_TOUROKU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_SUBMIT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_SANSYO = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.M_NENGETSU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_VERSION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_KAICODE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COUNT = New System.Windows.Forms.TextBox()
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.SuspendLayout()
        CType(Me.DGV_MOU_INFO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(82, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 14)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "処理年月* ："
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(31, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "検索条件"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(931, 372)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(21, 14)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "件"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(858, 372)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(21, 14)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "全"
        '
        'GPB_TOUROKU_MOUDATE_OUTPUT
        '
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.BUTSUNAME)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.UKENO)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.MOSHIDENO)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.SHANAINAME)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.SHANAINO)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.NENGETSU)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.SEARCH_BTN)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.CLEAR_BTN)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.SUBMIT_ALREADY)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.TOUROKU_TOUROKU)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.ONLY_MY_DATA)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.SUBMIT_YET)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.TOUROKU_SAVE)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.Label7)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.Label10)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.Label12)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.Label11)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.Label2)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.Label6)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.Label9)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.Label1)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Controls.Add(Me.Label8)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Location = New System.Drawing.Point(25, 97)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Name = "GPB_TOUROKU_MOUDATE_OUTPUT"
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.Size = New System.Drawing.Size(934, 258)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.TabIndex = 4
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.TabStop = False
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
        'SHANAINAME
        '
        Me.SHANAINAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHANAINAME.Location = New System.Drawing.Point(620, 87)
        Me.SHANAINAME.MaxLength = 60
        Me.SHANAINAME.Name = "SHANAINAME"
        Me.SHANAINAME.Size = New System.Drawing.Size(272, 21)
        Me.SHANAINAME.TabIndex = 9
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
        Me.SEARCH_BTN.TabIndex = 17
        Me.SEARCH_BTN.Text = "検索"
        Me.SEARCH_BTN.UseVisualStyleBackColor = True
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
        'SUBMIT_ALREADY
        '
        Me.SUBMIT_ALREADY.AutoSize = True
        Me.SUBMIT_ALREADY.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SUBMIT_ALREADY.Location = New System.Drawing.Point(752, 170)
        Me.SUBMIT_ALREADY.Name = "SUBMIT_ALREADY"
        Me.SUBMIT_ALREADY.Size = New System.Drawing.Size(80, 18)
        Me.SUBMIT_ALREADY.TabIndex = 14
        Me.SUBMIT_ALREADY.Text = "提出済み"
        Me.SUBMIT_ALREADY.UseVisualStyleBackColor = True
        '
        'TOUROKU_TOUROKU
        '
        Me.TOUROKU_TOUROKU.AutoSize = True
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
        Me.ONLY_MY_DATA.TabIndex = 15
        Me.ONLY_MY_DATA.Text = "自データのみ検索"
        Me.ONLY_MY_DATA.UseVisualStyleBackColor = True
        '
        'SUBMIT_YET
        '
        Me.SUBMIT_YET.AutoSize = True
        Me.SUBMIT_YET.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SUBMIT_YET.Location = New System.Drawing.Point(648, 170)
        Me.SUBMIT_YET.Name = "SUBMIT_YET"
        Me.SUBMIT_YET.Size = New System.Drawing.Size(68, 18)
        Me.SUBMIT_YET.TabIndex = 13
        Me.SUBMIT_YET.Text = "未提出"
        Me.SUBMIT_YET.UseVisualStyleBackColor = True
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
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(31, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(63, 14)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "検索条件"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(82, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 14)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "申出年月* ："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(89, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 14)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "社内番号 ："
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
        Me.Label1.Location = New System.Drawing.Point(568, 172)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 14)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "提出 ："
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
        'ALL_SELECT_BTN
        '
        Me.ALL_SELECT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ALL_SELECT_BTN.Location = New System.Drawing.Point(24, 590)
        Me.ALL_SELECT_BTN.Name = "ALL_SELECT_BTN"
        Me.ALL_SELECT_BTN.Size = New System.Drawing.Size(120, 40)
        Me.ALL_SELECT_BTN.TabIndex = 20
        Me.ALL_SELECT_BTN.Text = "全選択"
        Me.ALL_SELECT_BTN.UseVisualStyleBackColor = True
        '
        'DO_BTN
        '
        Me.DO_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DO_BTN.Location = New System.Drawing.Point(713, 590)
        Me.DO_BTN.Name = "DO_BTN"
        Me.DO_BTN.Size = New System.Drawing.Size(120, 40)
        Me.DO_BTN.TabIndex = 21
        Me.DO_BTN.Text = "実行"
        Me.DO_BTN.UseVisualStyleBackColor = True
        '
        'DGV_MOU_INFO
        '
        Me.DGV_MOU_INFO.AllowUserToAddRows = False
        Me.DGV_MOU_INFO.AllowUserToDeleteRows = False
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_MOU_INFO.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DGV_MOU_INFO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_MOU_INFO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.M_SELECT, Me.M_SHANAINO, Me.M_SHANAINAME, Me.M_MOSHIDENO, Me.M_UKENO, Me.M_TOUROKU, Me.M_SUBMIT, Me.M_SANSYO, Me.M_NENGETSU, Me.M_VERSION, Me.M_KAICODE})
        Me.DGV_MOU_INFO.Cursor = System.Windows.Forms.Cursors.Default
        Me.DGV_MOU_INFO.Location = New System.Drawing.Point(24, 406)
        Me.DGV_MOU_INFO.Name = "DGV_MOU_INFO"
        Me.DGV_MOU_INFO.RowTemplate.Height = 21
        Me.DGV_MOU_INFO.Size = New System.Drawing.Size(935, 170)
        Me.DGV_MOU_INFO.TabIndex = 19
        '
        'M_SELECT
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.NullValue = CType(False, Object)
        Me.M_SELECT.DefaultCellStyle = DataGridViewCellStyle11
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
        Me.M_SHANAINO.Width = 110
        '
        'M_SHANAINAME
        '
        Me.M_SHANAINAME.DataPropertyName = "M_SHANAINAME"
        Me.M_SHANAINAME.HeaderText = "社内登録名称"
        Me.M_SHANAINAME.MaxInputLength = 60
        Me.M_SHANAINAME.Name = "M_SHANAINAME"
        Me.M_SHANAINAME.Width = 250
        '
        'M_MOSHIDENO
        '
        Me.M_MOSHIDENO.DataPropertyName = "M_MOSHIDENO"
        Me.M_MOSHIDENO.HeaderText = "申出番号"
        Me.M_MOSHIDENO.MaxInputLength = 8
        Me.M_MOSHIDENO.Name = "M_MOSHIDENO"
        Me.M_MOSHIDENO.Width = 110
        '
        'M_UKENO
        '
        Me.M_UKENO.DataPropertyName = "M_UKENO"
        Me.M_UKENO.HeaderText = "受付番号"
        Me.M_UKENO.MaxInputLength = 6
        Me.M_UKENO.Name = "M_UKENO"
        Me.M_UKENO.Width = 110
        '
        'M_TOUROKU
        '
        Me.M_TOUROKU.DataPropertyName = "M_JOTAIFLG"
        Me.M_TOUROKU.HeaderText = "状態"
        Me.M_TOUROKU.MaxInputLength = 4
        Me.M_TOUROKU.Name = "M_TOUROKU"
        Me.M_TOUROKU.Width = 110
        '
        'M_SUBMIT
        '
        Me.M_SUBMIT.DataPropertyName = "M_SUBMIT"
        Me.M_SUBMIT.HeaderText = "提出"
        Me.M_SUBMIT.MaxInputLength = 2
        Me.M_SUBMIT.Name = "M_SUBMIT"
        Me.M_SUBMIT.Width = 60
        '
        'M_SANSYO
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        Me.M_SANSYO.DefaultCellStyle = DataGridViewCellStyle12
        Me.M_SANSYO.HeaderText = "参照"
        Me.M_SANSYO.Name = "M_SANSYO"
        Me.M_SANSYO.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.M_SANSYO.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.M_SANSYO.Text = "参照"
        Me.M_SANSYO.UseColumnTextForButtonValue = True
        Me.M_SANSYO.Width = 62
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
        'MG016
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
        Me.Controls.Add(Me.GPB_TOUROKU_MOUDATE_OUTPUT)
        Me.Controls.Add(Me.ALL_SELECT_BTN)
        Me.Name = "MG016"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "統括責任者提出用申出書データ出力"
        Me.Controls.SetChildIndex(Me.ALL_SELECT_BTN, 0)
        Me.Controls.SetChildIndex(Me.GPB_TOUROKU_MOUDATE_OUTPUT, 0)
        Me.Controls.SetChildIndex(Me.Label14, 0)
        Me.Controls.SetChildIndex(Me.Label15, 0)
        Me.Controls.SetChildIndex(Me.DGV_MOU_INFO, 0)
        Me.Controls.SetChildIndex(Me.DO_BTN, 0)
        Me.Controls.SetChildIndex(Me.RTN_BTN, 0)
        Me.Controls.SetChildIndex(Me.COUNT, 0)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.ResumeLayout(False)
        Me.GPB_TOUROKU_MOUDATE_OUTPUT.PerformLayout()
        CType(Me.DGV_MOU_INFO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GPB_TOUROKU_MOUDATE_OUTPUT As System.Windows.Forms.GroupBox
    Friend WithEvents SEARCH_BTN As System.Windows.Forms.Button
    Friend WithEvents CLEAR_BTN As System.Windows.Forms.Button
    Friend WithEvents TOUROKU_TOUROKU As System.Windows.Forms.CheckBox
    Friend WithEvents ONLY_MY_DATA As System.Windows.Forms.CheckBox
    Friend WithEvents TOUROKU_SAVE As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents RTN_BTN As System.Windows.Forms.Button
    Friend WithEvents ALL_SELECT_BTN As System.Windows.Forms.Button
    Friend WithEvents DO_BTN As System.Windows.Forms.Button
    Friend WithEvents DGV_MOU_INFO As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SUBMIT_ALREADY As System.Windows.Forms.CheckBox
    Friend WithEvents SUBMIT_YET As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NENGETSU As System.Windows.Forms.TextBox
    Friend WithEvents SHANAINO As System.Windows.Forms.TextBox
    Friend WithEvents SHANAINAME As System.Windows.Forms.TextBox
    Friend WithEvents MOSHIDENO As System.Windows.Forms.TextBox
    Friend WithEvents UKENO As System.Windows.Forms.TextBox
    Friend WithEvents BUTSUNAME As System.Windows.Forms.TextBox
    Friend WithEvents COUNT As System.Windows.Forms.TextBox
    Friend WithEvents M_SELECT As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents M_SHANAINO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_SHANAINAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_MOSHIDENO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_UKENO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_TOUROKU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_SUBMIT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_SANSYO As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents M_NENGETSU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_VERSION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_KAICODE As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
