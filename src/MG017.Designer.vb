<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG017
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FILE_COUNT = New System.Windows.Forms.TextBox()
        Me.DO_STATUS_BAR = New System.Windows.Forms.ProgressBar()
        Me.DO_BTN = New System.Windows.Forms.Button()
        Me.RTN_BTN = New System.Windows.Forms.Button()
        Me.DO_STATUS = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SANSYO_BTN
        '
        Me.SANSYO_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SANSYO_BTN.Location = New System.Drawing.Point(614, 130)
        Me.SANSYO_BTN.Name = "SANSYO_BTN"
        Me.SANSYO_BTN.Size = New System.Drawing.Size(90, 40)
        Me.SANSYO_BTN.TabIndex = 5
        Me.SANSYO_BTN.Text = "参照"
        Me.SANSYO_BTN.UseVisualStyleBackColor = True
        '
        'FOLDER
        '
        Me.FOLDER.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.FOLDER.Location = New System.Drawing.Point(179, 142)
        Me.FOLDER.MaxLength = 80
        Me.FOLDER.Name = "FOLDER"
        Me.FOLDER.Size = New System.Drawing.Size(429, 21)
        Me.FOLDER.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(74, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 14)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "指定先フォルダ ："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DO_STATUS)
        Me.GroupBox1.Controls.Add(Me.FILE_COUNT)
        Me.GroupBox1.Controls.Add(Me.DO_STATUS_BAR)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GroupBox1.Location = New System.Drawing.Point(77, 186)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(627, 220)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "実行状況"
        '
        'FILE_COUNT
        '
        Me.FILE_COUNT.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.FILE_COUNT.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.FILE_COUNT.Location = New System.Drawing.Point(537, 20)
        Me.FILE_COUNT.MaxLength = 0
        Me.FILE_COUNT.Name = "FILE_COUNT"
        Me.FILE_COUNT.ReadOnly = True
        Me.FILE_COUNT.Size = New System.Drawing.Size(72, 21)
        Me.FILE_COUNT.TabIndex = 7
        '
        'DO_STATUS_BAR
        '
        Me.DO_STATUS_BAR.Location = New System.Drawing.Point(14, 53)
        Me.DO_STATUS_BAR.Name = "DO_STATUS_BAR"
        Me.DO_STATUS_BAR.Size = New System.Drawing.Size(595, 24)
        Me.DO_STATUS_BAR.TabIndex = 8
        '
        'DO_BTN
        '
        Me.DO_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.DO_BTN.Location = New System.Drawing.Point(440, 425)
        Me.DO_BTN.Name = "DO_BTN"
        Me.DO_BTN.Size = New System.Drawing.Size(120, 40)
        Me.DO_BTN.TabIndex = 10
        Me.DO_BTN.Text = "実行"
        Me.DO_BTN.UseVisualStyleBackColor = True
        '
        'RTN_BTN
        '
        Me.RTN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.RTN_BTN.Location = New System.Drawing.Point(584, 425)
        Me.RTN_BTN.Name = "RTN_BTN"
        Me.RTN_BTN.Size = New System.Drawing.Size(120, 40)
        Me.RTN_BTN.TabIndex = 11
        Me.RTN_BTN.Text = "戻る"
        Me.RTN_BTN.UseVisualStyleBackColor = True
        '
        'DO_STATUS
        '
        Me.DO_STATUS.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.DO_STATUS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DO_STATUS.Location = New System.Drawing.Point(14, 83)
        Me.DO_STATUS.MaxLength = 10000
        Me.DO_STATUS.Multiline = True
        Me.DO_STATUS.Name = "DO_STATUS"
        Me.DO_STATUS.ReadOnly = True
        Me.DO_STATUS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DO_STATUS.Size = New System.Drawing.Size(595, 131)
        Me.DO_STATUS.TabIndex = 9
        '
        'MG017
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.RTN_BTN)
        Me.Controls.Add(Me.DO_BTN)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.SANSYO_BTN)
        Me.Controls.Add(Me.FOLDER)
        Me.Controls.Add(Me.Label5)
        Me.Name = "MG017"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "各連絡担当者作成申出書データ取込"
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.FOLDER, 0)
        Me.Controls.SetChildIndex(Me.SANSYO_BTN, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.DO_BTN, 0)
        Me.Controls.SetChildIndex(Me.RTN_BTN, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SANSYO_BTN As System.Windows.Forms.Button
    Friend WithEvents FOLDER As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DO_STATUS_BAR As System.Windows.Forms.ProgressBar
    Friend WithEvents DO_BTN As System.Windows.Forms.Button
    Friend WithEvents RTN_BTN As System.Windows.Forms.Button
    Friend WithEvents FILE_COUNT As System.Windows.Forms.TextBox
    Friend WithEvents DO_STATUS As System.Windows.Forms.TextBox
End Class
