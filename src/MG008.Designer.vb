Partial Class MG008
    Inherits Common.OfferBaseLargeForm

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GPB_MOU_DATE_INPUT = New System.Windows.Forms.GroupBox()
        Me.PNL_COMMON_2 = New System.Windows.Forms.Panel()
        Me.YOTOUNKNOWN_CHK = New System.Windows.Forms.CheckBox()
        Me.YOTO_FILE = New System.Windows.Forms.LinkLabel()
        Me.YOTO_DEL_BTN = New System.Windows.Forms.Button()
        Me.YOTO_INPUT_BTN = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.URAGAKI_FILE = New System.Windows.Forms.LinkLabel()
        Me.YOTOCODE_6 = New Common.YotoCodeInputControl()
        Me.YOTOCODE_4 = New Common.YotoCodeInputControl()
        Me.YOTOCODE_3 = New Common.YotoCodeInputControl()
        Me.YOTOCODE_5 = New Common.YotoCodeInputControl()
        Me.YOTOCODE_2 = New Common.YotoCodeInputControl()
        Me.YOTOCODE_1 = New Common.YotoCodeInputControl()
        Me.GPB_SANKO = New System.Windows.Forms.GroupBox()
        Me.GPB_PAST_CHECK = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ZEN_KANKYO_JISSEKI = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ZEN_KANKYO_KAKUNIN = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ZEN_YOTOCODE_6 = New Common.YotoCodeInputControl()
        Me.ZEN_YOTOCODE_4 = New Common.YotoCodeInputControl()
        Me.ZEN_YOTOCODE_3 = New Common.YotoCodeInputControl()
        Me.ZEN_YOTOCODE_5 = New Common.YotoCodeInputControl()
        Me.ZEN_YOTOCODE_2 = New Common.YotoCodeInputControl()
        Me.ZEN_YOTOCODE_1 = New Common.YotoCodeInputControl()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.ZEN_JISSEKI = New System.Windows.Forms.TextBox()
        Me.ZEN_KAKUNIN = New System.Windows.Forms.TextBox()
        Me.ZEN_UKENO = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GPB_ZEN_MOU_HOUHOU = New System.Windows.Forms.GroupBox()
        Me.RDB_ZEN_MOU_SEIYU = New System.Windows.Forms.RadioButton()
        Me.RDB_ZEN_MOU_YUNYU = New System.Windows.Forms.RadioButton()
        Me.RDB_ZEN_MOU_SEIZOU = New System.Windows.Forms.RadioButton()
        Me.ZEN_KAJISSEKI = New System.Windows.Forms.CheckBox()
        Me.SANKO = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.URAGAKI_DEL_BTN = New System.Windows.Forms.Button()
        Me.URAGAKI_INPUT_BTN = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.PNL_PROCESSNO = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PROCESSNO = New Common.ProcessNoInputControl()
        Me.PNL_ENROLLMENT = New System.Windows.Forms.Panel()
        Me.PNL_POLYMER = New System.Windows.Forms.Panel()
        Me.RDB_POLYMER_NONE = New System.Windows.Forms.RadioButton()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.RDB_POLYMER_EXISTS = New System.Windows.Forms.RadioButton()
        Me.PNL_PRINCIPAL = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RDB_PRINCIPAL_EXISTS = New System.Windows.Forms.RadioButton()
        Me.RDB_PRINCIPAL_NONE = New System.Windows.Forms.RadioButton()
        Me.PNL_MATERIAL = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RDB_MATERIAL_EXISTS = New System.Windows.Forms.RadioButton()
        Me.RDB_MATERIAL_NONE = New System.Windows.Forms.RadioButton()
        Me.PNL_LOCNAME = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.LOCNAME = New System.Windows.Forms.TextBox()
        Me.PNL_MOSRYO = New System.Windows.Forms.Panel()
        Me.MOSRYO = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.NENDO = New System.Windows.Forms.TextBox()
        Me.PNL_SOSEI = New System.Windows.Forms.Panel()
        Me.SEIBUN_DEL_BTN = New System.Windows.Forms.Button()
        Me.SEIBUN = New System.Windows.Forms.DataGridView()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.SEIBUN_ADD_BTN = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PNL_SEIJYO = New System.Windows.Forms.Panel()
        Me.SEIJYO = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PNL_KOZOUSHIKI = New System.Windows.Forms.Panel()
        Me.SUBFILE_FILE = New System.Windows.Forms.LinkLabel()
        Me.FILE_DELETE_BTN = New System.Windows.Forms.Button()
        Me.FILE_IMPORT_BTN = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.KOZOUSHIKI_PIC = New System.Windows.Forms.PictureBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.MOLFILE_IMPORT_BTN = New System.Windows.Forms.Button()
        Me.MOLFILE_DELETE_BTN = New System.Windows.Forms.Button()
        Me.ALL_VIEW_BTN = New System.Windows.Forms.Button()
        Me.PNL_COMMON = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.YOTOADD_CHK = New System.Windows.Forms.CheckBox()
        Me.YOTOADD_UKENO = New System.Windows.Forms.TextBox()
        Me.BUTSUNAME_P = New System.Windows.Forms.RichTextBox()
        Me.HOJINNAME = New System.Windows.Forms.TextBox()
        Me.PREVIEW_BTN = New System.Windows.Forms.Button()
        Me.JIGADDRESS = New System.Windows.Forms.TextBox()
        Me.T_SYOZAICHI_LBL = New System.Windows.Forms.Label()
        Me.ITALIC_BTN = New System.Windows.Forms.Button()
        Me.ROMAN_BTN = New System.Windows.Forms.Button()
        Me.SHITATSHUKI_BTN = New System.Windows.Forms.Button()
        Me.UETSUKI_BTN = New System.Windows.Forms.Button()
        Me.JIGNAME = New System.Windows.Forms.TextBox()
        Me.BUTSUNAME = New System.Windows.Forms.TextBox()
        Me.SHANAINAME = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.S_JIGYOBA_LBL = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GPB_MOU_INFO = New System.Windows.Forms.GroupBox()
        Me.FAXNO = New System.Windows.Forms.TextBox()
        Me.MAIL = New System.Windows.Forms.TextBox()
        Me.TEL = New System.Windows.Forms.TextBox()
        Me.SHIMEI = New System.Windows.Forms.TextBox()
        Me.BUSHO = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GPB_MOU_HOUHOU = New System.Windows.Forms.GroupBox()
        Me.RDB_MOU_SEIYU = New System.Windows.Forms.RadioButton()
        Me.RDB_MOU_YUNYU = New System.Windows.Forms.RadioButton()
        Me.RDB_MOU_SEIZOU = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SHANAINO = New System.Windows.Forms.TextBox()
        Me.MOSHIDENO = New System.Windows.Forms.TextBox()
        Me.RTN_BTN = New System.Windows.Forms.Button()
        Me.TOUROKU_BTN = New System.Windows.Forms.Button()
        Me.SAVE_BTN = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.T_JIGYOBA_LBL = New System.Windows.Forms.Label()
        Me.S_SYOZAICHI_LBL = New System.Windows.Forms.Label()
        Me.COL_M_KANPOKOJI_NUM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COL_M_KANPOKOJI_NAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COL_M_MINCONTENT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COL_M_MAXCONTENT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.COL_HENDO_FLG = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        Me.GPB_MOU_DATE_INPUT.SuspendLayout()
        Me.PNL_COMMON_2.SuspendLayout()
        Me.GPB_SANKO.SuspendLayout()
        Me.GPB_PAST_CHECK.SuspendLayout()
        Me.GPB_ZEN_MOU_HOUHOU.SuspendLayout()
        Me.PNL_PROCESSNO.SuspendLayout()
        Me.PNL_ENROLLMENT.SuspendLayout()
        Me.PNL_POLYMER.SuspendLayout()
        Me.PNL_PRINCIPAL.SuspendLayout()
        Me.PNL_MATERIAL.SuspendLayout()
        Me.PNL_LOCNAME.SuspendLayout()
        Me.PNL_MOSRYO.SuspendLayout()
        Me.PNL_SOSEI.SuspendLayout()
        CType(Me.SEIBUN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_SEIJYO.SuspendLayout()
        Me.PNL_KOZOUSHIKI.SuspendLayout()
        CType(Me.KOZOUSHIKI_PIC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_COMMON.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GPB_MOU_INFO.SuspendLayout()
        Me.GPB_MOU_HOUHOU.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.GPB_MOU_DATE_INPUT)
        Me.Panel1.Location = New System.Drawing.Point(23, 138)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(940, 445)
        Me.Panel1.TabIndex = 4
        '
        'GPB_MOU_DATE_INPUT
        '
        Me.GPB_MOU_DATE_INPUT.BackColor = System.Drawing.SystemColors.Control
        Me.GPB_MOU_DATE_INPUT.Controls.Add(Me.PNL_COMMON_2)
        Me.GPB_MOU_DATE_INPUT.Controls.Add(Me.PNL_PROCESSNO)
        Me.GPB_MOU_DATE_INPUT.Controls.Add(Me.PNL_ENROLLMENT)
        Me.GPB_MOU_DATE_INPUT.Controls.Add(Me.PNL_LOCNAME)
        Me.GPB_MOU_DATE_INPUT.Controls.Add(Me.PNL_MOSRYO)
        Me.GPB_MOU_DATE_INPUT.Controls.Add(Me.PNL_SOSEI)
        Me.GPB_MOU_DATE_INPUT.Controls.Add(Me.PNL_SEIJYO)
        Me.GPB_MOU_DATE_INPUT.Controls.Add(Me.PNL_KOZOUSHIKI)
        Me.GPB_MOU_DATE_INPUT.Controls.Add(Me.PNL_COMMON)
        Me.GPB_MOU_DATE_INPUT.Location = New System.Drawing.Point(0, 0)
        Me.GPB_MOU_DATE_INPUT.Name = "GPB_MOU_DATE_INPUT"
        Me.GPB_MOU_DATE_INPUT.Size = New System.Drawing.Size(923, 1811)
        Me.GPB_MOU_DATE_INPUT.TabIndex = 0
        Me.GPB_MOU_DATE_INPUT.TabStop = False
        '
        'PNL_COMMON_2
        '
        Me.PNL_COMMON_2.Controls.Add(Me.YOTOUNKNOWN_CHK)
        Me.PNL_COMMON_2.Controls.Add(Me.YOTO_FILE)
        Me.PNL_COMMON_2.Controls.Add(Me.YOTO_DEL_BTN)
        Me.PNL_COMMON_2.Controls.Add(Me.YOTO_INPUT_BTN)
        Me.PNL_COMMON_2.Controls.Add(Me.Label42)
        Me.PNL_COMMON_2.Controls.Add(Me.URAGAKI_FILE)
        Me.PNL_COMMON_2.Controls.Add(Me.YOTOCODE_6)
        Me.PNL_COMMON_2.Controls.Add(Me.YOTOCODE_4)
        Me.PNL_COMMON_2.Controls.Add(Me.YOTOCODE_3)
        Me.PNL_COMMON_2.Controls.Add(Me.YOTOCODE_5)
        Me.PNL_COMMON_2.Controls.Add(Me.YOTOCODE_2)
        Me.PNL_COMMON_2.Controls.Add(Me.YOTOCODE_1)
        Me.PNL_COMMON_2.Controls.Add(Me.GPB_SANKO)
        Me.PNL_COMMON_2.Controls.Add(Me.Label16)
        Me.PNL_COMMON_2.Controls.Add(Me.Label15)
        Me.PNL_COMMON_2.Controls.Add(Me.URAGAKI_DEL_BTN)
        Me.PNL_COMMON_2.Controls.Add(Me.URAGAKI_INPUT_BTN)
        Me.PNL_COMMON_2.Controls.Add(Me.Label34)
        Me.PNL_COMMON_2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_COMMON_2.Location = New System.Drawing.Point(3, 1339)
        Me.PNL_COMMON_2.Name = "PNL_COMMON_2"
        Me.PNL_COMMON_2.Size = New System.Drawing.Size(917, 526)
        Me.PNL_COMMON_2.TabIndex = 8
        '
        'YOTOUNKNOWN_CHK
        '
        Me.YOTOUNKNOWN_CHK.AutoSize = True
        Me.YOTOUNKNOWN_CHK.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.YOTOUNKNOWN_CHK.Location = New System.Drawing.Point(685, 23)
        Me.YOTOUNKNOWN_CHK.Name = "YOTOUNKNOWN_CHK"
        Me.YOTOUNKNOWN_CHK.Size = New System.Drawing.Size(200, 18)
        Me.YOTOUNKNOWN_CHK.TabIndex = 78
        Me.YOTOUNKNOWN_CHK.Text = "用途不明もしくは用途証明なし"
        Me.YOTOUNKNOWN_CHK.UseVisualStyleBackColor = True
        '
        'YOTO_FILE
        '
        Me.YOTO_FILE.AutoSize = True
        Me.YOTO_FILE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.YOTO_FILE.Location = New System.Drawing.Point(439, 110)
        Me.YOTO_FILE.Name = "YOTO_FILE"
        Me.YOTO_FILE.Size = New System.Drawing.Size(0, 14)
        Me.YOTO_FILE.TabIndex = 8
        '
        'YOTO_DEL_BTN
        '
        Me.YOTO_DEL_BTN.Enabled = False
        Me.YOTO_DEL_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.YOTO_DEL_BTN.Location = New System.Drawing.Point(314, 96)
        Me.YOTO_DEL_BTN.Name = "YOTO_DEL_BTN"
        Me.YOTO_DEL_BTN.Size = New System.Drawing.Size(120, 40)
        Me.YOTO_DEL_BTN.TabIndex = 7
        Me.YOTO_DEL_BTN.Text = "用途証明書削除"
        Me.YOTO_DEL_BTN.UseVisualStyleBackColor = True
        '
        'YOTO_INPUT_BTN
        '
        Me.YOTO_INPUT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.YOTO_INPUT_BTN.Location = New System.Drawing.Point(188, 96)
        Me.YOTO_INPUT_BTN.Name = "YOTO_INPUT_BTN"
        Me.YOTO_INPUT_BTN.Size = New System.Drawing.Size(120, 40)
        Me.YOTO_INPUT_BTN.TabIndex = 6
        Me.YOTO_INPUT_BTN.Text = "用途証明書取込"
        Me.YOTO_INPUT_BTN.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label42.Location = New System.Drawing.Point(94, 110)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(88, 14)
        Me.Label42.TabIndex = 77
        Me.Label42.Text = "用途証明書 ："
        '
        'URAGAKI_FILE
        '
        Me.URAGAKI_FILE.AutoSize = True
        Me.URAGAKI_FILE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.URAGAKI_FILE.Location = New System.Drawing.Point(439, 169)
        Me.URAGAKI_FILE.Name = "URAGAKI_FILE"
        Me.URAGAKI_FILE.Size = New System.Drawing.Size(0, 14)
        Me.URAGAKI_FILE.TabIndex = 11
        '
        'YOTOCODE_6
        '
        Me.YOTOCODE_6.Location = New System.Drawing.Point(593, 7)
        Me.YOTOCODE_6.Name = "YOTOCODE_6"
        Me.YOTOCODE_6.Size = New System.Drawing.Size(86, 54)
        Me.YOTOCODE_6.TabIndex = 5
        Me.YOTOCODE_6.YotoCode1 = ""
        Me.YOTOCODE_6.YotoCode2 = ""
        Me.YOTOCODE_6.YotoCode3 = ""
        '
        'YOTOCODE_4
        '
        Me.YOTOCODE_4.Location = New System.Drawing.Point(431, 7)
        Me.YOTOCODE_4.Name = "YOTOCODE_4"
        Me.YOTOCODE_4.Size = New System.Drawing.Size(84, 54)
        Me.YOTOCODE_4.TabIndex = 3
        Me.YOTOCODE_4.YotoCode1 = ""
        Me.YOTOCODE_4.YotoCode2 = ""
        Me.YOTOCODE_4.YotoCode3 = ""
        '
        'YOTOCODE_3
        '
        Me.YOTOCODE_3.Location = New System.Drawing.Point(350, 7)
        Me.YOTOCODE_3.Name = "YOTOCODE_3"
        Me.YOTOCODE_3.Size = New System.Drawing.Size(84, 47)
        Me.YOTOCODE_3.TabIndex = 2
        Me.YOTOCODE_3.YotoCode1 = ""
        Me.YOTOCODE_3.YotoCode2 = ""
        Me.YOTOCODE_3.YotoCode3 = ""
        '
        'YOTOCODE_5
        '
        Me.YOTOCODE_5.Location = New System.Drawing.Point(512, 7)
        Me.YOTOCODE_5.Name = "YOTOCODE_5"
        Me.YOTOCODE_5.Size = New System.Drawing.Size(84, 54)
        Me.YOTOCODE_5.TabIndex = 4
        Me.YOTOCODE_5.YotoCode1 = ""
        Me.YOTOCODE_5.YotoCode2 = ""
        Me.YOTOCODE_5.YotoCode3 = ""
        '
        'YOTOCODE_2
        '
        Me.YOTOCODE_2.Location = New System.Drawing.Point(269, 7)
        Me.YOTOCODE_2.Name = "YOTOCODE_2"
        Me.YOTOCODE_2.Size = New System.Drawing.Size(86, 50)
        Me.YOTOCODE_2.TabIndex = 1
        Me.YOTOCODE_2.YotoCode1 = ""
        Me.YOTOCODE_2.YotoCode2 = ""
        Me.YOTOCODE_2.YotoCode3 = ""
        '
        'YOTOCODE_1
        '
        Me.YOTOCODE_1.Location = New System.Drawing.Point(188, 7)
        Me.YOTOCODE_1.Name = "YOTOCODE_1"
        Me.YOTOCODE_1.Size = New System.Drawing.Size(85, 46)
        Me.YOTOCODE_1.TabIndex = 0
        Me.YOTOCODE_1.YotoCode1 = ""
        Me.YOTOCODE_1.YotoCode2 = ""
        Me.YOTOCODE_1.YotoCode3 = ""
        '
        'GPB_SANKO
        '
        Me.GPB_SANKO.Controls.Add(Me.GPB_PAST_CHECK)
        Me.GPB_SANKO.Controls.Add(Me.SANKO)
        Me.GPB_SANKO.Controls.Add(Me.Label35)
        Me.GPB_SANKO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_SANKO.Location = New System.Drawing.Point(12, 226)
        Me.GPB_SANKO.Name = "GPB_SANKO"
        Me.GPB_SANKO.Size = New System.Drawing.Size(882, 290)
        Me.GPB_SANKO.TabIndex = 12
        Me.GPB_SANKO.TabStop = False
        Me.GPB_SANKO.Text = "参考事項"
        '
        'GPB_PAST_CHECK
        '
        Me.GPB_PAST_CHECK.Controls.Add(Me.Label33)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_KANKYO_JISSEKI)
        Me.GPB_PAST_CHECK.Controls.Add(Me.Label32)
        Me.GPB_PAST_CHECK.Controls.Add(Me.Label29)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_KANKYO_KAKUNIN)
        Me.GPB_PAST_CHECK.Controls.Add(Me.Label21)
        Me.GPB_PAST_CHECK.Controls.Add(Me.Label19)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_YOTOCODE_6)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_YOTOCODE_4)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_YOTOCODE_3)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_YOTOCODE_5)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_YOTOCODE_2)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_YOTOCODE_1)
        Me.GPB_PAST_CHECK.Controls.Add(Me.Label40)
        Me.GPB_PAST_CHECK.Controls.Add(Me.Label39)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_JISSEKI)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_KAKUNIN)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_UKENO)
        Me.GPB_PAST_CHECK.Controls.Add(Me.Label38)
        Me.GPB_PAST_CHECK.Controls.Add(Me.Label37)
        Me.GPB_PAST_CHECK.Controls.Add(Me.Label36)
        Me.GPB_PAST_CHECK.Controls.Add(Me.GPB_ZEN_MOU_HOUHOU)
        Me.GPB_PAST_CHECK.Controls.Add(Me.ZEN_KAJISSEKI)
        Me.GPB_PAST_CHECK.Location = New System.Drawing.Point(26, 62)
        Me.GPB_PAST_CHECK.Name = "GPB_PAST_CHECK"
        Me.GPB_PAST_CHECK.Size = New System.Drawing.Size(832, 207)
        Me.GPB_PAST_CHECK.TabIndex = 1
        Me.GPB_PAST_CHECK.TabStop = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label33.Location = New System.Drawing.Point(758, 94)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(19, 14)
        Me.Label33.TabIndex = 58
        Me.Label33.Text = "kg"
        '
        'ZEN_KANKYO_JISSEKI
        '
        Me.ZEN_KANKYO_JISSEKI.Enabled = False
        Me.ZEN_KANKYO_JISSEKI.Location = New System.Drawing.Point(650, 91)
        Me.ZEN_KANKYO_JISSEKI.MaxLength = 8
        Me.ZEN_KANKYO_JISSEKI.Name = "ZEN_KANKYO_JISSEKI"
        Me.ZEN_KANKYO_JISSEKI.Size = New System.Drawing.Size(102, 21)
        Me.ZEN_KANKYO_JISSEKI.TabIndex = 6
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(647, 74)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(172, 14)
        Me.Label32.TabIndex = 56
        Me.Label32.Text = "前年度の実績環境排出数量"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label29.Location = New System.Drawing.Point(569, 94)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(19, 14)
        Me.Label29.TabIndex = 55
        Me.Label29.Text = "kg"
        '
        'ZEN_KANKYO_KAKUNIN
        '
        Me.ZEN_KANKYO_KAKUNIN.Enabled = False
        Me.ZEN_KANKYO_KAKUNIN.Location = New System.Drawing.Point(461, 91)
        Me.ZEN_KANKYO_KAKUNIN.MaxLength = 8
        Me.ZEN_KANKYO_KAKUNIN.Name = "ZEN_KANKYO_KAKUNIN"
        Me.ZEN_KANKYO_KAKUNIN.Size = New System.Drawing.Size(102, 21)
        Me.ZEN_KANKYO_KAKUNIN.TabIndex = 5
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(458, 74)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(172, 14)
        Me.Label21.TabIndex = 53
        Me.Label21.Text = "前年度の確認環境排出数量"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(221, 117)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(116, 14)
        Me.Label19.TabIndex = 52
        Me.Label19.Text = "前年度の用途番号"
        '
        'ZEN_YOTOCODE_6
        '
        Me.ZEN_YOTOCODE_6.Enabled = False
        Me.ZEN_YOTOCODE_6.Location = New System.Drawing.Point(692, 134)
        Me.ZEN_YOTOCODE_6.Name = "ZEN_YOTOCODE_6"
        Me.ZEN_YOTOCODE_6.Size = New System.Drawing.Size(102, 54)
        Me.ZEN_YOTOCODE_6.TabIndex = 12
        Me.ZEN_YOTOCODE_6.YotoCode1 = ""
        Me.ZEN_YOTOCODE_6.YotoCode2 = ""
        Me.ZEN_YOTOCODE_6.YotoCode3 = ""
        '
        'ZEN_YOTOCODE_4
        '
        Me.ZEN_YOTOCODE_4.Enabled = False
        Me.ZEN_YOTOCODE_4.Location = New System.Drawing.Point(504, 134)
        Me.ZEN_YOTOCODE_4.Name = "ZEN_YOTOCODE_4"
        Me.ZEN_YOTOCODE_4.Size = New System.Drawing.Size(96, 54)
        Me.ZEN_YOTOCODE_4.TabIndex = 10
        Me.ZEN_YOTOCODE_4.YotoCode1 = ""
        Me.ZEN_YOTOCODE_4.YotoCode2 = ""
        Me.ZEN_YOTOCODE_4.YotoCode3 = ""
        '
        'ZEN_YOTOCODE_3
        '
        Me.ZEN_YOTOCODE_3.Enabled = False
        Me.ZEN_YOTOCODE_3.Location = New System.Drawing.Point(410, 134)
        Me.ZEN_YOTOCODE_3.Name = "ZEN_YOTOCODE_3"
        Me.ZEN_YOTOCODE_3.Size = New System.Drawing.Size(102, 54)
        Me.ZEN_YOTOCODE_3.TabIndex = 9
        Me.ZEN_YOTOCODE_3.YotoCode1 = ""
        Me.ZEN_YOTOCODE_3.YotoCode2 = ""
        Me.ZEN_YOTOCODE_3.YotoCode3 = ""
        '
        'ZEN_YOTOCODE_5
        '
        Me.ZEN_YOTOCODE_5.Enabled = False
        Me.ZEN_YOTOCODE_5.Location = New System.Drawing.Point(598, 134)
        Me.ZEN_YOTOCODE_5.Name = "ZEN_YOTOCODE_5"
        Me.ZEN_YOTOCODE_5.Size = New System.Drawing.Size(96, 54)
        Me.ZEN_YOTOCODE_5.TabIndex = 11
        Me.ZEN_YOTOCODE_5.YotoCode1 = ""
        Me.ZEN_YOTOCODE_5.YotoCode2 = ""
        Me.ZEN_YOTOCODE_5.YotoCode3 = ""
        '
        'ZEN_YOTOCODE_2
        '
        Me.ZEN_YOTOCODE_2.Enabled = False
        Me.ZEN_YOTOCODE_2.Location = New System.Drawing.Point(316, 134)
        Me.ZEN_YOTOCODE_2.Name = "ZEN_YOTOCODE_2"
        Me.ZEN_YOTOCODE_2.Size = New System.Drawing.Size(98, 50)
        Me.ZEN_YOTOCODE_2.TabIndex = 8
        Me.ZEN_YOTOCODE_2.YotoCode1 = ""
        Me.ZEN_YOTOCODE_2.YotoCode2 = ""
        Me.ZEN_YOTOCODE_2.YotoCode3 = ""
        '
        'ZEN_YOTOCODE_1
        '
        Me.ZEN_YOTOCODE_1.Enabled = False
        Me.ZEN_YOTOCODE_1.Location = New System.Drawing.Point(221, 134)
        Me.ZEN_YOTOCODE_1.Name = "ZEN_YOTOCODE_1"
        Me.ZEN_YOTOCODE_1.Size = New System.Drawing.Size(97, 46)
        Me.ZEN_YOTOCODE_1.TabIndex = 7
        Me.ZEN_YOTOCODE_1.YotoCode1 = ""
        Me.ZEN_YOTOCODE_1.YotoCode2 = ""
        Me.ZEN_YOTOCODE_1.YotoCode3 = ""
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label40.Location = New System.Drawing.Point(758, 44)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(19, 14)
        Me.Label40.TabIndex = 40
        Me.Label40.Text = "kg"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label39.Location = New System.Drawing.Point(569, 44)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(19, 14)
        Me.Label39.TabIndex = 40
        Me.Label39.Text = "kg"
        '
        'ZEN_JISSEKI
        '
        Me.ZEN_JISSEKI.Location = New System.Drawing.Point(650, 41)
        Me.ZEN_JISSEKI.MaxLength = 8
        Me.ZEN_JISSEKI.Name = "ZEN_JISSEKI"
        Me.ZEN_JISSEKI.Size = New System.Drawing.Size(102, 21)
        Me.ZEN_JISSEKI.TabIndex = 4
        '
        'ZEN_KAKUNIN
        '
        Me.ZEN_KAKUNIN.Location = New System.Drawing.Point(461, 41)
        Me.ZEN_KAKUNIN.MaxLength = 8
        Me.ZEN_KAKUNIN.Name = "ZEN_KAKUNIN"
        Me.ZEN_KAKUNIN.Size = New System.Drawing.Size(102, 21)
        Me.ZEN_KAKUNIN.TabIndex = 3
        '
        'ZEN_UKENO
        '
        Me.ZEN_UKENO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ZEN_UKENO.Location = New System.Drawing.Point(224, 41)
        Me.ZEN_UKENO.MaxLength = 19
        Me.ZEN_UKENO.Name = "ZEN_UKENO"
        Me.ZEN_UKENO.Size = New System.Drawing.Size(204, 21)
        Me.ZEN_UKENO.TabIndex = 2
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(647, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(116, 14)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "前年度の実績数量"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(458, 24)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(116, 14)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "前年度の確認数量"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(221, 24)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(105, 14)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "前年度受付番号"
        '
        'GPB_ZEN_MOU_HOUHOU
        '
        Me.GPB_ZEN_MOU_HOUHOU.Controls.Add(Me.RDB_ZEN_MOU_SEIYU)
        Me.GPB_ZEN_MOU_HOUHOU.Controls.Add(Me.RDB_ZEN_MOU_YUNYU)
        Me.GPB_ZEN_MOU_HOUHOU.Controls.Add(Me.RDB_ZEN_MOU_SEIZOU)
        Me.GPB_ZEN_MOU_HOUHOU.Location = New System.Drawing.Point(27, 24)
        Me.GPB_ZEN_MOU_HOUHOU.Name = "GPB_ZEN_MOU_HOUHOU"
        Me.GPB_ZEN_MOU_HOUHOU.Size = New System.Drawing.Size(175, 160)
        Me.GPB_ZEN_MOU_HOUHOU.TabIndex = 1
        Me.GPB_ZEN_MOU_HOUHOU.TabStop = False
        Me.GPB_ZEN_MOU_HOUHOU.Text = "前年度の申出方法"
        '
        'RDB_ZEN_MOU_SEIYU
        '
        Me.RDB_ZEN_MOU_SEIYU.AutoSize = True
        Me.RDB_ZEN_MOU_SEIYU.Location = New System.Drawing.Point(40, 115)
        Me.RDB_ZEN_MOU_SEIYU.Name = "RDB_ZEN_MOU_SEIYU"
        Me.RDB_ZEN_MOU_SEIYU.Size = New System.Drawing.Size(90, 18)
        Me.RDB_ZEN_MOU_SEIYU.TabIndex = 2
        Me.RDB_ZEN_MOU_SEIYU.TabStop = True
        Me.RDB_ZEN_MOU_SEIYU.Text = "製造と輸入"
        Me.RDB_ZEN_MOU_SEIYU.UseVisualStyleBackColor = True
        '
        'RDB_ZEN_MOU_YUNYU
        '
        Me.RDB_ZEN_MOU_YUNYU.AutoSize = True
        Me.RDB_ZEN_MOU_YUNYU.Location = New System.Drawing.Point(40, 75)
        Me.RDB_ZEN_MOU_YUNYU.Name = "RDB_ZEN_MOU_YUNYU"
        Me.RDB_ZEN_MOU_YUNYU.Size = New System.Drawing.Size(76, 18)
        Me.RDB_ZEN_MOU_YUNYU.TabIndex = 1
        Me.RDB_ZEN_MOU_YUNYU.TabStop = True
        Me.RDB_ZEN_MOU_YUNYU.Text = "輸入のみ"
        Me.RDB_ZEN_MOU_YUNYU.UseVisualStyleBackColor = True
        '
        'RDB_ZEN_MOU_SEIZOU
        '
        Me.RDB_ZEN_MOU_SEIZOU.AutoSize = True
        Me.RDB_ZEN_MOU_SEIZOU.Location = New System.Drawing.Point(40, 35)
        Me.RDB_ZEN_MOU_SEIZOU.Name = "RDB_ZEN_MOU_SEIZOU"
        Me.RDB_ZEN_MOU_SEIZOU.Size = New System.Drawing.Size(76, 18)
        Me.RDB_ZEN_MOU_SEIZOU.TabIndex = 0
        Me.RDB_ZEN_MOU_SEIZOU.TabStop = True
        Me.RDB_ZEN_MOU_SEIZOU.Text = "製造のみ"
        Me.RDB_ZEN_MOU_SEIZOU.UseVisualStyleBackColor = True
        '
        'ZEN_KAJISSEKI
        '
        Me.ZEN_KAJISSEKI.AutoSize = True
        Me.ZEN_KAJISSEKI.Location = New System.Drawing.Point(20, 0)
        Me.ZEN_KAJISSEKI.Name = "ZEN_KAJISSEKI"
        Me.ZEN_KAJISSEKI.Size = New System.Drawing.Size(121, 18)
        Me.ZEN_KAJISSEKI.TabIndex = 0
        Me.ZEN_KAJISSEKI.Text = "過去の確認内容"
        Me.ZEN_KAJISSEKI.UseVisualStyleBackColor = True
        '
        'SANKO
        '
        Me.SANKO.Location = New System.Drawing.Point(103, 25)
        Me.SANKO.MaxLength = 200
        Me.SANKO.Name = "SANKO"
        Me.SANKO.Size = New System.Drawing.Size(755, 21)
        Me.SANKO.TabIndex = 0
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label35.Location = New System.Drawing.Point(23, 28)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(74, 14)
        Me.Label35.TabIndex = 43
        Me.Label35.Text = "参考事項 ："
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label16.Location = New System.Drawing.Point(116, 29)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 14)
        Me.Label16.TabIndex = 60
        Me.Label16.Text = "（1つ以上）"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label15.Location = New System.Drawing.Point(105, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(81, 14)
        Me.Label15.TabIndex = 59
        Me.Label15.Text = "用途番号* ："
        '
        'URAGAKI_DEL_BTN
        '
        Me.URAGAKI_DEL_BTN.Enabled = False
        Me.URAGAKI_DEL_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.URAGAKI_DEL_BTN.Location = New System.Drawing.Point(314, 155)
        Me.URAGAKI_DEL_BTN.Name = "URAGAKI_DEL_BTN"
        Me.URAGAKI_DEL_BTN.Size = New System.Drawing.Size(120, 40)
        Me.URAGAKI_DEL_BTN.TabIndex = 10
        Me.URAGAKI_DEL_BTN.Text = "添付ファイル削除"
        Me.URAGAKI_DEL_BTN.UseVisualStyleBackColor = True
        '
        'URAGAKI_INPUT_BTN
        '
        Me.URAGAKI_INPUT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.URAGAKI_INPUT_BTN.Location = New System.Drawing.Point(188, 155)
        Me.URAGAKI_INPUT_BTN.Name = "URAGAKI_INPUT_BTN"
        Me.URAGAKI_INPUT_BTN.Size = New System.Drawing.Size(120, 40)
        Me.URAGAKI_INPUT_BTN.TabIndex = 9
        Me.URAGAKI_INPUT_BTN.Text = "添付ファイル取込"
        Me.URAGAKI_INPUT_BTN.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label34.Location = New System.Drawing.Point(62, 169)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(119, 14)
        Me.Label34.TabIndex = 46
        Me.Label34.Text = "その他添付ファイル ："
        '
        'PNL_PROCESSNO
        '
        Me.PNL_PROCESSNO.Controls.Add(Me.Label14)
        Me.PNL_PROCESSNO.Controls.Add(Me.PROCESSNO)
        Me.PNL_PROCESSNO.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_PROCESSNO.Location = New System.Drawing.Point(3, 1263)
        Me.PNL_PROCESSNO.Name = "PNL_PROCESSNO"
        Me.PNL_PROCESSNO.Size = New System.Drawing.Size(917, 76)
        Me.PNL_PROCESSNO.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label14.Location = New System.Drawing.Point(105, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 14)
        Me.Label14.TabIndex = 57
        Me.Label14.Text = "処理番号* ："
        '
        'PROCESSNO
        '
        Me.PROCESSNO.Location = New System.Drawing.Point(188, 11)
        Me.PROCESSNO.Name = "PROCESSNO"
        Me.PROCESSNO.ProcessNo = "       "
        Me.PROCESSNO.ProcessNo1 = ""
        Me.PROCESSNO.ProcessNo2 = ""
        Me.PROCESSNO.ProcessNo3 = ""
        Me.PROCESSNO.ProcessNo4 = ""
        Me.PROCESSNO.ProcessNo5 = ""
        Me.PROCESSNO.ProcessNo6 = ""
        Me.PROCESSNO.ProcessNo7 = ""
        Me.PROCESSNO.Size = New System.Drawing.Size(182, 47)
        Me.PROCESSNO.TabIndex = 0
        '
        'PNL_ENROLLMENT
        '
        Me.PNL_ENROLLMENT.Controls.Add(Me.PNL_POLYMER)
        Me.PNL_ENROLLMENT.Controls.Add(Me.PNL_PRINCIPAL)
        Me.PNL_ENROLLMENT.Controls.Add(Me.PNL_MATERIAL)
        Me.PNL_ENROLLMENT.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_ENROLLMENT.Location = New System.Drawing.Point(3, 1143)
        Me.PNL_ENROLLMENT.Name = "PNL_ENROLLMENT"
        Me.PNL_ENROLLMENT.Size = New System.Drawing.Size(917, 120)
        Me.PNL_ENROLLMENT.TabIndex = 6
        '
        'PNL_POLYMER
        '
        Me.PNL_POLYMER.Controls.Add(Me.RDB_POLYMER_NONE)
        Me.PNL_POLYMER.Controls.Add(Me.Label31)
        Me.PNL_POLYMER.Controls.Add(Me.RDB_POLYMER_EXISTS)
        Me.PNL_POLYMER.Location = New System.Drawing.Point(34, 5)
        Me.PNL_POLYMER.Name = "PNL_POLYMER"
        Me.PNL_POLYMER.Size = New System.Drawing.Size(311, 30)
        Me.PNL_POLYMER.TabIndex = 0
        '
        'RDB_POLYMER_NONE
        '
        Me.RDB_POLYMER_NONE.AutoSize = True
        Me.RDB_POLYMER_NONE.Checked = True
        Me.RDB_POLYMER_NONE.Location = New System.Drawing.Point(258, 6)
        Me.RDB_POLYMER_NONE.Name = "RDB_POLYMER_NONE"
        Me.RDB_POLYMER_NONE.Size = New System.Drawing.Size(35, 16)
        Me.RDB_POLYMER_NONE.TabIndex = 1
        Me.RDB_POLYMER_NONE.TabStop = True
        Me.RDB_POLYMER_NONE.Text = "無"
        Me.RDB_POLYMER_NONE.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label31.Location = New System.Drawing.Point(3, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(148, 14)
        Me.Label31.TabIndex = 44
        Me.Label31.Text = "高分子化合物の記載* ："
        '
        'RDB_POLYMER_EXISTS
        '
        Me.RDB_POLYMER_EXISTS.AutoSize = True
        Me.RDB_POLYMER_EXISTS.Location = New System.Drawing.Point(181, 6)
        Me.RDB_POLYMER_EXISTS.Name = "RDB_POLYMER_EXISTS"
        Me.RDB_POLYMER_EXISTS.Size = New System.Drawing.Size(35, 16)
        Me.RDB_POLYMER_EXISTS.TabIndex = 0
        Me.RDB_POLYMER_EXISTS.Text = "有"
        Me.RDB_POLYMER_EXISTS.UseVisualStyleBackColor = True
        '
        'PNL_PRINCIPAL
        '
        Me.PNL_PRINCIPAL.Controls.Add(Me.Label1)
        Me.PNL_PRINCIPAL.Controls.Add(Me.RDB_PRINCIPAL_EXISTS)
        Me.PNL_PRINCIPAL.Controls.Add(Me.RDB_PRINCIPAL_NONE)
        Me.PNL_PRINCIPAL.Location = New System.Drawing.Point(35, 41)
        Me.PNL_PRINCIPAL.Name = "PNL_PRINCIPAL"
        Me.PNL_PRINCIPAL.Size = New System.Drawing.Size(311, 30)
        Me.PNL_PRINCIPAL.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(45, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 14)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "主成分を記載* ："
        '
        'RDB_PRINCIPAL_EXISTS
        '
        Me.RDB_PRINCIPAL_EXISTS.AutoSize = True
        Me.RDB_PRINCIPAL_EXISTS.Location = New System.Drawing.Point(181, 6)
        Me.RDB_PRINCIPAL_EXISTS.Name = "RDB_PRINCIPAL_EXISTS"
        Me.RDB_PRINCIPAL_EXISTS.Size = New System.Drawing.Size(35, 16)
        Me.RDB_PRINCIPAL_EXISTS.TabIndex = 0
        Me.RDB_PRINCIPAL_EXISTS.Text = "有"
        Me.RDB_PRINCIPAL_EXISTS.UseVisualStyleBackColor = True
        '
        'RDB_PRINCIPAL_NONE
        '
        Me.RDB_PRINCIPAL_NONE.AutoSize = True
        Me.RDB_PRINCIPAL_NONE.Checked = True
        Me.RDB_PRINCIPAL_NONE.Location = New System.Drawing.Point(258, 6)
        Me.RDB_PRINCIPAL_NONE.Name = "RDB_PRINCIPAL_NONE"
        Me.RDB_PRINCIPAL_NONE.Size = New System.Drawing.Size(35, 16)
        Me.RDB_PRINCIPAL_NONE.TabIndex = 1
        Me.RDB_PRINCIPAL_NONE.TabStop = True
        Me.RDB_PRINCIPAL_NONE.Text = "無"
        Me.RDB_PRINCIPAL_NONE.UseVisualStyleBackColor = True
        '
        'PNL_MATERIAL
        '
        Me.PNL_MATERIAL.Controls.Add(Me.Label2)
        Me.PNL_MATERIAL.Controls.Add(Me.RDB_MATERIAL_EXISTS)
        Me.PNL_MATERIAL.Controls.Add(Me.RDB_MATERIAL_NONE)
        Me.PNL_MATERIAL.Location = New System.Drawing.Point(34, 77)
        Me.PNL_MATERIAL.Name = "PNL_MATERIAL"
        Me.PNL_MATERIAL.Size = New System.Drawing.Size(311, 30)
        Me.PNL_MATERIAL.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(60, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 14)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "原料の記載* ："
        '
        'RDB_MATERIAL_EXISTS
        '
        Me.RDB_MATERIAL_EXISTS.AutoSize = True
        Me.RDB_MATERIAL_EXISTS.Location = New System.Drawing.Point(182, 8)
        Me.RDB_MATERIAL_EXISTS.Name = "RDB_MATERIAL_EXISTS"
        Me.RDB_MATERIAL_EXISTS.Size = New System.Drawing.Size(35, 16)
        Me.RDB_MATERIAL_EXISTS.TabIndex = 0
        Me.RDB_MATERIAL_EXISTS.Text = "有"
        Me.RDB_MATERIAL_EXISTS.UseVisualStyleBackColor = True
        '
        'RDB_MATERIAL_NONE
        '
        Me.RDB_MATERIAL_NONE.AutoSize = True
        Me.RDB_MATERIAL_NONE.Checked = True
        Me.RDB_MATERIAL_NONE.Location = New System.Drawing.Point(259, 7)
        Me.RDB_MATERIAL_NONE.Name = "RDB_MATERIAL_NONE"
        Me.RDB_MATERIAL_NONE.Size = New System.Drawing.Size(35, 16)
        Me.RDB_MATERIAL_NONE.TabIndex = 1
        Me.RDB_MATERIAL_NONE.TabStop = True
        Me.RDB_MATERIAL_NONE.Text = "無"
        Me.RDB_MATERIAL_NONE.UseVisualStyleBackColor = True
        '
        'PNL_LOCNAME
        '
        Me.PNL_LOCNAME.Controls.Add(Me.Label30)
        Me.PNL_LOCNAME.Controls.Add(Me.LOCNAME)
        Me.PNL_LOCNAME.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_LOCNAME.Location = New System.Drawing.Point(3, 1075)
        Me.PNL_LOCNAME.Name = "PNL_LOCNAME"
        Me.PNL_LOCNAME.Size = New System.Drawing.Size(917, 68)
        Me.PNL_LOCNAME.TabIndex = 5
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label30.Location = New System.Drawing.Point(9, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(582, 14)
        Me.Label30.TabIndex = 41
        Me.Label30.Text = "新規化学物質を輸入しようとする場合にあっては、当該新規化学物質が製造される国名または地域名 ："
        '
        'LOCNAME
        '
        Me.LOCNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.LOCNAME.Location = New System.Drawing.Point(189, 35)
        Me.LOCNAME.MaxLength = 50
        Me.LOCNAME.Name = "LOCNAME"
        Me.LOCNAME.Size = New System.Drawing.Size(569, 21)
        Me.LOCNAME.TabIndex = 0
        '
        'PNL_MOSRYO
        '
        Me.PNL_MOSRYO.Controls.Add(Me.MOSRYO)
        Me.PNL_MOSRYO.Controls.Add(Me.Label25)
        Me.PNL_MOSRYO.Controls.Add(Me.Label27)
        Me.PNL_MOSRYO.Controls.Add(Me.Label26)
        Me.PNL_MOSRYO.Controls.Add(Me.Label28)
        Me.PNL_MOSRYO.Controls.Add(Me.NENDO)
        Me.PNL_MOSRYO.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_MOSRYO.Location = New System.Drawing.Point(3, 1048)
        Me.PNL_MOSRYO.Name = "PNL_MOSRYO"
        Me.PNL_MOSRYO.Size = New System.Drawing.Size(917, 27)
        Me.PNL_MOSRYO.TabIndex = 4
        '
        'MOSRYO
        '
        Me.MOSRYO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MOSRYO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.MOSRYO.Location = New System.Drawing.Point(189, 3)
        Me.MOSRYO.MaxLength = 8
        Me.MOSRYO.Name = "MOSRYO"
        Me.MOSRYO.Size = New System.Drawing.Size(181, 21)
        Me.MOSRYO.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label25.Location = New System.Drawing.Point(103, 6)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(81, 14)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "申出数量* ："
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label27.Location = New System.Drawing.Point(413, 6)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(168, 14)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "確認を受けようとする年度* ："
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label26.Location = New System.Drawing.Point(372, 6)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(19, 14)
        Me.Label26.TabIndex = 39
        Me.Label26.Text = "kg"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label28.Location = New System.Drawing.Point(713, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(35, 14)
        Me.Label28.TabIndex = 39
        Me.Label28.Text = "年度"
        '
        'NENDO
        '
        Me.NENDO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.NENDO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.NENDO.Location = New System.Drawing.Point(587, 3)
        Me.NENDO.MaxLength = 4
        Me.NENDO.Name = "NENDO"
        Me.NENDO.Size = New System.Drawing.Size(122, 21)
        Me.NENDO.TabIndex = 1
        '
        'PNL_SOSEI
        '
        Me.PNL_SOSEI.Controls.Add(Me.SEIBUN_DEL_BTN)
        Me.PNL_SOSEI.Controls.Add(Me.SEIBUN)
        Me.PNL_SOSEI.Controls.Add(Me.Label18)
        Me.PNL_SOSEI.Controls.Add(Me.SEIBUN_ADD_BTN)
        Me.PNL_SOSEI.Controls.Add(Me.Label24)
        Me.PNL_SOSEI.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_SOSEI.Location = New System.Drawing.Point(3, 881)
        Me.PNL_SOSEI.Name = "PNL_SOSEI"
        Me.PNL_SOSEI.Size = New System.Drawing.Size(917, 167)
        Me.PNL_SOSEI.TabIndex = 3
        '
        'SEIBUN_DEL_BTN
        '
        Me.SEIBUN_DEL_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SEIBUN_DEL_BTN.Location = New System.Drawing.Point(763, 99)
        Me.SEIBUN_DEL_BTN.Name = "SEIBUN_DEL_BTN"
        Me.SEIBUN_DEL_BTN.Size = New System.Drawing.Size(120, 40)
        Me.SEIBUN_DEL_BTN.TabIndex = 4
        Me.SEIBUN_DEL_BTN.Text = "削除"
        Me.SEIBUN_DEL_BTN.UseVisualStyleBackColor = True
        '
        'SEIBUN
        '
        Me.SEIBUN.AllowUserToAddRows = False
        Me.SEIBUN.AllowUserToDeleteRows = False
        Me.SEIBUN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SEIBUN.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.COL_M_KANPOKOJI_NUM, Me.COL_M_KANPOKOJI_NAME, Me.COL_M_MINCONTENT, Me.COL_M_MAXCONTENT, Me.COL_HENDO_FLG})
        Me.SEIBUN.Location = New System.Drawing.Point(189, 7)
        Me.SEIBUN.MultiSelect = False
        Me.SEIBUN.Name = "SEIBUN"
        Me.SEIBUN.RowTemplate.Height = 21
        Me.SEIBUN.Size = New System.Drawing.Size(568, 132)
        Me.SEIBUN.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label18.Location = New System.Drawing.Point(190, 143)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(243, 14)
        Me.Label18.TabIndex = 62
        Me.Label18.Text = "残り｛n（0以上10以下）｝成分追加できます"
        '
        'SEIBUN_ADD_BTN
        '
        Me.SEIBUN_ADD_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SEIBUN_ADD_BTN.Location = New System.Drawing.Point(763, 53)
        Me.SEIBUN_ADD_BTN.Name = "SEIBUN_ADD_BTN"
        Me.SEIBUN_ADD_BTN.Size = New System.Drawing.Size(120, 40)
        Me.SEIBUN_ADD_BTN.TabIndex = 3
        Me.SEIBUN_ADD_BTN.Text = "追加"
        Me.SEIBUN_ADD_BTN.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label24.Location = New System.Drawing.Point(100, 7)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(81, 14)
        Me.Label24.TabIndex = 39
        Me.Label24.Text = "成分組成* ："
        '
        'PNL_SEIJYO
        '
        Me.PNL_SEIJYO.Controls.Add(Me.SEIJYO)
        Me.PNL_SEIJYO.Controls.Add(Me.Label23)
        Me.PNL_SEIJYO.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_SEIJYO.Location = New System.Drawing.Point(3, 824)
        Me.PNL_SEIJYO.Name = "PNL_SEIJYO"
        Me.PNL_SEIJYO.Size = New System.Drawing.Size(917, 57)
        Me.PNL_SEIJYO.TabIndex = 2
        '
        'SEIJYO
        '
        Me.SEIJYO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SEIJYO.Location = New System.Drawing.Point(189, 11)
        Me.SEIJYO.MaxLength = 200
        Me.SEIJYO.Multiline = True
        Me.SEIJYO.Name = "SEIJYO"
        Me.SEIJYO.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SEIJYO.Size = New System.Drawing.Size(569, 42)
        Me.SEIJYO.TabIndex = 0
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label23.Location = New System.Drawing.Point(59, 14)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(123, 28)
        Me.Label23.TabIndex = 37
        Me.Label23.Text = "新規化学物質の" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "物理化学的性状* ："
        '
        'PNL_KOZOUSHIKI
        '
        Me.PNL_KOZOUSHIKI.Controls.Add(Me.SUBFILE_FILE)
        Me.PNL_KOZOUSHIKI.Controls.Add(Me.FILE_DELETE_BTN)
        Me.PNL_KOZOUSHIKI.Controls.Add(Me.FILE_IMPORT_BTN)
        Me.PNL_KOZOUSHIKI.Controls.Add(Me.Label17)
        Me.PNL_KOZOUSHIKI.Controls.Add(Me.KOZOUSHIKI_PIC)
        Me.PNL_KOZOUSHIKI.Controls.Add(Me.Label22)
        Me.PNL_KOZOUSHIKI.Controls.Add(Me.MOLFILE_IMPORT_BTN)
        Me.PNL_KOZOUSHIKI.Controls.Add(Me.MOLFILE_DELETE_BTN)
        Me.PNL_KOZOUSHIKI.Controls.Add(Me.ALL_VIEW_BTN)
        Me.PNL_KOZOUSHIKI.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_KOZOUSHIKI.Location = New System.Drawing.Point(3, 550)
        Me.PNL_KOZOUSHIKI.Name = "PNL_KOZOUSHIKI"
        Me.PNL_KOZOUSHIKI.Size = New System.Drawing.Size(917, 274)
        Me.PNL_KOZOUSHIKI.TabIndex = 1
        '
        'SUBFILE_FILE
        '
        Me.SUBFILE_FILE.AutoSize = True
        Me.SUBFILE_FILE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SUBFILE_FILE.Location = New System.Drawing.Point(439, 242)
        Me.SUBFILE_FILE.Name = "SUBFILE_FILE"
        Me.SUBFILE_FILE.Size = New System.Drawing.Size(0, 14)
        Me.SUBFILE_FILE.TabIndex = 5
        '
        'FILE_DELETE_BTN
        '
        Me.FILE_DELETE_BTN.Enabled = False
        Me.FILE_DELETE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.FILE_DELETE_BTN.Location = New System.Drawing.Point(313, 228)
        Me.FILE_DELETE_BTN.Name = "FILE_DELETE_BTN"
        Me.FILE_DELETE_BTN.Size = New System.Drawing.Size(120, 40)
        Me.FILE_DELETE_BTN.TabIndex = 4
        Me.FILE_DELETE_BTN.Text = "ファイル削除"
        Me.FILE_DELETE_BTN.UseVisualStyleBackColor = True
        '
        'FILE_IMPORT_BTN
        '
        Me.FILE_IMPORT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.FILE_IMPORT_BTN.Location = New System.Drawing.Point(188, 228)
        Me.FILE_IMPORT_BTN.Name = "FILE_IMPORT_BTN"
        Me.FILE_IMPORT_BTN.Size = New System.Drawing.Size(120, 40)
        Me.FILE_IMPORT_BTN.TabIndex = 3
        Me.FILE_IMPORT_BTN.Text = "ファイル取込"
        Me.FILE_IMPORT_BTN.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label17.Location = New System.Drawing.Point(69, 233)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(115, 28)
        Me.Label17.TabIndex = 48
        Me.Label17.Text = "構造の参考となる" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　　　　　ファイル："
        '
        'KOZOUSHIKI_PIC
        '
        Me.KOZOUSHIKI_PIC.Location = New System.Drawing.Point(188, 19)
        Me.KOZOUSHIKI_PIC.Name = "KOZOUSHIKI_PIC"
        Me.KOZOUSHIKI_PIC.Size = New System.Drawing.Size(569, 203)
        Me.KOZOUSHIKI_PIC.TabIndex = 0
        Me.KOZOUSHIKI_PIC.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label22.Location = New System.Drawing.Point(108, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(74, 14)
        Me.Label22.TabIndex = 25
        Me.Label22.Text = "化学構造 ："
        '
        'MOLFILE_IMPORT_BTN
        '
        Me.MOLFILE_IMPORT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MOLFILE_IMPORT_BTN.Location = New System.Drawing.Point(763, 90)
        Me.MOLFILE_IMPORT_BTN.Name = "MOLFILE_IMPORT_BTN"
        Me.MOLFILE_IMPORT_BTN.Size = New System.Drawing.Size(120, 40)
        Me.MOLFILE_IMPORT_BTN.TabIndex = 0
        Me.MOLFILE_IMPORT_BTN.Text = "MOLファイル取込"
        Me.MOLFILE_IMPORT_BTN.UseVisualStyleBackColor = True
        '
        'MOLFILE_DELETE_BTN
        '
        Me.MOLFILE_DELETE_BTN.Enabled = False
        Me.MOLFILE_DELETE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MOLFILE_DELETE_BTN.Location = New System.Drawing.Point(763, 136)
        Me.MOLFILE_DELETE_BTN.Name = "MOLFILE_DELETE_BTN"
        Me.MOLFILE_DELETE_BTN.Size = New System.Drawing.Size(120, 40)
        Me.MOLFILE_DELETE_BTN.TabIndex = 1
        Me.MOLFILE_DELETE_BTN.Text = "MOLファイル削除"
        Me.MOLFILE_DELETE_BTN.UseVisualStyleBackColor = True
        '
        'ALL_VIEW_BTN
        '
        Me.ALL_VIEW_BTN.Enabled = False
        Me.ALL_VIEW_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.ALL_VIEW_BTN.Location = New System.Drawing.Point(763, 182)
        Me.ALL_VIEW_BTN.Name = "ALL_VIEW_BTN"
        Me.ALL_VIEW_BTN.Size = New System.Drawing.Size(120, 40)
        Me.ALL_VIEW_BTN.TabIndex = 2
        Me.ALL_VIEW_BTN.Text = "画面全体で表示"
        Me.ALL_VIEW_BTN.UseVisualStyleBackColor = True
        '
        'PNL_COMMON
        '
        Me.PNL_COMMON.Controls.Add(Me.S_JIGYOBA_LBL)
        Me.PNL_COMMON.Controls.Add(Me.S_SYOZAICHI_LBL)
        Me.PNL_COMMON.Controls.Add(Me.T_JIGYOBA_LBL)
        Me.PNL_COMMON.Controls.Add(Me.GroupBox1)
        Me.PNL_COMMON.Controls.Add(Me.BUTSUNAME_P)
        Me.PNL_COMMON.Controls.Add(Me.HOJINNAME)
        Me.PNL_COMMON.Controls.Add(Me.PREVIEW_BTN)
        Me.PNL_COMMON.Controls.Add(Me.JIGADDRESS)
        Me.PNL_COMMON.Controls.Add(Me.T_SYOZAICHI_LBL)
        Me.PNL_COMMON.Controls.Add(Me.ITALIC_BTN)
        Me.PNL_COMMON.Controls.Add(Me.ROMAN_BTN)
        Me.PNL_COMMON.Controls.Add(Me.SHITATSHUKI_BTN)
        Me.PNL_COMMON.Controls.Add(Me.UETSUKI_BTN)
        Me.PNL_COMMON.Controls.Add(Me.JIGNAME)
        Me.PNL_COMMON.Controls.Add(Me.BUTSUNAME)
        Me.PNL_COMMON.Controls.Add(Me.SHANAINAME)
        Me.PNL_COMMON.Controls.Add(Me.Label11)
        Me.PNL_COMMON.Controls.Add(Me.Label13)
        Me.PNL_COMMON.Controls.Add(Me.GPB_MOU_INFO)
        Me.PNL_COMMON.Controls.Add(Me.GPB_MOU_HOUHOU)
        Me.PNL_COMMON.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_COMMON.Location = New System.Drawing.Point(3, 15)
        Me.PNL_COMMON.Name = "PNL_COMMON"
        Me.PNL_COMMON.Size = New System.Drawing.Size(917, 535)
        Me.PNL_COMMON.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Label47)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.YOTOADD_CHK)
        Me.GroupBox1.Controls.Add(Me.YOTOADD_UKENO)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 144)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(858, 83)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Red
        Me.Label47.Location = New System.Drawing.Point(53, 63)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(653, 14)
        Me.Label47.TabIndex = 41
        Me.Label47.Text = "※既に得ている確認を一旦取り消しますので、「確認通知書の取り消し願い」を別途郵送で提出してください。"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Red
        Me.Label45.Location = New System.Drawing.Point(53, 59)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(0, 14)
        Me.Label45.TabIndex = 40
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Red
        Me.Label41.Location = New System.Drawing.Point(53, 45)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(642, 14)
        Me.Label41.TabIndex = 39
        Me.Label41.Text = "※通常の申出では対処できない案件の場合のみ選択してください。詳細は「手続きについて」をご覧ください。"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label46.Location = New System.Drawing.Point(33, 20)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(203, 14)
        Me.Label46.TabIndex = 37
        Me.Label46.Text = "用途を追加する申出の受付番号 ："
        '
        'YOTOADD_CHK
        '
        Me.YOTOADD_CHK.AutoSize = True
        Me.YOTOADD_CHK.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.YOTOADD_CHK.Location = New System.Drawing.Point(23, 0)
        Me.YOTOADD_CHK.Name = "YOTOADD_CHK"
        Me.YOTOADD_CHK.Size = New System.Drawing.Size(110, 18)
        Me.YOTOADD_CHK.TabIndex = 36
        Me.YOTOADD_CHK.Text = "用途追加申出"
        Me.YOTOADD_CHK.UseVisualStyleBackColor = True
        '
        'YOTOADD_UKENO
        '
        Me.YOTOADD_UKENO.Enabled = False
        Me.YOTOADD_UKENO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.YOTOADD_UKENO.Location = New System.Drawing.Point(236, 18)
        Me.YOTOADD_UKENO.MaxLength = 19
        Me.YOTOADD_UKENO.Name = "YOTOADD_UKENO"
        Me.YOTOADD_UKENO.Size = New System.Drawing.Size(204, 19)
        Me.YOTOADD_UKENO.TabIndex = 38
        '
        'BUTSUNAME_P
        '
        Me.BUTSUNAME_P.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.BUTSUNAME_P.Location = New System.Drawing.Point(189, 435)
        Me.BUTSUNAME_P.MaxLength = 1333
        Me.BUTSUNAME_P.Name = "BUTSUNAME_P"
        Me.BUTSUNAME_P.ReadOnly = True
        Me.BUTSUNAME_P.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.BUTSUNAME_P.Size = New System.Drawing.Size(568, 81)
        Me.BUTSUNAME_P.TabIndex = 9
        Me.BUTSUNAME_P.TabStop = False
        Me.BUTSUNAME_P.Text = ""
        '
        'HOJINNAME
        '
        Me.HOJINNAME.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HOJINNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.HOJINNAME.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HOJINNAME.Location = New System.Drawing.Point(189, 268)
        Me.HOJINNAME.MaxLength = 150
        Me.HOJINNAME.Name = "HOJINNAME"
        Me.HOJINNAME.ReadOnly = True
        Me.HOJINNAME.Size = New System.Drawing.Size(170, 21)
        Me.HOJINNAME.TabIndex = 3
        Me.HOJINNAME.TabStop = False
        '
        'PREVIEW_BTN
        '
        Me.PREVIEW_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.PREVIEW_BTN.Location = New System.Drawing.Point(763, 476)
        Me.PREVIEW_BTN.Name = "PREVIEW_BTN"
        Me.PREVIEW_BTN.Size = New System.Drawing.Size(90, 40)
        Me.PREVIEW_BTN.TabIndex = 11
        Me.PREVIEW_BTN.Text = "プレビュー"
        Me.PREVIEW_BTN.UseVisualStyleBackColor = True
        '
        'JIGADDRESS
        '
        Me.JIGADDRESS.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.JIGADDRESS.Location = New System.Drawing.Point(189, 303)
        Me.JIGADDRESS.MaxLength = 50
        Me.JIGADDRESS.Name = "JIGADDRESS"
        Me.JIGADDRESS.Size = New System.Drawing.Size(568, 21)
        Me.JIGADDRESS.TabIndex = 5
        '
        'T_SYOZAICHI_LBL
        '
        Me.T_SYOZAICHI_LBL.AutoSize = True
        Me.T_SYOZAICHI_LBL.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.T_SYOZAICHI_LBL.Location = New System.Drawing.Point(123, 306)
        Me.T_SYOZAICHI_LBL.Name = "T_SYOZAICHI_LBL"
        Me.T_SYOZAICHI_LBL.Size = New System.Drawing.Size(60, 14)
        Me.T_SYOZAICHI_LBL.TabIndex = 34
        Me.T_SYOZAICHI_LBL.Text = "所在地 ："
        '
        'ITALIC_BTN
        '
        Me.ITALIC_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.ITALIC_BTN.Location = New System.Drawing.Point(829, 376)
        Me.ITALIC_BTN.Name = "ITALIC_BTN"
        Me.ITALIC_BTN.Size = New System.Drawing.Size(60, 30)
        Me.ITALIC_BTN.TabIndex = 10
        Me.ITALIC_BTN.Text = "斜体"
        Me.ITALIC_BTN.UseVisualStyleBackColor = True
        '
        'ROMAN_BTN
        '
        Me.ROMAN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.ROMAN_BTN.Location = New System.Drawing.Point(763, 376)
        Me.ROMAN_BTN.Name = "ROMAN_BTN"
        Me.ROMAN_BTN.Size = New System.Drawing.Size(60, 30)
        Me.ROMAN_BTN.TabIndex = 9
        Me.ROMAN_BTN.Text = "ローマ"
        Me.ROMAN_BTN.UseVisualStyleBackColor = True
        '
        'SHITATSHUKI_BTN
        '
        Me.SHITATSHUKI_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHITATSHUKI_BTN.Location = New System.Drawing.Point(829, 340)
        Me.SHITATSHUKI_BTN.Name = "SHITATSHUKI_BTN"
        Me.SHITATSHUKI_BTN.Size = New System.Drawing.Size(60, 30)
        Me.SHITATSHUKI_BTN.TabIndex = 8
        Me.SHITATSHUKI_BTN.Text = "下付"
        Me.SHITATSHUKI_BTN.UseVisualStyleBackColor = True
        '
        'UETSUKI_BTN
        '
        Me.UETSUKI_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.UETSUKI_BTN.Location = New System.Drawing.Point(763, 340)
        Me.UETSUKI_BTN.Name = "UETSUKI_BTN"
        Me.UETSUKI_BTN.Size = New System.Drawing.Size(60, 30)
        Me.UETSUKI_BTN.TabIndex = 7
        Me.UETSUKI_BTN.Text = "上付"
        Me.UETSUKI_BTN.UseVisualStyleBackColor = True
        '
        'JIGNAME
        '
        Me.JIGNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.JIGNAME.Location = New System.Drawing.Point(365, 268)
        Me.JIGNAME.MaxLength = 25
        Me.JIGNAME.Name = "JIGNAME"
        Me.JIGNAME.Size = New System.Drawing.Size(392, 21)
        Me.JIGNAME.TabIndex = 4
        '
        'BUTSUNAME
        '
        Me.BUTSUNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.BUTSUNAME.Location = New System.Drawing.Point(189, 340)
        Me.BUTSUNAME.MaxLength = 1333
        Me.BUTSUNAME.Multiline = True
        Me.BUTSUNAME.Name = "BUTSUNAME"
        Me.BUTSUNAME.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BUTSUNAME.Size = New System.Drawing.Size(568, 89)
        Me.BUTSUNAME.TabIndex = 6
        '
        'SHANAINAME
        '
        Me.SHANAINAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHANAINAME.Location = New System.Drawing.Point(189, 233)
        Me.SHANAINAME.MaxLength = 60
        Me.SHANAINAME.Name = "SHANAINAME"
        Me.SHANAINAME.Size = New System.Drawing.Size(423, 21)
        Me.SHANAINAME.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label11.Location = New System.Drawing.Point(35, 343)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(148, 14)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "新規化学物質の名称* ："
        '
        'S_JIGYOBA_LBL
        '
        Me.S_JIGYOBA_LBL.AutoSize = True
        Me.S_JIGYOBA_LBL.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.S_JIGYOBA_LBL.Location = New System.Drawing.Point(77, 271)
        Me.S_JIGYOBA_LBL.Name = "S_JIGYOBA_LBL"
        Me.S_JIGYOBA_LBL.Size = New System.Drawing.Size(106, 14)
        Me.S_JIGYOBA_LBL.TabIndex = 24
        Me.S_JIGYOBA_LBL.Text = "事業場の名称* ："
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label13.Location = New System.Drawing.Point(74, 236)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(109, 14)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "社内登録名称* ："
        '
        'GPB_MOU_INFO
        '
        Me.GPB_MOU_INFO.Controls.Add(Me.FAXNO)
        Me.GPB_MOU_INFO.Controls.Add(Me.MAIL)
        Me.GPB_MOU_INFO.Controls.Add(Me.TEL)
        Me.GPB_MOU_INFO.Controls.Add(Me.SHIMEI)
        Me.GPB_MOU_INFO.Controls.Add(Me.BUSHO)
        Me.GPB_MOU_INFO.Controls.Add(Me.Label7)
        Me.GPB_MOU_INFO.Controls.Add(Me.Label6)
        Me.GPB_MOU_INFO.Controls.Add(Me.Label8)
        Me.GPB_MOU_INFO.Controls.Add(Me.Label9)
        Me.GPB_MOU_INFO.Controls.Add(Me.Label10)
        Me.GPB_MOU_INFO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GPB_MOU_INFO.Location = New System.Drawing.Point(257, 5)
        Me.GPB_MOU_INFO.Name = "GPB_MOU_INFO"
        Me.GPB_MOU_INFO.Size = New System.Drawing.Size(613, 133)
        Me.GPB_MOU_INFO.TabIndex = 1
        Me.GPB_MOU_INFO.TabStop = False
        Me.GPB_MOU_INFO.Text = "担当者"
        '
        'FAXNO
        '
        Me.FAXNO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.FAXNO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.FAXNO.Location = New System.Drawing.Point(418, 95)
        Me.FAXNO.MaxLength = 15
        Me.FAXNO.Name = "FAXNO"
        Me.FAXNO.ReadOnly = True
        Me.FAXNO.Size = New System.Drawing.Size(170, 21)
        Me.FAXNO.TabIndex = 4
        Me.FAXNO.TabStop = False
        '
        'MAIL
        '
        Me.MAIL.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MAIL.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.MAIL.Location = New System.Drawing.Point(418, 60)
        Me.MAIL.MaxLength = 80
        Me.MAIL.Name = "MAIL"
        Me.MAIL.ReadOnly = True
        Me.MAIL.Size = New System.Drawing.Size(170, 21)
        Me.MAIL.TabIndex = 2
        Me.MAIL.TabStop = False
        '
        'TEL
        '
        Me.TEL.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TEL.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.TEL.Location = New System.Drawing.Point(102, 95)
        Me.TEL.MaxLength = 21
        Me.TEL.Name = "TEL"
        Me.TEL.ReadOnly = True
        Me.TEL.Size = New System.Drawing.Size(170, 21)
        Me.TEL.TabIndex = 3
        Me.TEL.TabStop = False
        '
        'SHIMEI
        '
        Me.SHIMEI.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHIMEI.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SHIMEI.Location = New System.Drawing.Point(102, 60)
        Me.SHIMEI.MaxLength = 50
        Me.SHIMEI.Name = "SHIMEI"
        Me.SHIMEI.ReadOnly = True
        Me.SHIMEI.Size = New System.Drawing.Size(170, 21)
        Me.SHIMEI.TabIndex = 1
        Me.SHIMEI.TabStop = False
        '
        'BUSHO
        '
        Me.BUSHO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.BUSHO.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BUSHO.Location = New System.Drawing.Point(102, 25)
        Me.BUSHO.MaxLength = 100
        Me.BUSHO.Name = "BUSHO"
        Me.BUSHO.ReadOnly = True
        Me.BUSHO.Size = New System.Drawing.Size(399, 21)
        Me.BUSHO.TabIndex = 0
        Me.BUSHO.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(342, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 14)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "FAX番号 ："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(292, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 14)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "電子メールアドレス ："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(22, 98)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 14)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "電話番号 ："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(50, 63)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 14)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "氏名 ："
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(50, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 14)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "部署 ："
        '
        'GPB_MOU_HOUHOU
        '
        Me.GPB_MOU_HOUHOU.Controls.Add(Me.RDB_MOU_SEIYU)
        Me.GPB_MOU_HOUHOU.Controls.Add(Me.RDB_MOU_YUNYU)
        Me.GPB_MOU_HOUHOU.Controls.Add(Me.RDB_MOU_SEIZOU)
        Me.GPB_MOU_HOUHOU.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_MOU_HOUHOU.Location = New System.Drawing.Point(12, 5)
        Me.GPB_MOU_HOUHOU.Name = "GPB_MOU_HOUHOU"
        Me.GPB_MOU_HOUHOU.Size = New System.Drawing.Size(200, 133)
        Me.GPB_MOU_HOUHOU.TabIndex = 0
        Me.GPB_MOU_HOUHOU.TabStop = False
        Me.GPB_MOU_HOUHOU.Text = "申出方法"
        '
        'RDB_MOU_SEIYU
        '
        Me.RDB_MOU_SEIYU.AutoSize = True
        Me.RDB_MOU_SEIYU.Location = New System.Drawing.Point(50, 95)
        Me.RDB_MOU_SEIYU.Name = "RDB_MOU_SEIYU"
        Me.RDB_MOU_SEIYU.Size = New System.Drawing.Size(90, 18)
        Me.RDB_MOU_SEIYU.TabIndex = 2
        Me.RDB_MOU_SEIYU.Text = "製造と輸入"
        Me.RDB_MOU_SEIYU.UseVisualStyleBackColor = True
        '
        'RDB_MOU_YUNYU
        '
        Me.RDB_MOU_YUNYU.AutoSize = True
        Me.RDB_MOU_YUNYU.Location = New System.Drawing.Point(50, 60)
        Me.RDB_MOU_YUNYU.Name = "RDB_MOU_YUNYU"
        Me.RDB_MOU_YUNYU.Size = New System.Drawing.Size(76, 18)
        Me.RDB_MOU_YUNYU.TabIndex = 1
        Me.RDB_MOU_YUNYU.Text = "輸入のみ"
        Me.RDB_MOU_YUNYU.UseVisualStyleBackColor = True
        '
        'RDB_MOU_SEIZOU
        '
        Me.RDB_MOU_SEIZOU.AutoSize = True
        Me.RDB_MOU_SEIZOU.Checked = True
        Me.RDB_MOU_SEIZOU.Location = New System.Drawing.Point(50, 25)
        Me.RDB_MOU_SEIZOU.Name = "RDB_MOU_SEIZOU"
        Me.RDB_MOU_SEIZOU.Size = New System.Drawing.Size(76, 18)
        Me.RDB_MOU_SEIZOU.TabIndex = 0
        Me.RDB_MOU_SEIZOU.TabStop = True
        Me.RDB_MOU_SEIZOU.Text = "製造のみ"
        Me.RDB_MOU_SEIZOU.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(20, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "申出番号 ："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(320, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 14)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "社内番号* ："
        '
        'SHANAINO
        '
        Me.SHANAINO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHANAINO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.SHANAINO.Location = New System.Drawing.Point(407, 107)
        Me.SHANAINO.MaxLength = 8
        Me.SHANAINO.Name = "SHANAINO"
        Me.SHANAINO.Size = New System.Drawing.Size(206, 21)
        Me.SHANAINO.TabIndex = 3
        '
        'MOSHIDENO
        '
        Me.MOSHIDENO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MOSHIDENO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.MOSHIDENO.Location = New System.Drawing.Point(100, 107)
        Me.MOSHIDENO.MaxLength = 8
        Me.MOSHIDENO.Name = "MOSHIDENO"
        Me.MOSHIDENO.ReadOnly = True
        Me.MOSHIDENO.Size = New System.Drawing.Size(206, 21)
        Me.MOSHIDENO.TabIndex = 2
        Me.MOSHIDENO.TabStop = False
        '
        'RTN_BTN
        '
        Me.RTN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.RTN_BTN.Location = New System.Drawing.Point(826, 605)
        Me.RTN_BTN.Name = "RTN_BTN"
        Me.RTN_BTN.Size = New System.Drawing.Size(120, 40)
        Me.RTN_BTN.TabIndex = 7
        Me.RTN_BTN.Text = "戻る"
        Me.RTN_BTN.UseVisualStyleBackColor = True
        '
        'TOUROKU_BTN
        '
        Me.TOUROKU_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TOUROKU_BTN.Location = New System.Drawing.Point(701, 605)
        Me.TOUROKU_BTN.Name = "TOUROKU_BTN"
        Me.TOUROKU_BTN.Size = New System.Drawing.Size(120, 40)
        Me.TOUROKU_BTN.TabIndex = 6
        Me.TOUROKU_BTN.Text = "登録"
        Me.TOUROKU_BTN.UseVisualStyleBackColor = True
        '
        'SAVE_BTN
        '
        Me.SAVE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SAVE_BTN.Location = New System.Drawing.Point(575, 605)
        Me.SAVE_BTN.Name = "SAVE_BTN"
        Me.SAVE_BTN.Size = New System.Drawing.Size(120, 40)
        Me.SAVE_BTN.TabIndex = 5
        Me.SAVE_BTN.Text = "一時保存"
        Me.SAVE_BTN.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label43.Location = New System.Drawing.Point(23, 110)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(74, 14)
        Me.Label43.TabIndex = 25
        Me.Label43.Text = "申出番号 ："
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label44.Location = New System.Drawing.Point(320, 110)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(81, 14)
        Me.Label44.TabIndex = 26
        Me.Label44.Text = "社内番号* ："
        '
        'T_JIGYOBA_LBL
        '
        Me.T_JIGYOBA_LBL.AutoSize = True
        Me.T_JIGYOBA_LBL.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.T_JIGYOBA_LBL.Location = New System.Drawing.Point(84, 271)
        Me.T_JIGYOBA_LBL.Name = "T_JIGYOBA_LBL"
        Me.T_JIGYOBA_LBL.Size = New System.Drawing.Size(99, 14)
        Me.T_JIGYOBA_LBL.TabIndex = 40
        Me.T_JIGYOBA_LBL.Text = "事業場の名称 ："
        '
        'S_SYOZAICHI_LBL
        '
        Me.S_SYOZAICHI_LBL.AutoSize = True
        Me.S_SYOZAICHI_LBL.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.S_SYOZAICHI_LBL.Location = New System.Drawing.Point(116, 306)
        Me.S_SYOZAICHI_LBL.Name = "S_SYOZAICHI_LBL"
        Me.S_SYOZAICHI_LBL.Size = New System.Drawing.Size(67, 14)
        Me.S_SYOZAICHI_LBL.TabIndex = 41
        Me.S_SYOZAICHI_LBL.Text = "所在地* ："
        '
        'COL_M_KANPOKOJI_NUM
        '
        Me.COL_M_KANPOKOJI_NUM.HeaderText = "官報公示整理番号等"
        Me.COL_M_KANPOKOJI_NUM.MaxInputLength = 8
        Me.COL_M_KANPOKOJI_NUM.Name = "COL_M_KANPOKOJI_NUM"
        Me.COL_M_KANPOKOJI_NUM.Width = 150
        '
        'COL_M_KANPOKOJI_NAME
        '
        Me.COL_M_KANPOKOJI_NAME.HeaderText = "官報公示名称等"
        Me.COL_M_KANPOKOJI_NAME.MaxInputLength = 1333
        Me.COL_M_KANPOKOJI_NAME.Name = "COL_M_KANPOKOJI_NAME"
        Me.COL_M_KANPOKOJI_NAME.Width = 210
        '
        'COL_M_MINCONTENT
        '
        Me.COL_M_MINCONTENT.HeaderText = "最小値[%]"
        Me.COL_M_MINCONTENT.MaxInputLength = 6
        Me.COL_M_MINCONTENT.Name = "COL_M_MINCONTENT"
        Me.COL_M_MINCONTENT.Width = 80
        '
        'COL_M_MAXCONTENT
        '
        Me.COL_M_MAXCONTENT.HeaderText = "最大値[%]"
        Me.COL_M_MAXCONTENT.MaxInputLength = 6
        Me.COL_M_MAXCONTENT.Name = "COL_M_MAXCONTENT"
        Me.COL_M_MAXCONTENT.Width = 80
        '
        'COL_HENDO_FLG
        '
        Me.COL_HENDO_FLG.HeaderText = "変動比率フラグ"
        Me.COL_HENDO_FLG.Name = "COL_HENDO_FLG"
        Me.COL_HENDO_FLG.Visible = False
        '
        'MG008
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(984, 712)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.RTN_BTN)
        Me.Controls.Add(Me.TOUROKU_BTN)
        Me.Controls.Add(Me.SAVE_BTN)
        Me.Controls.Add(Me.MOSHIDENO)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SHANAINO)
        Me.Name = "MG008"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "申出書データ入力"
        Me.Controls.SetChildIndex(Me.SHANAINO, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.MOSHIDENO, 0)
        Me.Controls.SetChildIndex(Me.SAVE_BTN, 0)
        Me.Controls.SetChildIndex(Me.TOUROKU_BTN, 0)
        Me.Controls.SetChildIndex(Me.RTN_BTN, 0)
        Me.Controls.SetChildIndex(Me.Label43, 0)
        Me.Controls.SetChildIndex(Me.Label44, 0)
        Me.Panel1.ResumeLayout(False)
        Me.GPB_MOU_DATE_INPUT.ResumeLayout(False)
        Me.PNL_COMMON_2.ResumeLayout(False)
        Me.PNL_COMMON_2.PerformLayout()
        Me.GPB_SANKO.ResumeLayout(False)
        Me.GPB_SANKO.PerformLayout()
        Me.GPB_PAST_CHECK.ResumeLayout(False)
        Me.GPB_PAST_CHECK.PerformLayout()
        Me.GPB_ZEN_MOU_HOUHOU.ResumeLayout(False)
        Me.GPB_ZEN_MOU_HOUHOU.PerformLayout()
        Me.PNL_PROCESSNO.ResumeLayout(False)
        Me.PNL_PROCESSNO.PerformLayout()
        Me.PNL_ENROLLMENT.ResumeLayout(False)
        Me.PNL_POLYMER.ResumeLayout(False)
        Me.PNL_POLYMER.PerformLayout()
        Me.PNL_PRINCIPAL.ResumeLayout(False)
        Me.PNL_PRINCIPAL.PerformLayout()
        Me.PNL_MATERIAL.ResumeLayout(False)
        Me.PNL_MATERIAL.PerformLayout()
        Me.PNL_LOCNAME.ResumeLayout(False)
        Me.PNL_LOCNAME.PerformLayout()
        Me.PNL_MOSRYO.ResumeLayout(False)
        Me.PNL_MOSRYO.PerformLayout()
        Me.PNL_SOSEI.ResumeLayout(False)
        Me.PNL_SOSEI.PerformLayout()
        CType(Me.SEIBUN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PNL_SEIJYO.ResumeLayout(False)
        Me.PNL_SEIJYO.PerformLayout()
        Me.PNL_KOZOUSHIKI.ResumeLayout(False)
        Me.PNL_KOZOUSHIKI.PerformLayout()
        CType(Me.KOZOUSHIKI_PIC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PNL_COMMON.ResumeLayout(False)
        Me.PNL_COMMON.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GPB_MOU_INFO.ResumeLayout(False)
        Me.GPB_MOU_INFO.PerformLayout()
        Me.GPB_MOU_HOUHOU.ResumeLayout(False)
        Me.GPB_MOU_HOUHOU.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
