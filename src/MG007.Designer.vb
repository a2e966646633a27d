<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG007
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SANSYO_BTN = New System.Windows.Forms.Button()
        Me.FOLDER = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CHB_MOU_DATA = New System.Windows.Forms.CheckBox()
        Me.DO_BTN = New System.Windows.Forms.Button()
        Me.RTN_BTN = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'SANSYO_BTN
        '
        Me.SANSYO_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SANSYO_BTN.Location = New System.Drawing.Point(617, 137)
        Me.SANSYO_BTN.Name = "SANSYO_BTN"
        Me.SANSYO_BTN.Size = New System.Drawing.Size(90, 40)
        Me.SANSYO_BTN.TabIndex = 5
        Me.SANSYO_BTN.Text = "参照"
        Me.SANSYO_BTN.UseVisualStyleBackColor = True
        '
        'FOLDER
        '
        Me.FOLDER.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.FOLDER.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.FOLDER.Location = New System.Drawing.Point(182, 148)
        Me.FOLDER.MaxLength = 100
        Me.FOLDER.Name = "FOLDER"
        Me.FOLDER.Size = New System.Drawing.Size(429, 21)
        Me.FOLDER.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(77, 151)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 14)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "指定先フォルダ ："
        '
        'CHB_MOU_DATA
        '
        Me.CHB_MOU_DATA.AutoSize = True
        Me.CHB_MOU_DATA.Checked = True
        Me.CHB_MOU_DATA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHB_MOU_DATA.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.CHB_MOU_DATA.Location = New System.Drawing.Point(80, 189)
        Me.CHB_MOU_DATA.Name = "CHB_MOU_DATA"
        Me.CHB_MOU_DATA.Size = New System.Drawing.Size(100, 18)
        Me.CHB_MOU_DATA.TabIndex = 6
        Me.CHB_MOU_DATA.Text = "申出書データ"
        Me.CHB_MOU_DATA.UseVisualStyleBackColor = True
        '
        'DO_BTN
        '
        Me.DO_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.DO_BTN.Location = New System.Drawing.Point(461, 224)
        Me.DO_BTN.Name = "DO_BTN"
        Me.DO_BTN.Size = New System.Drawing.Size(120, 40)
        Me.DO_BTN.TabIndex = 7
        Me.DO_BTN.Text = "実行"
        Me.DO_BTN.UseVisualStyleBackColor = True
        '
        'RTN_BTN
        '
        Me.RTN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.RTN_BTN.Location = New System.Drawing.Point(587, 224)
        Me.RTN_BTN.Name = "RTN_BTN"
        Me.RTN_BTN.Size = New System.Drawing.Size(120, 40)
        Me.RTN_BTN.TabIndex = 8
        Me.RTN_BTN.Text = "戻る"
        Me.RTN_BTN.UseVisualStyleBackColor = True
        '
        'MG007
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.RTN_BTN)
        Me.Controls.Add(Me.DO_BTN)
        Me.Controls.Add(Me.CHB_MOU_DATA)
        Me.Controls.Add(Me.SANSYO_BTN)
        Me.Controls.Add(Me.FOLDER)
        Me.Controls.Add(Me.Label5)
        Me.Header2Visible = False
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "MG007"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "初期設定情報出力"
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.FOLDER, 0)
        Me.Controls.SetChildIndex(Me.SANSYO_BTN, 0)
        Me.Controls.SetChildIndex(Me.CHB_MOU_DATA, 0)
        Me.Controls.SetChildIndex(Me.DO_BTN, 0)
        Me.Controls.SetChildIndex(Me.RTN_BTN, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SANSYO_BTN As System.Windows.Forms.Button
    Friend WithEvents FOLDER As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CHB_MOU_DATA As System.Windows.Forms.CheckBox
    Friend WithEvents DO_BTN As System.Windows.Forms.Button
    Friend WithEvents RTN_BTN As System.Windows.Forms.Button
End Class
