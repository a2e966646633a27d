<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MG021
    Inherits Common.OfferBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.MOUSHIDE_PIC = New System.Windows.Forms.PictureBox()
        Me.CLOSE_BTN = New System.Windows.Forms.Button()
        Me.NEXT_PAGE_BTN = New System.Windows.Forms.Button()
        Me.PRE_PAGE_BTN = New System.Windows.Forms.Button()
        Me.CHANGE_BTN = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BAIRITSU = New System.Windows.Forms.TextBox()
        Me.PAGE = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.MOUSHIDE_PIC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.MOUSHIDE_PIC)
        Me.Panel1.Location = New System.Drawing.Point(15, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(757, 492)
        Me.Panel1.TabIndex = 14
        '
        'MOUSHIDE_PIC
        '
        Me.MOUSHIDE_PIC.Location = New System.Drawing.Point(0, 0)
        Me.MOUSHIDE_PIC.Name = "MOUSHIDE_PIC"
        Me.MOUSHIDE_PIC.Size = New System.Drawing.Size(100, 50)
        Me.MOUSHIDE_PIC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MOUSHIDE_PIC.TabIndex = 0
        Me.MOUSHIDE_PIC.TabStop = False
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
        'NEXT_PAGE_BTN
        '
        Me.NEXT_PAGE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NEXT_PAGE_BTN.Location = New System.Drawing.Point(508, 12)
        Me.NEXT_PAGE_BTN.Name = "NEXT_PAGE_BTN"
        Me.NEXT_PAGE_BTN.Size = New System.Drawing.Size(90, 40)
        Me.NEXT_PAGE_BTN.TabIndex = 8
        Me.NEXT_PAGE_BTN.Text = "次頁"
        Me.NEXT_PAGE_BTN.UseVisualStyleBackColor = True
        '
        'PRE_PAGE_BTN
        '
        Me.PRE_PAGE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PRE_PAGE_BTN.Location = New System.Drawing.Point(320, 12)
        Me.PRE_PAGE_BTN.Name = "PRE_PAGE_BTN"
        Me.PRE_PAGE_BTN.Size = New System.Drawing.Size(90, 40)
        Me.PRE_PAGE_BTN.TabIndex = 6
        Me.PRE_PAGE_BTN.Text = "前頁"
        Me.PRE_PAGE_BTN.UseVisualStyleBackColor = True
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
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 14)
        Me.Label3.TabIndex = 8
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
        'PAGE
        '
        Me.PAGE.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.PAGE.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.PAGE.Location = New System.Drawing.Point(416, 23)
        Me.PAGE.MaxLength = 3
        Me.PAGE.Name = "PAGE"
        Me.PAGE.ReadOnly = True
        Me.PAGE.Size = New System.Drawing.Size(86, 21)
        Me.PAGE.TabIndex = 7
        Me.PAGE.TabStop = False
        '
        'MG021
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.PAGE)
        Me.Controls.Add(Me.BAIRITSU)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CLOSE_BTN)
        Me.Controls.Add(Me.NEXT_PAGE_BTN)
        Me.Controls.Add(Me.PRE_PAGE_BTN)
        Me.Controls.Add(Me.CHANGE_BTN)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "MG021"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "申出書印刷画面プレビュー"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.MOUSHIDE_PIC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents MOUSHIDE_PIC As PictureBox
    Friend WithEvents CLOSE_BTN As Button
    Friend WithEvents NEXT_PAGE_BTN As Button
    Friend WithEvents PRE_PAGE_BTN As Button
    Friend WithEvents CHANGE_BTN As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents BAIRITSU As TextBox
    Friend WithEvents PAGE As TextBox
End Class
