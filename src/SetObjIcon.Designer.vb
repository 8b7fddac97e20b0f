<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetObjIcon
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Me.CB_Color = New System.Windows.Forms.ComboBox()
        Me.CB_Type = New System.Windows.Forms.ComboBox()
        Me.PB = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BTN_Preview = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Ok = New System.Windows.Forms.Button()
        Me.NB_Size = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PreviewArea = New System.Windows.Forms.Label()
        Me.TB_name = New System.Windows.Forms.TextBox()
        Me.NumX = New System.Windows.Forms.NumericUpDown()
        Me.NumY = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TB_Memo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.PB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NB_Size, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CB_Color
        '
        Me.CB_Color.FormattingEnabled = True
        Me.CB_Color.Items.AddRange(New Object() {"黒", "青", "赤", "紫", "緑", "水色", "黄色", "白"})
        Me.CB_Color.Location = New System.Drawing.Point(299, 36)
        Me.CB_Color.Name = "CB_Color"
        Me.CB_Color.Size = New System.Drawing.Size(56, 20)
        Me.CB_Color.TabIndex = 0
        '
        'CB_Type
        '
        Me.CB_Type.FormattingEnabled = True
        Me.CB_Type.Items.AddRange(New Object() {"■", "〇", "●", "✖"})
        Me.CB_Type.Location = New System.Drawing.Point(299, 10)
        Me.CB_Type.Name = "CB_Type"
        Me.CB_Type.Size = New System.Drawing.Size(56, 20)
        Me.CB_Type.TabIndex = 1
        '
        'PB
        '
        Me.PB.Location = New System.Drawing.Point(226, 68)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(22, 20)
        Me.PB.TabIndex = 2
        Me.PB.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(279, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "色"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(267, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "形状"
        '
        'BTN_Preview
        '
        Me.BTN_Preview.Location = New System.Drawing.Point(361, 9)
        Me.BTN_Preview.Name = "BTN_Preview"
        Me.BTN_Preview.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Preview.TabIndex = 5
        Me.BTN_Preview.Text = "プレビュー"
        Me.BTN_Preview.UseVisualStyleBackColor = True
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(361, 38)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Cancel.TabIndex = 6
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = True
        '
        'BTN_Ok
        '
        Me.BTN_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Ok.Location = New System.Drawing.Point(361, 64)
        Me.BTN_Ok.Name = "BTN_Ok"
        Me.BTN_Ok.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Ok.TabIndex = 7
        Me.BTN_Ok.Text = "OK"
        Me.BTN_Ok.UseVisualStyleBackColor = True
        '
        'NB_Size
        '
        Me.NB_Size.Location = New System.Drawing.Point(299, 65)
        Me.NB_Size.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NB_Size.Name = "NB_Size"
        Me.NB_Size.Size = New System.Drawing.Size(56, 19)
        Me.NB_Size.TabIndex = 8
        Me.NB_Size.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NB_Size.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(264, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 12)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "サイズ"
        '
        'PreviewArea
        '
        Me.PreviewArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PreviewArea.Location = New System.Drawing.Point(182, 9)
        Me.PreviewArea.Name = "PreviewArea"
        Me.PreviewArea.Size = New System.Drawing.Size(79, 74)
        Me.PreviewArea.TabIndex = 10
        '
        'TB_name
        '
        Me.TB_name.Location = New System.Drawing.Point(51, 9)
        Me.TB_name.Name = "TB_name"
        Me.TB_name.Size = New System.Drawing.Size(122, 19)
        Me.TB_name.TabIndex = 11
        '
        'NumX
        '
        Me.NumX.Location = New System.Drawing.Point(40, 65)
        Me.NumX.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumX.Name = "NumX"
        Me.NumX.Size = New System.Drawing.Size(56, 19)
        Me.NumX.TabIndex = 12
        Me.NumX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumX.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumY
        '
        Me.NumY.Location = New System.Drawing.Point(117, 65)
        Me.NumY.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumY.Name = "NumY"
        Me.NumY.Size = New System.Drawing.Size(56, 19)
        Me.NumY.TabIndex = 13
        Me.NumY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumY.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(102, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(12, 12)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Y"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(12, 12)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "X"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 12)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Object"
        '
        'TB_Memo
        '
        Me.TB_Memo.Location = New System.Drawing.Point(51, 36)
        Me.TB_Memo.Name = "TB_Memo"
        Me.TB_Memo.Size = New System.Drawing.Size(122, 19)
        Me.TB_Memo.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 12)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Memo."
        '
        'SetObjIcon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 95)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TB_Memo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.NumY)
        Me.Controls.Add(Me.NumX)
        Me.Controls.Add(Me.TB_name)
        Me.Controls.Add(Me.PB)
        Me.Controls.Add(Me.PreviewArea)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NB_Size)
        Me.Controls.Add(Me.BTN_Ok)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Preview)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB_Type)
        Me.Controls.Add(Me.CB_Color)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetObjIcon"
        Me.Text = "オブジェクト情報設定"
        CType(Me.PB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NB_Size, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CB_Color As ComboBox
    Friend WithEvents CB_Type As ComboBox
    Friend WithEvents PB As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents BTN_Preview As Button
    Friend WithEvents BTN_Cancel As Button
    Friend WithEvents BTN_Ok As Button
    Friend WithEvents NB_Size As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents PreviewArea As Label
    Friend WithEvents TB_name As TextBox
    Friend WithEvents NumX As NumericUpDown
    Friend WithEvents NumY As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TB_Memo As TextBox
    Friend WithEvents Label4 As Label
End Class
