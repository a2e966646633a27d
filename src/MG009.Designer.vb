<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG009
    Inherits Common.OfferBaseForm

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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BAIRITSU = New System.Windows.Forms.TextBox()
        Me.CHANGE_BTN = New System.Windows.Forms.Button()
        Me.CLOSE_BTN = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.KOZOUSHIKI_PIC = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.KOZOUSHIKI_PIC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "表示倍率 ："
        '
        'BAIRITSU
        '
        Me.BAIRITSU.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.BAIRITSU.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.BAIRITSU.Location = New System.Drawing.Point(92, 23)
        Me.BAIRITSU.MaxLength = 3
        Me.BAIRITSU.Name = "BAIRITSU"
        Me.BAIRITSU.Size = New System.Drawing.Size(100, 21)
        Me.BAIRITSU.TabIndex = 4
        '
        'CHANGE_BTN
        '
        Me.CHANGE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CHANGE_BTN.Location = New System.Drawing.Point(198, 12)
        Me.CHANGE_BTN.Name = "CHANGE_BTN"
        Me.CHANGE_BTN.Size = New System.Drawing.Size(90, 40)
        Me.CHANGE_BTN.TabIndex = 5
        Me.CHANGE_BTN.Text = "変更"
        Me.CHANGE_BTN.UseVisualStyleBackColor = True
        '
        'CLOSE_BTN
        '
        Me.CLOSE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CLOSE_BTN.Location = New System.Drawing.Point(652, 12)
        Me.CLOSE_BTN.Name = "CLOSE_BTN"
        Me.CLOSE_BTN.Size = New System.Drawing.Size(120, 40)
        Me.CLOSE_BTN.TabIndex = 9
        Me.CLOSE_BTN.Text = "閉じる"
        Me.CLOSE_BTN.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.KOZOUSHIKI_PIC)
        Me.Panel1.Location = New System.Drawing.Point(12, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 492)
        Me.Panel1.TabIndex = 6
        '
        'KOZOUSHIKI_PIC
        '
        Me.KOZOUSHIKI_PIC.Location = New System.Drawing.Point(0, 0)
        Me.KOZOUSHIKI_PIC.Name = "KOZOUSHIKI_PIC"
        Me.KOZOUSHIKI_PIC.Size = New System.Drawing.Size(100, 50)
        Me.KOZOUSHIKI_PIC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.KOZOUSHIKI_PIC.TabIndex = 0
        Me.KOZOUSHIKI_PIC.TabStop = False
        '
        'MG009
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CLOSE_BTN)
        Me.Controls.Add(Me.CHANGE_BTN)
        Me.Controls.Add(Me.BAIRITSU)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "MG009"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "構造式表示"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.KOZOUSHIKI_PIC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BAIRITSU As System.Windows.Forms.TextBox
    Friend WithEvents CHANGE_BTN As System.Windows.Forms.Button
    Friend WithEvents CLOSE_BTN As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents KOZOUSHIKI_PIC As System.Windows.Forms.PictureBox
End Class
