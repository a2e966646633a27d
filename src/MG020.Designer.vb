<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG020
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GPB_TENPU_ARI = New System.Windows.Forms.GroupBox()
        Me.SELECT_BUTSUNAME = New System.Windows.Forms.CheckBox()
        Me.SELECT_URAGAKI = New System.Windows.Forms.CheckBox()
        Me.SELECT_KOUZOUSHIKI = New System.Windows.Forms.CheckBox()
        Me.PRINT_BTN = New System.Windows.Forms.Button()
        Me.CLOSE_BTN = New System.Windows.Forms.Button()
        Me.GPB_TENPU_ARI.SuspendLayout()
        Me.SuspendLayout()
        '
        'GPB_TENPU_ARI
        '
        Me.GPB_TENPU_ARI.Controls.Add(Me.SELECT_BUTSUNAME)
        Me.GPB_TENPU_ARI.Controls.Add(Me.SELECT_URAGAKI)
        Me.GPB_TENPU_ARI.Controls.Add(Me.SELECT_KOUZOUSHIKI)
        Me.GPB_TENPU_ARI.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_TENPU_ARI.Location = New System.Drawing.Point(30, 28)
        Me.GPB_TENPU_ARI.Name = "GPB_TENPU_ARI"
        Me.GPB_TENPU_ARI.Size = New System.Drawing.Size(379, 165)
        Me.GPB_TENPU_ARI.TabIndex = 7
        Me.GPB_TENPU_ARI.TabStop = False
        Me.GPB_TENPU_ARI.Text = "別紙の添付有り"
        '
        'SELECT_BUTSUNAME
        '
        Me.SELECT_BUTSUNAME.AutoSize = True
        Me.SELECT_BUTSUNAME.Location = New System.Drawing.Point(26, 35)
        Me.SELECT_BUTSUNAME.Name = "SELECT_BUTSUNAME"
        Me.SELECT_BUTSUNAME.Size = New System.Drawing.Size(138, 18)
        Me.SELECT_BUTSUNAME.TabIndex = 8
        Me.SELECT_BUTSUNAME.Text = "新規化学物質名称"
        Me.SELECT_BUTSUNAME.UseVisualStyleBackColor = True
        '
        'SELECT_URAGAKI
        '
        Me.SELECT_URAGAKI.AutoSize = True
        Me.SELECT_URAGAKI.Location = New System.Drawing.Point(27, 121)
        Me.SELECT_URAGAKI.Name = "SELECT_URAGAKI"
        Me.SELECT_URAGAKI.Size = New System.Drawing.Size(127, 18)
        Me.SELECT_URAGAKI.TabIndex = 10
        Me.SELECT_URAGAKI.Text = "その他添付ファイル"
        Me.SELECT_URAGAKI.UseVisualStyleBackColor = True
        '
        'SELECT_KOUZOUSHIKI
        '
        Me.SELECT_KOUZOUSHIKI.AutoSize = True
        Me.SELECT_KOUZOUSHIKI.Location = New System.Drawing.Point(26, 79)
        Me.SELECT_KOUZOUSHIKI.Name = "SELECT_KOUZOUSHIKI"
        Me.SELECT_KOUZOUSHIKI.Size = New System.Drawing.Size(239, 18)
        Me.SELECT_KOUZOUSHIKI.TabIndex = 9
        Me.SELECT_KOUZOUSHIKI.Text = "新規化学物質の構造式または示性式"
        Me.SELECT_KOUZOUSHIKI.UseVisualStyleBackColor = True
        '
        'PRINT_BTN
        '
        Me.PRINT_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.PRINT_BTN.Location = New System.Drawing.Point(103, 208)
        Me.PRINT_BTN.Name = "PRINT_BTN"
        Me.PRINT_BTN.Size = New System.Drawing.Size(150, 40)
        Me.PRINT_BTN.TabIndex = 12
        Me.PRINT_BTN.Text = "PDF出力"
        Me.PRINT_BTN.UseVisualStyleBackColor = True
        '
        'CLOSE_BTN
        '
        Me.CLOSE_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.CLOSE_BTN.Location = New System.Drawing.Point(259, 208)
        Me.CLOSE_BTN.Name = "CLOSE_BTN"
        Me.CLOSE_BTN.Size = New System.Drawing.Size(150, 40)
        Me.CLOSE_BTN.TabIndex = 13
        Me.CLOSE_BTN.Text = "閉じる"
        Me.CLOSE_BTN.UseVisualStyleBackColor = True
        '
        'MG020
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 262)
        Me.Controls.Add(Me.CLOSE_BTN)
        Me.Controls.Add(Me.PRINT_BTN)
        Me.Controls.Add(Me.GPB_TENPU_ARI)
        Me.Name = "MG020"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "申出書出力"
        Me.GPB_TENPU_ARI.ResumeLayout(False)
        Me.GPB_TENPU_ARI.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GPB_TENPU_ARI As System.Windows.Forms.GroupBox
    Friend WithEvents SELECT_BUTSUNAME As System.Windows.Forms.CheckBox
    Friend WithEvents SELECT_URAGAKI As System.Windows.Forms.CheckBox
    Friend WithEvents SELECT_KOUZOUSHIKI As System.Windows.Forms.CheckBox
    Friend WithEvents PRINT_BTN As System.Windows.Forms.Button
    Friend WithEvents CLOSE_BTN As System.Windows.Forms.Button
End Class
