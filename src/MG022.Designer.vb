<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG022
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
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GPB_MOU_DATE_SAYS = New System.Windows.Forms.GroupBox()
        Me.KOZOUSHIKI_PIC = New System.Windows.Forms.PictureBox()
        Me.HOJINNAME = New System.Windows.Forms.TextBox()
        Me.GPB_SANKO = New System.Windows.Forms.GroupBox()
        Me.GPB_PAST_CHECK = New System.Windows.Forms.GroupBox()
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
        Me.URAGAKI_FILE = New System.Windows.Forms.LinkLabel()
        Me.URAGAKI_INPUT_BTN = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GPB_KOUCODE_INPUT = New System.Windows.Forms.GroupBox()
        Me.KOZOSHIKI = New Common.StructuralFormulaControl()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.LOCNAME = New System.Windows.Forms.TextBox()
        Me.YOTO = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.NENDO = New System.Windows.Forms.TextBox()
        Me.MOSRYO = New System.Windows.Forms.TextBox()
        Me.SOSEI = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.SEIJYO = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.JIGADDRESS = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ITALIC_BTN = New System.Windows.Forms.Button()
        Me.ALL_VIEW_BTN = New System.Windows.Forms.Button()
        Me.KOZOUSHKI_INPUT_BTN = New System.Windows.Forms.Button()
        Me.PREVIEW_BTN = New System.Windows.Forms.Button()
        Me.ROMAN_BTN = New System.Windows.Forms.Button()
        Me.SHITATSHUKI_BTN = New System.Windows.Forms.Button()
        Me.UETSUKI_BTN = New System.Windows.Forms.Button()
        Me.JIGNAME = New System.Windows.Forms.TextBox()
        Me.BUTSUNAME_P = New System.Windows.Forms.RichTextBox()
        Me.BUTSUNAME = New System.Windows.Forms.TextBox()
        Me.SHANAINAME = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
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
        Me.Label55 = New System.Windows.Forms.Label()
        Me.MOSHIDENO = New System.Windows.Forms.TextBox()
        Me.SHANAINO = New System.Windows.Forms.TextBox()
        Me.MOU_STATUS = New System.Windows.Forms.TextBox()
        Me.RTN_BTN = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.GPB_MOU_DATE_SAYS.SuspendLayout()
        CType(Me.KOZOUSHIKI_PIC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPB_SANKO.SuspendLayout()
        Me.GPB_PAST_CHECK.SuspendLayout()
        Me.GPB_ZEN_MOU_HOUHOU.SuspendLayout()
        Me.GPB_KOUCODE_INPUT.SuspendLayout()
        Me.GPB_MOU_INFO.SuspendLayout()
        Me.GPB_MOU_HOUHOU.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(96, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(154, 14)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "XXXXXXXXXXXXXXXXXXXXX"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(320, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 14)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "社内番号* ："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(20, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 14)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "申出番号 ："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(20, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 14)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "申出番号 ："
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label41.Location = New System.Drawing.Point(320, 110)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(81, 14)
        Me.Label41.TabIndex = 18
        Me.Label41.Text = "社内番号* ："
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.GPB_MOU_DATE_SAYS)
        Me.Panel1.Location = New System.Drawing.Point(23, 138)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(940, 445)
        Me.Panel1.TabIndex = 7
        '
        'GPB_MOU_DATE_SAYS
        '
        Me.GPB_MOU_DATE_SAYS.BackColor = System.Drawing.SystemColors.Control
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.KOZOUSHIKI_PIC)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.HOJINNAME)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.GPB_SANKO)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.URAGAKI_FILE)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.URAGAKI_INPUT_BTN)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label34)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.GPB_KOUCODE_INPUT)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label31)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.LOCNAME)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.YOTO)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label30)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label29)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.NENDO)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.MOSRYO)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.SOSEI)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label28)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label26)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label27)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label25)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label24)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.SEIJYO)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label23)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Panel2)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.JIGADDRESS)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label20)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.ITALIC_BTN)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.ALL_VIEW_BTN)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.KOZOUSHKI_INPUT_BTN)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.PREVIEW_BTN)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.ROMAN_BTN)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.SHITATSHUKI_BTN)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.UETSUKI_BTN)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.JIGNAME)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.BUTSUNAME_P)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.BUTSUNAME)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.SHANAINAME)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label11)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label12)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label22)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.Label13)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.GPB_MOU_INFO)
        Me.GPB_MOU_DATE_SAYS.Controls.Add(Me.GPB_MOU_HOUHOU)
        Me.GPB_MOU_DATE_SAYS.Location = New System.Drawing.Point(0, 0)
        Me.GPB_MOU_DATE_SAYS.Name = "GPB_MOU_DATE_SAYS"
        Me.GPB_MOU_DATE_SAYS.Size = New System.Drawing.Size(923, 1560)
        Me.GPB_MOU_DATE_SAYS.TabIndex = 7
        Me.GPB_MOU_DATE_SAYS.TabStop = False
        '
        'KOZOUSHIKI_PIC
        '
        Me.KOZOUSHIKI_PIC.Location = New System.Drawing.Point(197, 522)
        Me.KOZOUSHIKI_PIC.Name = "KOZOUSHIKI_PIC"
        Me.KOZOUSHIKI_PIC.Size = New System.Drawing.Size(569, 190)
        Me.KOZOUSHIKI_PIC.TabIndex = 0
        Me.KOZOUSHIKI_PIC.TabStop = False
        '
        'HOJINNAME
        '
        Me.HOJINNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.HOJINNAME.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HOJINNAME.Location = New System.Drawing.Point(197, 217)
        Me.HOJINNAME.MaxLength = 150
        Me.HOJINNAME.Name = "HOJINNAME"
        Me.HOJINNAME.ReadOnly = True
        Me.HOJINNAME.Size = New System.Drawing.Size(170, 21)
        Me.HOJINNAME.TabIndex = 19
        Me.HOJINNAME.TabStop = False
        '
        'GPB_SANKO
        '
        Me.GPB_SANKO.Controls.Add(Me.GPB_PAST_CHECK)
        Me.GPB_SANKO.Controls.Add(Me.SANKO)
        Me.GPB_SANKO.Controls.Add(Me.Label35)
        Me.GPB_SANKO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_SANKO.Location = New System.Drawing.Point(20, 1365)
        Me.GPB_SANKO.Name = "GPB_SANKO"
        Me.GPB_SANKO.Size = New System.Drawing.Size(882, 176)
        Me.GPB_SANKO.TabIndex = 40
        Me.GPB_SANKO.TabStop = False
        Me.GPB_SANKO.Text = "参考事項"
        '
        'GPB_PAST_CHECK
        '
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
        Me.GPB_PAST_CHECK.Size = New System.Drawing.Size(832, 101)
        Me.GPB_PAST_CHECK.TabIndex = 43
        Me.GPB_PAST_CHECK.TabStop = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label40.Location = New System.Drawing.Point(791, 54)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(19, 14)
        Me.Label40.TabIndex = 40
        Me.Label40.Text = "kg"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label39.Location = New System.Drawing.Point(647, 54)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(19, 14)
        Me.Label39.TabIndex = 40
        Me.Label39.Text = "kg"
        '
        'ZEN_JISSEKI
        '
        Me.ZEN_JISSEKI.Location = New System.Drawing.Point(683, 51)
        Me.ZEN_JISSEKI.Name = "ZEN_JISSEKI"
        Me.ZEN_JISSEKI.ReadOnly = True
        Me.ZEN_JISSEKI.Size = New System.Drawing.Size(102, 21)
        Me.ZEN_JISSEKI.TabIndex = 50
        Me.ZEN_JISSEKI.TabStop = False
        '
        'ZEN_KAKUNIN
        '
        Me.ZEN_KAKUNIN.Location = New System.Drawing.Point(539, 51)
        Me.ZEN_KAKUNIN.Name = "ZEN_KAKUNIN"
        Me.ZEN_KAKUNIN.ReadOnly = True
        Me.ZEN_KAKUNIN.Size = New System.Drawing.Size(102, 21)
        Me.ZEN_KAKUNIN.TabIndex = 49
        Me.ZEN_KAKUNIN.TabStop = False
        '
        'ZEN_UKENO
        '
        Me.ZEN_UKENO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ZEN_UKENO.Location = New System.Drawing.Point(400, 51)
        Me.ZEN_UKENO.MaxLength = 6
        Me.ZEN_UKENO.Name = "ZEN_UKENO"
        Me.ZEN_UKENO.ReadOnly = True
        Me.ZEN_UKENO.Size = New System.Drawing.Size(102, 21)
        Me.ZEN_UKENO.TabIndex = 48
        Me.ZEN_UKENO.TabStop = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(680, 34)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(116, 14)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "前年度の実績数量"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(536, 34)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(116, 14)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "前年度の確認数量"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(397, 34)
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
        Me.GPB_ZEN_MOU_HOUHOU.Size = New System.Drawing.Size(346, 62)
        Me.GPB_ZEN_MOU_HOUHOU.TabIndex = 44
        Me.GPB_ZEN_MOU_HOUHOU.TabStop = False
        Me.GPB_ZEN_MOU_HOUHOU.Text = "前年度の申出方法"
        '
        'RDB_ZEN_MOU_SEIYU
        '
        Me.RDB_ZEN_MOU_SEIYU.AutoSize = True
        Me.RDB_ZEN_MOU_SEIYU.Location = New System.Drawing.Point(210, 27)
        Me.RDB_ZEN_MOU_SEIYU.Name = "RDB_ZEN_MOU_SEIYU"
        Me.RDB_ZEN_MOU_SEIYU.Size = New System.Drawing.Size(90, 18)
        Me.RDB_ZEN_MOU_SEIYU.TabIndex = 47
        Me.RDB_ZEN_MOU_SEIYU.TabStop = True
        Me.RDB_ZEN_MOU_SEIYU.Text = "製造と輸入"
        Me.RDB_ZEN_MOU_SEIYU.UseVisualStyleBackColor = True
        '
        'RDB_ZEN_MOU_YUNYU
        '
        Me.RDB_ZEN_MOU_YUNYU.AutoSize = True
        Me.RDB_ZEN_MOU_YUNYU.Location = New System.Drawing.Point(110, 27)
        Me.RDB_ZEN_MOU_YUNYU.Name = "RDB_ZEN_MOU_YUNYU"
        Me.RDB_ZEN_MOU_YUNYU.Size = New System.Drawing.Size(53, 18)
        Me.RDB_ZEN_MOU_YUNYU.TabIndex = 46
        Me.RDB_ZEN_MOU_YUNYU.TabStop = True
        Me.RDB_ZEN_MOU_YUNYU.Text = "輸入"
        Me.RDB_ZEN_MOU_YUNYU.UseVisualStyleBackColor = True
        '
        'RDB_ZEN_MOU_SEIZOU
        '
        Me.RDB_ZEN_MOU_SEIZOU.AutoSize = True
        Me.RDB_ZEN_MOU_SEIZOU.Location = New System.Drawing.Point(15, 27)
        Me.RDB_ZEN_MOU_SEIZOU.Name = "RDB_ZEN_MOU_SEIZOU"
        Me.RDB_ZEN_MOU_SEIZOU.Size = New System.Drawing.Size(53, 18)
        Me.RDB_ZEN_MOU_SEIZOU.TabIndex = 45
        Me.RDB_ZEN_MOU_SEIZOU.TabStop = True
        Me.RDB_ZEN_MOU_SEIZOU.Text = "製造"
        Me.RDB_ZEN_MOU_SEIZOU.UseVisualStyleBackColor = True
        '
        'ZEN_KAJISSEKI
        '
        Me.ZEN_KAJISSEKI.AutoSize = True
        Me.ZEN_KAJISSEKI.Location = New System.Drawing.Point(20, 0)
        Me.ZEN_KAJISSEKI.Name = "ZEN_KAJISSEKI"
        Me.ZEN_KAJISSEKI.Size = New System.Drawing.Size(121, 18)
        Me.ZEN_KAJISSEKI.TabIndex = 42
        Me.ZEN_KAJISSEKI.TabStop = False
        Me.ZEN_KAJISSEKI.Text = "過去の確認内容"
        Me.ZEN_KAJISSEKI.UseVisualStyleBackColor = True
        '
        'SANKO
        '
        Me.SANKO.Location = New System.Drawing.Point(103, 25)
        Me.SANKO.MaxLength = 200
        Me.SANKO.Name = "SANKO"
        Me.SANKO.ReadOnly = True
        Me.SANKO.Size = New System.Drawing.Size(755, 21)
        Me.SANKO.TabIndex = 41
        Me.SANKO.TabStop = False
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
        'URAGAKI_FILE
        '
        Me.URAGAKI_FILE.AutoSize = True
        Me.URAGAKI_FILE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.URAGAKI_FILE.Location = New System.Drawing.Point(246, 1273)
        Me.URAGAKI_FILE.Name = "URAGAKI_FILE"
        Me.URAGAKI_FILE.Size = New System.Drawing.Size(0, 14)
        Me.URAGAKI_FILE.TabIndex = 39
        Me.URAGAKI_FILE.TabStop = True
        '
        'URAGAKI_INPUT_BTN
        '
        Me.URAGAKI_INPUT_BTN.Enabled = False
        Me.URAGAKI_INPUT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.URAGAKI_INPUT_BTN.Location = New System.Drawing.Point(111, 1260)
        Me.URAGAKI_INPUT_BTN.Name = "URAGAKI_INPUT_BTN"
        Me.URAGAKI_INPUT_BTN.Size = New System.Drawing.Size(120, 40)
        Me.URAGAKI_INPUT_BTN.TabIndex = 38
        Me.URAGAKI_INPUT_BTN.TabStop = False
        Me.URAGAKI_INPUT_BTN.Text = "添付ファイル取込"
        Me.URAGAKI_INPUT_BTN.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label34.Location = New System.Drawing.Point(17, 1273)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(84, 14)
        Me.Label34.TabIndex = 46
        Me.Label34.Text = "添付ファイル ："
        '
        'GPB_KOUCODE_INPUT
        '
        Me.GPB_KOUCODE_INPUT.Controls.Add(Me.KOZOSHIKI)
        Me.GPB_KOUCODE_INPUT.Controls.Add(Me.Label33)
        Me.GPB_KOUCODE_INPUT.Controls.Add(Me.Label32)
        Me.GPB_KOUCODE_INPUT.Location = New System.Drawing.Point(22, 1003)
        Me.GPB_KOUCODE_INPUT.Name = "GPB_KOUCODE_INPUT"
        Me.GPB_KOUCODE_INPUT.Size = New System.Drawing.Size(881, 247)
        Me.GPB_KOUCODE_INPUT.TabIndex = 37
        Me.GPB_KOUCODE_INPUT.TabStop = False
        '
        'KOZOSHIKI
        '
        Me.KOZOSHIKI.KozoCode = "#                      #"
        Me.KOZOSHIKI.KozoCode1 = ""
        Me.KOZOSHIKI.KozoCode10 = ""
        Me.KOZOSHIKI.KozoCode11 = ""
        Me.KOZOSHIKI.KozoCode12 = ""
        Me.KOZOSHIKI.KozoCode13 = ""
        Me.KOZOSHIKI.KozoCode14 = ""
        Me.KOZOSHIKI.KozoCode15 = ""
        Me.KOZOSHIKI.KozoCode16 = ""
        Me.KOZOSHIKI.KozoCode17 = ""
        Me.KOZOSHIKI.KozoCode18 = ""
        Me.KOZOSHIKI.KozoCode19 = ""
        Me.KOZOSHIKI.KozoCode2 = ""
        Me.KOZOSHIKI.KozoCode20 = ""
        Me.KOZOSHIKI.KozoCode21 = ""
        Me.KOZOSHIKI.KozoCode22 = ""
        Me.KOZOSHIKI.KozoCode23 = ""
        Me.KOZOSHIKI.KozoCode24 = ""
        Me.KOZOSHIKI.KozoCode3 = ""
        Me.KOZOSHIKI.KozoCode4 = ""
        Me.KOZOSHIKI.KozoCode5 = ""
        Me.KOZOSHIKI.KozoCode6 = ""
        Me.KOZOSHIKI.KozoCode7 = ""
        Me.KOZOSHIKI.KozoCode8 = ""
        Me.KOZOSHIKI.KozoCode9 = ""
        Me.KOZOSHIKI.Location = New System.Drawing.Point(44, 39)
        Me.KOZOSHIKI.Margin = New System.Windows.Forms.Padding(4)
        Me.KOZOSHIKI.Name = "KOZOSHIKI"
        Me.KOZOSHIKI.Size = New System.Drawing.Size(818, 202)
        Me.KOZOSHIKI.TabIndex = 46
        Me.KOZOSHIKI.YotoCode1 = ""
        Me.KOZOSHIKI.YotoCode2 = ""
        Me.KOZOSHIKI.YotoCode3 = ""
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label33.Location = New System.Drawing.Point(723, 22)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(66, 14)
        Me.Label33.TabIndex = 45
        Me.Label33.Text = "用途コード"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label32.Location = New System.Drawing.Point(28, 22)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(66, 14)
        Me.Label32.TabIndex = 45
        Me.Label32.Text = "構造コード"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label31.Location = New System.Drawing.Point(17, 984)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(105, 14)
        Me.Label31.TabIndex = 44
        Me.Label31.Text = "構造コード入力 ："
        '
        'LOCNAME
        '
        Me.LOCNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.LOCNAME.Location = New System.Drawing.Point(197, 940)
        Me.LOCNAME.MaxLength = 50
        Me.LOCNAME.Name = "LOCNAME"
        Me.LOCNAME.ReadOnly = True
        Me.LOCNAME.Size = New System.Drawing.Size(569, 21)
        Me.LOCNAME.TabIndex = 36
        Me.LOCNAME.TabStop = False
        '
        'YOTO
        '
        Me.YOTO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.YOTO.Location = New System.Drawing.Point(197, 881)
        Me.YOTO.MaxLength = 50
        Me.YOTO.Name = "YOTO"
        Me.YOTO.ReadOnly = True
        Me.YOTO.Size = New System.Drawing.Size(569, 21)
        Me.YOTO.TabIndex = 35
        Me.YOTO.TabStop = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label30.Location = New System.Drawing.Point(43, 921)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(582, 14)
        Me.Label30.TabIndex = 41
        Me.Label30.Text = "新規化学物質を輸入しようとする場合にあっては、当該新規化学物質が製造される国名または地域名 ："
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label29.Location = New System.Drawing.Point(43, 884)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(148, 14)
        Me.Label29.TabIndex = 41
        Me.Label29.Text = "新規化学物質の用途* ："
        '
        'NENDO
        '
        Me.NENDO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.NENDO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.NENDO.Location = New System.Drawing.Point(596, 843)
        Me.NENDO.MaxLength = 4
        Me.NENDO.Name = "NENDO"
        Me.NENDO.ReadOnly = True
        Me.NENDO.Size = New System.Drawing.Size(122, 21)
        Me.NENDO.TabIndex = 34
        Me.NENDO.TabStop = False
        '
        'MOSRYO
        '
        Me.MOSRYO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MOSRYO.Location = New System.Drawing.Point(197, 843)
        Me.MOSRYO.Name = "MOSRYO"
        Me.MOSRYO.ReadOnly = True
        Me.MOSRYO.Size = New System.Drawing.Size(181, 21)
        Me.MOSRYO.TabIndex = 33
        Me.MOSRYO.TabStop = False
        '
        'SOSEI
        '
        Me.SOSEI.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SOSEI.Location = New System.Drawing.Point(197, 786)
        Me.SOSEI.MaxLength = 1500
        Me.SOSEI.Multiline = True
        Me.SOSEI.Name = "SOSEI"
        Me.SOSEI.ReadOnly = True
        Me.SOSEI.Size = New System.Drawing.Size(569, 42)
        Me.SOSEI.TabIndex = 32
        Me.SOSEI.TabStop = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label28.Location = New System.Drawing.Point(722, 846)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(35, 14)
        Me.Label28.TabIndex = 39
        Me.Label28.Text = "年度"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label26.Location = New System.Drawing.Point(381, 846)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(19, 14)
        Me.Label26.TabIndex = 39
        Me.Label26.Text = "kg"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label27.Location = New System.Drawing.Point(422, 846)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(168, 14)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "確認を受けようとする年度* ："
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label25.Location = New System.Drawing.Point(110, 846)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(81, 14)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "申出数量* ："
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label24.Location = New System.Drawing.Point(110, 791)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(81, 14)
        Me.Label24.TabIndex = 39
        Me.Label24.Text = "成分組成* ："
        '
        'SEIJYO
        '
        Me.SEIJYO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SEIJYO.Location = New System.Drawing.Point(197, 729)
        Me.SEIJYO.MaxLength = 200
        Me.SEIJYO.Multiline = True
        Me.SEIJYO.Name = "SEIJYO"
        Me.SEIJYO.ReadOnly = True
        Me.SEIJYO.Size = New System.Drawing.Size(569, 42)
        Me.SEIJYO.TabIndex = 31
        Me.SEIJYO.TabStop = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label23.Location = New System.Drawing.Point(68, 732)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(123, 28)
        Me.Label23.TabIndex = 37
        Me.Label23.Text = "新規化学物質の" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "物理化学的性状* ："
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(197, 522)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(569, 190)
        Me.Panel2.TabIndex = 36
        '
        'JIGADDRESS
        '
        Me.JIGADDRESS.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.JIGADDRESS.Location = New System.Drawing.Point(197, 252)
        Me.JIGADDRESS.MaxLength = 50
        Me.JIGADDRESS.Name = "JIGADDRESS"
        Me.JIGADDRESS.ReadOnly = True
        Me.JIGADDRESS.Size = New System.Drawing.Size(568, 21)
        Me.JIGADDRESS.TabIndex = 21
        Me.JIGADDRESS.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label20.Location = New System.Drawing.Point(124, 255)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(67, 14)
        Me.Label20.TabIndex = 34
        Me.Label20.Text = "所在地* ："
        '
        'ITALIC_BTN
        '
        Me.ITALIC_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.ITALIC_BTN.Location = New System.Drawing.Point(837, 325)
        Me.ITALIC_BTN.Name = "ITALIC_BTN"
        Me.ITALIC_BTN.Size = New System.Drawing.Size(60, 30)
        Me.ITALIC_BTN.TabIndex = 26
        Me.ITALIC_BTN.TabStop = False
        Me.ITALIC_BTN.Text = "斜体"
        Me.ITALIC_BTN.UseVisualStyleBackColor = True
        '
        'ALL_VIEW_BTN
        '
        Me.ALL_VIEW_BTN.Enabled = False
        Me.ALL_VIEW_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.ALL_VIEW_BTN.Location = New System.Drawing.Point(772, 672)
        Me.ALL_VIEW_BTN.Name = "ALL_VIEW_BTN"
        Me.ALL_VIEW_BTN.Size = New System.Drawing.Size(120, 40)
        Me.ALL_VIEW_BTN.TabIndex = 30
        Me.ALL_VIEW_BTN.Text = "画面全体で表示"
        Me.ALL_VIEW_BTN.UseVisualStyleBackColor = True
        '
        'KOZOUSHKI_INPUT_BTN
        '
        Me.KOZOUSHKI_INPUT_BTN.Enabled = False
        Me.KOZOUSHKI_INPUT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.KOZOUSHKI_INPUT_BTN.Location = New System.Drawing.Point(772, 626)
        Me.KOZOUSHKI_INPUT_BTN.Name = "KOZOUSHKI_INPUT_BTN"
        Me.KOZOUSHKI_INPUT_BTN.Size = New System.Drawing.Size(120, 40)
        Me.KOZOUSHKI_INPUT_BTN.TabIndex = 29
        Me.KOZOUSHKI_INPUT_BTN.TabStop = False
        Me.KOZOUSHKI_INPUT_BTN.Text = "構造式取込"
        Me.KOZOUSHKI_INPUT_BTN.UseVisualStyleBackColor = True
        '
        'PREVIEW_BTN
        '
        Me.PREVIEW_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.PREVIEW_BTN.Location = New System.Drawing.Point(771, 434)
        Me.PREVIEW_BTN.Name = "PREVIEW_BTN"
        Me.PREVIEW_BTN.Size = New System.Drawing.Size(90, 40)
        Me.PREVIEW_BTN.TabIndex = 28
        Me.PREVIEW_BTN.Text = "プレビュー"
        Me.PREVIEW_BTN.UseVisualStyleBackColor = True
        '
        'ROMAN_BTN
        '
        Me.ROMAN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.ROMAN_BTN.Location = New System.Drawing.Point(771, 325)
        Me.ROMAN_BTN.Name = "ROMAN_BTN"
        Me.ROMAN_BTN.Size = New System.Drawing.Size(60, 30)
        Me.ROMAN_BTN.TabIndex = 25
        Me.ROMAN_BTN.TabStop = False
        Me.ROMAN_BTN.Text = "ローマ"
        Me.ROMAN_BTN.UseVisualStyleBackColor = True
        '
        'SHITATSHUKI_BTN
        '
        Me.SHITATSHUKI_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHITATSHUKI_BTN.Location = New System.Drawing.Point(837, 289)
        Me.SHITATSHUKI_BTN.Name = "SHITATSHUKI_BTN"
        Me.SHITATSHUKI_BTN.Size = New System.Drawing.Size(60, 30)
        Me.SHITATSHUKI_BTN.TabIndex = 24
        Me.SHITATSHUKI_BTN.TabStop = False
        Me.SHITATSHUKI_BTN.Text = "下付"
        Me.SHITATSHUKI_BTN.UseVisualStyleBackColor = True
        '
        'UETSUKI_BTN
        '
        Me.UETSUKI_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.UETSUKI_BTN.Location = New System.Drawing.Point(771, 289)
        Me.UETSUKI_BTN.Name = "UETSUKI_BTN"
        Me.UETSUKI_BTN.Size = New System.Drawing.Size(60, 30)
        Me.UETSUKI_BTN.TabIndex = 23
        Me.UETSUKI_BTN.TabStop = False
        Me.UETSUKI_BTN.Text = "上付"
        Me.UETSUKI_BTN.UseVisualStyleBackColor = True
        '
        'JIGNAME
        '
        Me.JIGNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.JIGNAME.Location = New System.Drawing.Point(373, 217)
        Me.JIGNAME.MaxLength = 25
        Me.JIGNAME.Name = "JIGNAME"
        Me.JIGNAME.ReadOnly = True
        Me.JIGNAME.Size = New System.Drawing.Size(392, 21)
        Me.JIGNAME.TabIndex = 47
        Me.JIGNAME.TabStop = False
        '
        'BUTSUNAME_P
        '
        Me.BUTSUNAME_P.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.BUTSUNAME_P.Location = New System.Drawing.Point(197, 393)
        Me.BUTSUNAME_P.MaxLength = 1500
        Me.BUTSUNAME_P.Name = "BUTSUNAME_P"
        Me.BUTSUNAME_P.ReadOnly = True
        Me.BUTSUNAME_P.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.BUTSUNAME_P.Size = New System.Drawing.Size(568, 81)
        Me.BUTSUNAME_P.TabIndex = 27
        Me.BUTSUNAME_P.TabStop = False
        Me.BUTSUNAME_P.Text = ""
        '
        'BUTSUNAME
        '
        Me.BUTSUNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.BUTSUNAME.Location = New System.Drawing.Point(197, 289)
        Me.BUTSUNAME.MaxLength = 1500
        Me.BUTSUNAME.Multiline = True
        Me.BUTSUNAME.Name = "BUTSUNAME"
        Me.BUTSUNAME.ReadOnly = True
        Me.BUTSUNAME.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BUTSUNAME.Size = New System.Drawing.Size(568, 89)
        Me.BUTSUNAME.TabIndex = 22
        Me.BUTSUNAME.TabStop = False
        '
        'SHANAINAME
        '
        Me.SHANAINAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHANAINAME.Location = New System.Drawing.Point(197, 182)
        Me.SHANAINAME.MaxLength = 60
        Me.SHANAINAME.Name = "SHANAINAME"
        Me.SHANAINAME.ReadOnly = True
        Me.SHANAINAME.Size = New System.Drawing.Size(423, 21)
        Me.SHANAINAME.TabIndex = 18
        Me.SHANAINAME.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label11.Location = New System.Drawing.Point(43, 292)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(148, 14)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "新規化学物質の名称* ："
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label12.Location = New System.Drawing.Point(85, 220)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(106, 14)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "事業場の名称* ："
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label22.Location = New System.Drawing.Point(17, 496)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(475, 14)
        Me.Label22.TabIndex = 25
        Me.Label22.Text = "新規化学物質の構造式または示性式（いずれも不明な場合は、その製法の概略）* ："
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label13.Location = New System.Drawing.Point(82, 185)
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
        Me.GPB_MOU_INFO.Location = New System.Drawing.Point(265, 20)
        Me.GPB_MOU_INFO.Name = "GPB_MOU_INFO"
        Me.GPB_MOU_INFO.Size = New System.Drawing.Size(613, 133)
        Me.GPB_MOU_INFO.TabIndex = 12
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
        Me.FAXNO.TabIndex = 0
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
        Me.MAIL.TabIndex = 1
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
        Me.TEL.TabIndex = 2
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
        Me.SHIMEI.TabIndex = 3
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
        Me.BUSHO.TabIndex = 4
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
        Me.GPB_MOU_HOUHOU.Location = New System.Drawing.Point(20, 20)
        Me.GPB_MOU_HOUHOU.Name = "GPB_MOU_HOUHOU"
        Me.GPB_MOU_HOUHOU.Size = New System.Drawing.Size(200, 133)
        Me.GPB_MOU_HOUHOU.TabIndex = 8
        Me.GPB_MOU_HOUHOU.TabStop = False
        Me.GPB_MOU_HOUHOU.Text = "申出方法"
        '
        'RDB_MOU_SEIYU
        '
        Me.RDB_MOU_SEIYU.AutoSize = True
        Me.RDB_MOU_SEIYU.Location = New System.Drawing.Point(50, 95)
        Me.RDB_MOU_SEIYU.Name = "RDB_MOU_SEIYU"
        Me.RDB_MOU_SEIYU.Size = New System.Drawing.Size(90, 18)
        Me.RDB_MOU_SEIYU.TabIndex = 11
        Me.RDB_MOU_SEIYU.Text = "製造と輸入"
        Me.RDB_MOU_SEIYU.UseVisualStyleBackColor = True
        '
        'RDB_MOU_YUNYU
        '
        Me.RDB_MOU_YUNYU.AutoSize = True
        Me.RDB_MOU_YUNYU.Location = New System.Drawing.Point(50, 60)
        Me.RDB_MOU_YUNYU.Name = "RDB_MOU_YUNYU"
        Me.RDB_MOU_YUNYU.Size = New System.Drawing.Size(76, 18)
        Me.RDB_MOU_YUNYU.TabIndex = 10
        Me.RDB_MOU_YUNYU.TabStop = True
        Me.RDB_MOU_YUNYU.Text = "輸入のみ"
        Me.RDB_MOU_YUNYU.UseVisualStyleBackColor = True
        '
        'RDB_MOU_SEIZOU
        '
        Me.RDB_MOU_SEIZOU.AutoSize = True
        Me.RDB_MOU_SEIZOU.Location = New System.Drawing.Point(50, 25)
        Me.RDB_MOU_SEIZOU.Name = "RDB_MOU_SEIZOU"
        Me.RDB_MOU_SEIZOU.Size = New System.Drawing.Size(76, 18)
        Me.RDB_MOU_SEIZOU.TabIndex = 9
        Me.RDB_MOU_SEIZOU.TabStop = True
        Me.RDB_MOU_SEIZOU.Text = "製造のみ"
        Me.RDB_MOU_SEIZOU.UseVisualStyleBackColor = True
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label55.Location = New System.Drawing.Point(677, 110)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(74, 14)
        Me.Label55.TabIndex = 18
        Me.Label55.Text = "申出状況 ："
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
        Me.MOSHIDENO.TabIndex = 4
        Me.MOSHIDENO.TabStop = False
        '
        'SHANAINO
        '
        Me.SHANAINO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHANAINO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.SHANAINO.Location = New System.Drawing.Point(407, 107)
        Me.SHANAINO.MaxLength = 8
        Me.SHANAINO.Name = "SHANAINO"
        Me.SHANAINO.ReadOnly = True
        Me.SHANAINO.Size = New System.Drawing.Size(206, 21)
        Me.SHANAINO.TabIndex = 5
        Me.SHANAINO.TabStop = False
        '
        'MOU_STATUS
        '
        Me.MOU_STATUS.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MOU_STATUS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MOU_STATUS.Location = New System.Drawing.Point(757, 107)
        Me.MOU_STATUS.MaxLength = 4
        Me.MOU_STATUS.Name = "MOU_STATUS"
        Me.MOU_STATUS.ReadOnly = True
        Me.MOU_STATUS.Size = New System.Drawing.Size(206, 21)
        Me.MOU_STATUS.TabIndex = 6
        Me.MOU_STATUS.TabStop = False
        '
        'RTN_BTN
        '
        Me.RTN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.RTN_BTN.Location = New System.Drawing.Point(826, 605)
        Me.RTN_BTN.Name = "RTN_BTN"
        Me.RTN_BTN.Size = New System.Drawing.Size(120, 40)
        Me.RTN_BTN.TabIndex = 56
        Me.RTN_BTN.Text = "戻る"
        Me.RTN_BTN.UseVisualStyleBackColor = True
        '
        'MG022
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(984, 712)
        Me.Controls.Add(Me.RTN_BTN)
        Me.Controls.Add(Me.SHANAINO)
        Me.Controls.Add(Me.MOU_STATUS)
        Me.Controls.Add(Me.MOSHIDENO)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label55)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.Label2)
        Me.Name = "MG022"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "申出書データ表示"
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label41, 0)
        Me.Controls.SetChildIndex(Me.Label55, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.MOSHIDENO, 0)
        Me.Controls.SetChildIndex(Me.MOU_STATUS, 0)
        Me.Controls.SetChildIndex(Me.SHANAINO, 0)
        Me.Controls.SetChildIndex(Me.RTN_BTN, 0)
        Me.Panel1.ResumeLayout(False)
        Me.GPB_MOU_DATE_SAYS.ResumeLayout(False)
        Me.GPB_MOU_DATE_SAYS.PerformLayout()
        CType(Me.KOZOUSHIKI_PIC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPB_SANKO.ResumeLayout(False)
        Me.GPB_SANKO.PerformLayout()
        Me.GPB_PAST_CHECK.ResumeLayout(False)
        Me.GPB_PAST_CHECK.PerformLayout()
        Me.GPB_ZEN_MOU_HOUHOU.ResumeLayout(False)
        Me.GPB_ZEN_MOU_HOUHOU.PerformLayout()
        Me.GPB_KOUCODE_INPUT.ResumeLayout(False)
        Me.GPB_KOUCODE_INPUT.PerformLayout()
        Me.GPB_MOU_INFO.ResumeLayout(False)
        Me.GPB_MOU_INFO.PerformLayout()
        Me.GPB_MOU_HOUHOU.ResumeLayout(False)
        Me.GPB_MOU_HOUHOU.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GPB_MOU_DATE_SAYS As System.Windows.Forms.GroupBox
    Friend WithEvents KOZOUSHIKI_PIC As System.Windows.Forms.PictureBox
    Friend WithEvents HOJINNAME As System.Windows.Forms.TextBox
    Friend WithEvents GPB_SANKO As System.Windows.Forms.GroupBox
    Friend WithEvents GPB_PAST_CHECK As System.Windows.Forms.GroupBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents ZEN_JISSEKI As System.Windows.Forms.TextBox
    Friend WithEvents ZEN_KAKUNIN As System.Windows.Forms.TextBox
    Friend WithEvents ZEN_UKENO As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents GPB_ZEN_MOU_HOUHOU As System.Windows.Forms.GroupBox
    Friend WithEvents RDB_ZEN_MOU_SEIYU As System.Windows.Forms.RadioButton
    Friend WithEvents RDB_ZEN_MOU_YUNYU As System.Windows.Forms.RadioButton
    Friend WithEvents RDB_ZEN_MOU_SEIZOU As System.Windows.Forms.RadioButton
    Friend WithEvents ZEN_KAJISSEKI As System.Windows.Forms.CheckBox
    Friend WithEvents SANKO As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents URAGAKI_FILE As System.Windows.Forms.LinkLabel
    Friend WithEvents URAGAKI_INPUT_BTN As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents GPB_KOUCODE_INPUT As System.Windows.Forms.GroupBox
    Friend WithEvents KOZOSHIKI As Common.StructuralFormulaControl
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents LOCNAME As System.Windows.Forms.TextBox
    Friend WithEvents YOTO As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents NENDO As System.Windows.Forms.TextBox
    Friend WithEvents MOSRYO As System.Windows.Forms.TextBox
    Friend WithEvents SOSEI As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents SEIJYO As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents JIGADDRESS As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ITALIC_BTN As System.Windows.Forms.Button
    Friend WithEvents ALL_VIEW_BTN As System.Windows.Forms.Button
    Friend WithEvents KOZOUSHKI_INPUT_BTN As System.Windows.Forms.Button
    Friend WithEvents PREVIEW_BTN As System.Windows.Forms.Button
    Friend WithEvents ROMAN_BTN As System.Windows.Forms.Button
    Friend WithEvents SHITATSHUKI_BTN As System.Windows.Forms.Button
    Friend WithEvents UETSUKI_BTN As System.Windows.Forms.Button
    Friend WithEvents JIGNAME As System.Windows.Forms.TextBox
    Friend WithEvents BUTSUNAME_P As System.Windows.Forms.RichTextBox
    Friend WithEvents BUTSUNAME As System.Windows.Forms.TextBox
    Friend WithEvents SHANAINAME As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GPB_MOU_INFO As System.Windows.Forms.GroupBox
    Friend WithEvents FAXNO As System.Windows.Forms.TextBox
    Friend WithEvents MAIL As System.Windows.Forms.TextBox
    Friend WithEvents TEL As System.Windows.Forms.TextBox
    Friend WithEvents SHIMEI As System.Windows.Forms.TextBox
    Friend WithEvents BUSHO As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GPB_MOU_HOUHOU As System.Windows.Forms.GroupBox
    Friend WithEvents RDB_MOU_SEIYU As System.Windows.Forms.RadioButton
    Friend WithEvents RDB_MOU_YUNYU As System.Windows.Forms.RadioButton
    Friend WithEvents RDB_MOU_SEIZOU As System.Windows.Forms.RadioButton
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents MOSHIDENO As System.Windows.Forms.TextBox
    Friend WithEvents SHANAINO As System.Windows.Forms.TextBox
    Friend WithEvents MOU_STATUS As System.Windows.Forms.TextBox
    Friend WithEvents RTN_BTN As System.Windows.Forms.Button
End Class
