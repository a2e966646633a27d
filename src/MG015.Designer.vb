<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG015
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
        Me.SYORIKEKKA = New System.Windows.Forms.ComboBox()
        Me.DGV_MOU_INFO = New System.Windows.Forms.DataGridView()
        Me.M_SELECT = New Common.DataGridViewRadioButtonColumn()
        Me.M_SHANAINO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_SHANAINAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_MOSHIDENO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_UKENO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_SYORIKEKKA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_KAKUNINN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.M_KAKUNINKANKYO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HDN_SYORIKEKKA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HDN_MOSRYO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HDN_SEKOU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.INPUTKEKKA = New System.Windows.Forms.TextBox()
        Me.RTN_BTN = New System.Windows.Forms.Button()
        Me.ERR_MODIFY_BTN = New System.Windows.Forms.Button()
        Me.INPUT_BTN = New System.Windows.Forms.Button()
        Me.FILE_OUT_BTN = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SEKOU = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.JYUSINTIME = New System.Windows.Forms.TextBox()
        Me.NENGETSU = New System.Windows.Forms.TextBox()
        Me.HOJINNO = New System.Windows.Forms.TextBox()
        Me.HOJINNAME = New System.Windows.Forms.TextBox()
        Me.SHANAINAME = New System.Windows.Forms.TextBox()
        CType(Me.DGV_MOU_INFO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(34, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "受信時刻 ："
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(35, 134)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 14)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "法人番号 ："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(34, 161)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 14)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "処理結果 ："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(498, 106)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 14)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "申出年月 ："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(512, 134)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 14)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "法人名 ："
        '
        'SYORIKEKKA
        '
        Me.SYORIKEKKA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SYORIKEKKA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SYORIKEKKA.FormattingEnabled = True
        Me.SYORIKEKKA.Location = New System.Drawing.Point(114, 159)
        Me.SYORIKEKKA.MaxLength = 9
        Me.SYORIKEKKA.Name = "SYORIKEKKA"
        Me.SYORIKEKKA.Size = New System.Drawing.Size(174, 20)
        Me.SYORIKEKKA.TabIndex = 8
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
        Me.DGV_MOU_INFO.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.M_SELECT, Me.M_SHANAINO, Me.M_SHANAINAME, Me.M_MOSHIDENO, Me.M_UKENO, Me.M_SYORIKEKKA, Me.M_KAKUNINN, Me.M_KAKUNINKANKYO, Me.HDN_SYORIKEKKA, Me.HDN_MOSRYO, Me.HDN_SEKOU})
        Me.DGV_MOU_INFO.Cursor = System.Windows.Forms.Cursors.Default
        Me.DGV_MOU_INFO.Location = New System.Drawing.Point(23, 189)
        Me.DGV_MOU_INFO.Name = "DGV_MOU_INFO"
        Me.DGV_MOU_INFO.RowTemplate.Height = 21
        Me.DGV_MOU_INFO.Size = New System.Drawing.Size(935, 153)
        Me.DGV_MOU_INFO.TabIndex = 9
        '
        'M_SELECT
        '
        Me.M_SELECT.DataPropertyName = "M_SELECT"
        Me.M_SELECT.GroupName = Nothing
        Me.M_SELECT.HeaderText = ""
        Me.M_SELECT.Name = "M_SELECT"
        Me.M_SELECT.Width = 60
        '
        'M_SHANAINO
        '
        Me.M_SHANAINO.DataPropertyName = "M_SHANAINO"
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
        Me.M_UKENO.Width = 125
        '
        'M_SYORIKEKKA
        '
        Me.M_SYORIKEKKA.DataPropertyName = "M_SYORIKEKKA"
        Me.M_SYORIKEKKA.HeaderText = "処理結果"
        Me.M_SYORIKEKKA.MaxInputLength = 300
        Me.M_SYORIKEKKA.Name = "M_SYORIKEKKA"
        Me.M_SYORIKEKKA.ReadOnly = True
        Me.M_SYORIKEKKA.Width = 110
        '
        'M_KAKUNINN
        '
        Me.M_KAKUNINN.DataPropertyName = "M_KAKUNINN"
        Me.M_KAKUNINN.HeaderText = "確認数量"
        Me.M_KAKUNINN.Name = "M_KAKUNINN"
        Me.M_KAKUNINN.ReadOnly = True
        Me.M_KAKUNINN.Width = 112
        '
        'M_KAKUNINKANKYO
        '
        Me.M_KAKUNINKANKYO.DataPropertyName = "M_KAKUNINKANKYO"
        Me.M_KAKUNINKANKYO.HeaderText = "確認環境排出数量"
        Me.M_KAKUNINKANKYO.Name = "M_KAKUNINKANKYO"
        Me.M_KAKUNINKANKYO.ReadOnly = True
        Me.M_KAKUNINKANKYO.Width = 112
        '
        'HDN_SYORIKEKKA
        '
        Me.HDN_SYORIKEKKA.DataPropertyName = "HDN_SYORIKEKKA"
        Me.HDN_SYORIKEKKA.HeaderText = "HDN_SYORIKEKKA"
        Me.HDN_SYORIKEKKA.Name = "HDN_SYORIKEKKA"
        Me.HDN_SYORIKEKKA.Visible = False
        '
        'HDN_MOSRYO
        '
        Me.HDN_MOSRYO.DataPropertyName = "HDN_MOSRYO"
        Me.HDN_MOSRYO.HeaderText = "HDN_MOSRYO"
        Me.HDN_MOSRYO.Name = "HDN_MOSRYO"
        Me.HDN_MOSRYO.Visible = False
        '
        'HDN_SEKOU
        '
        Me.HDN_SEKOU.DataPropertyName = "HDN_SEKOU"
        Me.HDN_SEKOU.HeaderText = "HDN_SEKOU"
        Me.HDN_SEKOU.Name = "HDN_SEKOU"
        Me.HDN_SEKOU.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(35, 353)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 14)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "選択中データ ："
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(34, 522)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 14)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "取込結果 ："
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.INPUTKEKKA)
        Me.Panel1.Location = New System.Drawing.Point(23, 539)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(935, 67)
        Me.Panel1.TabIndex = 12
        '
        'INPUTKEKKA
        '
        Me.INPUTKEKKA.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.INPUTKEKKA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.INPUTKEKKA.Location = New System.Drawing.Point(0, 0)
        Me.INPUTKEKKA.MaxLength = 10000
        Me.INPUTKEKKA.Multiline = True
        Me.INPUTKEKKA.Name = "INPUTKEKKA"
        Me.INPUTKEKKA.ReadOnly = True
        Me.INPUTKEKKA.Size = New System.Drawing.Size(915, 2000)
        Me.INPUTKEKKA.TabIndex = 12
        Me.INPUTKEKKA.TabStop = False
        '
        'RTN_BTN
        '
        Me.RTN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RTN_BTN.Location = New System.Drawing.Point(838, 614)
        Me.RTN_BTN.Name = "RTN_BTN"
        Me.RTN_BTN.Size = New System.Drawing.Size(120, 40)
        Me.RTN_BTN.TabIndex = 16
        Me.RTN_BTN.Text = "戻る"
        Me.RTN_BTN.UseVisualStyleBackColor = True
        '
        'ERR_MODIFY_BTN
        '
        Me.ERR_MODIFY_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ERR_MODIFY_BTN.Location = New System.Drawing.Point(712, 614)
        Me.ERR_MODIFY_BTN.Name = "ERR_MODIFY_BTN"
        Me.ERR_MODIFY_BTN.Size = New System.Drawing.Size(120, 40)
        Me.ERR_MODIFY_BTN.TabIndex = 15
        Me.ERR_MODIFY_BTN.Text = "エラー修正"
        Me.ERR_MODIFY_BTN.UseVisualStyleBackColor = True
        '
        'INPUT_BTN
        '
        Me.INPUT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INPUT_BTN.Location = New System.Drawing.Point(586, 614)
        Me.INPUT_BTN.Name = "INPUT_BTN"
        Me.INPUT_BTN.Size = New System.Drawing.Size(120, 40)
        Me.INPUT_BTN.TabIndex = 14
        Me.INPUT_BTN.Text = "取込"
        Me.INPUT_BTN.UseVisualStyleBackColor = True
        '
        'FILE_OUT_BTN
        '
        Me.FILE_OUT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FILE_OUT_BTN.Location = New System.Drawing.Point(460, 614)
        Me.FILE_OUT_BTN.Name = "FILE_OUT_BTN"
        Me.FILE_OUT_BTN.Size = New System.Drawing.Size(120, 40)
        Me.FILE_OUT_BTN.TabIndex = 13
        Me.FILE_OUT_BTN.Text = "ファイル出力"
        Me.FILE_OUT_BTN.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.SEKOU)
        Me.Panel2.Location = New System.Drawing.Point(23, 420)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(935, 91)
        Me.Panel2.TabIndex = 11
        '
        'SEKOU
        '
        Me.SEKOU.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SEKOU.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SEKOU.Location = New System.Drawing.Point(0, 0)
        Me.SEKOU.MaxLength = 300
        Me.SEKOU.Multiline = True
        Me.SEKOU.Name = "SEKOU"
        Me.SEKOU.ReadOnly = True
        Me.SEKOU.Size = New System.Drawing.Size(915, 96)
        Me.SEKOU.TabIndex = 11
        Me.SEKOU.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoEllipsis = True
        Me.Label16.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(23, 395)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(934, 25)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "処理結果（受理状況、施行）"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoEllipsis = True
        Me.Label17.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(23, 371)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(155, 25)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "社内登録名称"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'JYUSINTIME
        '
        Me.JYUSINTIME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.JYUSINTIME.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.JYUSINTIME.Location = New System.Drawing.Point(114, 103)
        Me.JYUSINTIME.MaxLength = 4
        Me.JYUSINTIME.Name = "JYUSINTIME"
        Me.JYUSINTIME.ReadOnly = True
        Me.JYUSINTIME.Size = New System.Drawing.Size(327, 21)
        Me.JYUSINTIME.TabIndex = 4
        Me.JYUSINTIME.TabStop = False
        '
        'NENGETSU
        '
        Me.NENGETSU.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.NENGETSU.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.NENGETSU.Location = New System.Drawing.Point(578, 103)
        Me.NENGETSU.MaxLength = 9
        Me.NENGETSU.Name = "NENGETSU"
        Me.NENGETSU.ReadOnly = True
        Me.NENGETSU.Size = New System.Drawing.Size(327, 21)
        Me.NENGETSU.TabIndex = 5
        Me.NENGETSU.TabStop = False
        '
        'HOJINNO
        '
        Me.HOJINNO.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.HOJINNO.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.HOJINNO.Location = New System.Drawing.Point(114, 131)
        Me.HOJINNO.MaxLength = 5
        Me.HOJINNO.Name = "HOJINNO"
        Me.HOJINNO.ReadOnly = True
        Me.HOJINNO.Size = New System.Drawing.Size(327, 21)
        Me.HOJINNO.TabIndex = 6
        Me.HOJINNO.TabStop = False
        '
        'HOJINNAME
        '
        Me.HOJINNAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.HOJINNAME.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HOJINNAME.Location = New System.Drawing.Point(578, 131)
        Me.HOJINNAME.MaxLength = 150
        Me.HOJINNAME.Name = "HOJINNAME"
        Me.HOJINNAME.ReadOnly = True
        Me.HOJINNAME.Size = New System.Drawing.Size(327, 21)
        Me.HOJINNAME.TabIndex = 7
        Me.HOJINNAME.TabStop = False
        '
        'SHANAINAME
        '
        Me.SHANAINAME.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SHANAINAME.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SHANAINAME.Location = New System.Drawing.Point(178, 371)
        Me.SHANAINAME.MaxLength = 60
        Me.SHANAINAME.Multiline = True
        Me.SHANAINAME.Name = "SHANAINAME"
        Me.SHANAINAME.ReadOnly = True
        Me.SHANAINAME.Size = New System.Drawing.Size(780, 25)
        Me.SHANAINAME.TabIndex = 10
        Me.SHANAINAME.TabStop = False
        '
        'MG015
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 712)
        Me.Controls.Add(Me.SHANAINAME)
        Me.Controls.Add(Me.NENGETSU)
        Me.Controls.Add(Me.HOJINNAME)
        Me.Controls.Add(Me.HOJINNO)
        Me.Controls.Add(Me.JYUSINTIME)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.FILE_OUT_BTN)
        Me.Controls.Add(Me.INPUT_BTN)
        Me.Controls.Add(Me.ERR_MODIFY_BTN)
        Me.Controls.Add(Me.RTN_BTN)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DGV_MOU_INFO)
        Me.Controls.Add(Me.SYORIKEKKA)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label3)
        Me.Name = "MG015"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "受理状況表示"
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label12, 0)
        Me.Controls.SetChildIndex(Me.Label13, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.SYORIKEKKA, 0)
        Me.Controls.SetChildIndex(Me.DGV_MOU_INFO, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.RTN_BTN, 0)
        Me.Controls.SetChildIndex(Me.ERR_MODIFY_BTN, 0)
        Me.Controls.SetChildIndex(Me.INPUT_BTN, 0)
        Me.Controls.SetChildIndex(Me.FILE_OUT_BTN, 0)
        Me.Controls.SetChildIndex(Me.Panel2, 0)
        Me.Controls.SetChildIndex(Me.Label16, 0)
        Me.Controls.SetChildIndex(Me.Label17, 0)
        Me.Controls.SetChildIndex(Me.JYUSINTIME, 0)
        Me.Controls.SetChildIndex(Me.HOJINNO, 0)
        Me.Controls.SetChildIndex(Me.HOJINNAME, 0)
        Me.Controls.SetChildIndex(Me.NENGETSU, 0)
        Me.Controls.SetChildIndex(Me.SHANAINAME, 0)
        CType(Me.DGV_MOU_INFO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SYORIKEKKA As System.Windows.Forms.ComboBox
    Friend WithEvents DGV_MOU_INFO As System.Windows.Forms.DataGridView
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RTN_BTN As System.Windows.Forms.Button
    Friend WithEvents ERR_MODIFY_BTN As System.Windows.Forms.Button
    Friend WithEvents INPUT_BTN As System.Windows.Forms.Button
    Friend WithEvents FILE_OUT_BTN As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents SEKOU As System.Windows.Forms.TextBox
    Friend WithEvents JYUSINTIME As System.Windows.Forms.TextBox
    Friend WithEvents NENGETSU As System.Windows.Forms.TextBox
    Friend WithEvents HOJINNO As System.Windows.Forms.TextBox
    Friend WithEvents HOJINNAME As System.Windows.Forms.TextBox
    Friend WithEvents SHANAINAME As System.Windows.Forms.TextBox
    Friend WithEvents INPUTKEKKA As System.Windows.Forms.TextBox
    Friend WithEvents M_SELECT As Common.DataGridViewRadioButtonColumn
    Friend WithEvents M_SHANAINO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_SHANAINAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_MOSHIDENO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_UKENO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_SYORIKEKKA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_KAKUNINN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents M_KAKUNINKANKYO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HDN_SYORIKEKKA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HDN_MOSRYO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HDN_SEKOU As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
