<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MG004
    Inherits Global.Common.OfferBaseMiddleForm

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
        Me.RTN_BTN = New System.Windows.Forms.Button()
        Me.TAN_TOUROKU_BTN = New System.Windows.Forms.Button()
        Me.TAN_MODIFY_BTN = New System.Windows.Forms.Button()
        Me.TAN_DEL_BTN = New System.Windows.Forms.Button()
        Me.GPB_MOU_INFO_SETTING = New System.Windows.Forms.GroupBox()
        Me.MOU_TOUROKU_BTN = New System.Windows.Forms.Button()
        Me.MOU_MODIFY_BTN = New System.Windows.Forms.Button()
        Me.GPB_TAN_INFO_SETTING = New System.Windows.Forms.GroupBox()
        Me.SETTING_INFO_BTN = New System.Windows.Forms.Button()
        Me.GPB_MOU_INFO_SETTING.SuspendLayout()
        Me.GPB_TAN_INFO_SETTING.SuspendLayout()
        Me.SuspendLayout()
        '
        'RTN_BTN
        '
        Me.RTN_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.RTN_BTN.Location = New System.Drawing.Point(543, 430)
        Me.RTN_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.RTN_BTN.Name = "RTN_BTN"
        Me.RTN_BTN.Size = New System.Drawing.Size(150, 40)
        Me.RTN_BTN.TabIndex = 13
        Me.RTN_BTN.Text = "戻る"
        Me.RTN_BTN.UseVisualStyleBackColor = True
        '
        'TAN_TOUROKU_BTN
        '
        Me.TAN_TOUROKU_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TAN_TOUROKU_BTN.Location = New System.Drawing.Point(58, 40)
        Me.TAN_TOUROKU_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.TAN_TOUROKU_BTN.Name = "TAN_TOUROKU_BTN"
        Me.TAN_TOUROKU_BTN.Size = New System.Drawing.Size(150, 40)
        Me.TAN_TOUROKU_BTN.TabIndex = 9
        Me.TAN_TOUROKU_BTN.Text = "担当者登録"
        Me.TAN_TOUROKU_BTN.UseVisualStyleBackColor = True
        '
        'TAN_MODIFY_BTN
        '
        Me.TAN_MODIFY_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TAN_MODIFY_BTN.Location = New System.Drawing.Point(58, 105)
        Me.TAN_MODIFY_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.TAN_MODIFY_BTN.Name = "TAN_MODIFY_BTN"
        Me.TAN_MODIFY_BTN.Size = New System.Drawing.Size(150, 40)
        Me.TAN_MODIFY_BTN.TabIndex = 10
        Me.TAN_MODIFY_BTN.Text = "担当者修正"
        Me.TAN_MODIFY_BTN.UseVisualStyleBackColor = True
        '
        'TAN_DEL_BTN
        '
        Me.TAN_DEL_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.TAN_DEL_BTN.Location = New System.Drawing.Point(58, 170)
        Me.TAN_DEL_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.TAN_DEL_BTN.Name = "TAN_DEL_BTN"
        Me.TAN_DEL_BTN.Size = New System.Drawing.Size(150, 40)
        Me.TAN_DEL_BTN.TabIndex = 11
        Me.TAN_DEL_BTN.Text = "担当者削除"
        Me.TAN_DEL_BTN.UseVisualStyleBackColor = True
        '
        'GPB_MOU_INFO_SETTING
        '
        Me.GPB_MOU_INFO_SETTING.Controls.Add(Me.MOU_TOUROKU_BTN)
        Me.GPB_MOU_INFO_SETTING.Controls.Add(Me.MOU_MODIFY_BTN)
        Me.GPB_MOU_INFO_SETTING.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_MOU_INFO_SETTING.Location = New System.Drawing.Point(99, 142)
        Me.GPB_MOU_INFO_SETTING.Name = "GPB_MOU_INFO_SETTING"
        Me.GPB_MOU_INFO_SETTING.Size = New System.Drawing.Size(270, 250)
        Me.GPB_MOU_INFO_SETTING.TabIndex = 4
        Me.GPB_MOU_INFO_SETTING.TabStop = False
        Me.GPB_MOU_INFO_SETTING.Text = "申出者（事業者）情報設定"
        '
        'MOU_TOUROKU_BTN
        '
        Me.MOU_TOUROKU_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MOU_TOUROKU_BTN.Location = New System.Drawing.Point(55, 40)
        Me.MOU_TOUROKU_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.MOU_TOUROKU_BTN.Name = "MOU_TOUROKU_BTN"
        Me.MOU_TOUROKU_BTN.Size = New System.Drawing.Size(150, 40)
        Me.MOU_TOUROKU_BTN.TabIndex = 5
        Me.MOU_TOUROKU_BTN.Text = "申出者（事業者）登録"
        Me.MOU_TOUROKU_BTN.UseVisualStyleBackColor = True
        '
        'MOU_MODIFY_BTN
        '
        Me.MOU_MODIFY_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MOU_MODIFY_BTN.Location = New System.Drawing.Point(55, 105)
        Me.MOU_MODIFY_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.MOU_MODIFY_BTN.Name = "MOU_MODIFY_BTN"
        Me.MOU_MODIFY_BTN.Size = New System.Drawing.Size(150, 40)
        Me.MOU_MODIFY_BTN.TabIndex = 6
        Me.MOU_MODIFY_BTN.Text = "申出者（事業者）修正"
        Me.MOU_MODIFY_BTN.UseVisualStyleBackColor = True
        '
        'GPB_TAN_INFO_SETTING
        '
        Me.GPB_TAN_INFO_SETTING.Controls.Add(Me.TAN_TOUROKU_BTN)
        Me.GPB_TAN_INFO_SETTING.Controls.Add(Me.TAN_DEL_BTN)
        Me.GPB_TAN_INFO_SETTING.Controls.Add(Me.TAN_MODIFY_BTN)
        Me.GPB_TAN_INFO_SETTING.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.GPB_TAN_INFO_SETTING.Location = New System.Drawing.Point(417, 142)
        Me.GPB_TAN_INFO_SETTING.Name = "GPB_TAN_INFO_SETTING"
        Me.GPB_TAN_INFO_SETTING.Size = New System.Drawing.Size(276, 250)
        Me.GPB_TAN_INFO_SETTING.TabIndex = 8
        Me.GPB_TAN_INFO_SETTING.TabStop = False
        Me.GPB_TAN_INFO_SETTING.Text = "担当者情報設定"
        '
        'SETTING_INFO_BTN
        '
        Me.SETTING_INFO_BTN.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.SETTING_INFO_BTN.Location = New System.Drawing.Point(389, 430)
        Me.SETTING_INFO_BTN.Margin = New System.Windows.Forms.Padding(2)
        Me.SETTING_INFO_BTN.Name = "SETTING_INFO_BTN"
        Me.SETTING_INFO_BTN.Size = New System.Drawing.Size(150, 40)
        Me.SETTING_INFO_BTN.TabIndex = 12
        Me.SETTING_INFO_BTN.Text = "初期設定情報出力"
        Me.SETTING_INFO_BTN.UseVisualStyleBackColor = True
        '
        'MG004
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.SETTING_INFO_BTN)
        Me.Controls.Add(Me.RTN_BTN)
        Me.Controls.Add(Me.GPB_MOU_INFO_SETTING)
        Me.Controls.Add(Me.GPB_TAN_INFO_SETTING)
        Me.Header2Visible = False
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "MG004"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "初期設定メニュー"
        Me.Controls.SetChildIndex(Me.GPB_TAN_INFO_SETTING, 0)
        Me.Controls.SetChildIndex(Me.GPB_MOU_INFO_SETTING, 0)
        Me.Controls.SetChildIndex(Me.RTN_BTN, 0)
        Me.Controls.SetChildIndex(Me.SETTING_INFO_BTN, 0)
        Me.GPB_MOU_INFO_SETTING.ResumeLayout(False)
        Me.GPB_TAN_INFO_SETTING.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RTN_BTN As System.Windows.Forms.Button
    Friend WithEvents TAN_TOUROKU_BTN As System.Windows.Forms.Button
    Friend WithEvents TAN_MODIFY_BTN As System.Windows.Forms.Button
    Friend WithEvents TAN_DEL_BTN As System.Windows.Forms.Button
    Friend WithEvents GPB_MOU_INFO_SETTING As System.Windows.Forms.GroupBox
    Friend WithEvents MOU_TOUROKU_BTN As System.Windows.Forms.Button
    Friend WithEvents MOU_MODIFY_BTN As System.Windows.Forms.Button
    Friend WithEvents GPB_TAN_INFO_SETTING As System.Windows.Forms.GroupBox
    Friend WithEvents SETTING_INFO_BTN As System.Windows.Forms.Button
End Class
