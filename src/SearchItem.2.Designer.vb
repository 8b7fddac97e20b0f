<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchItem
    Inherits System.Windows.Forms.Form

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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CB_Close = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Total = New System.Windows.Forms.Label()
        Me.CB_cut = New System.Windows.Forms.CheckBox()
        Me.TT_Roween = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SelectTotal = New System.Windows.Forms.Label()
        Me.DG = New TDataGridView()
        Me.CMS_R = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MI_Set = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMS_R.SuspendLayout()
        Me.SuspendLayout()
        '
        'CB_Close
        '
        Me.CB_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CB_Close.AutoSize = True
        Me.CB_Close.Location = New System.Drawing.Point(12, 336)
        Me.CB_Close.Name = "CB_Close"
        Me.CB_Close.Size = New System.Drawing.Size(67, 16)
        Me.CB_Close.TabIndex = 3
        Me.CB_Close.Text = "折り畳み"
        Me.CB_Close.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(438, 336)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "集計　           　　　　　　z"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Total
        '
        Me.Total.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Total.Location = New System.Drawing.Point(462, 332)
        Me.Total.Name = "Total"
        Me.Total.Size = New System.Drawing.Size(100, 23)
        Me.Total.TabIndex = 5
        Me.Total.Text = "0"
        Me.Total.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CB_cut
        '
        Me.CB_cut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CB_cut.AutoSize = True
        Me.CB_cut.Location = New System.Drawing.Point(106, 336)
        Me.CB_cut.Name = "CB_cut"
        Me.CB_cut.Size = New System.Drawing.Size(48, 16)
        Me.CB_cut.TabIndex = 6
        Me.CB_cut.Text = "切取"
        Me.CB_cut.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(285, 336)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "選択　           　　　　　　z"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SelectTotal
        '
        Me.SelectTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectTotal.Location = New System.Drawing.Point(311, 331)
        Me.SelectTotal.Name = "SelectTotal"
        Me.SelectTotal.Size = New System.Drawing.Size(100, 23)
        Me.SelectTotal.TabIndex = 8
        Me.SelectTotal.Text = "0"
        Me.SelectTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DG.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.DG.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.ContextMenuStrip = Me.CMS_R
        Me.DG.Location = New System.Drawing.Point(0, 0)
        Me.DG.Name = "DG"
        Me.DG.ReadOnly = True
        Me.DG.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.DG.RowHeadersWidth = 20
        Me.DG.RowTemplate.Height = 21
        Me.DG.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DG.Size = New System.Drawing.Size(583, 320)
        Me.DG.TabIndex = 0
        '
        'CMS_R
        '
        Me.CMS_R.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MI_Set})
        Me.CMS_R.Name = "CMS_R"
        Me.CMS_R.Size = New System.Drawing.Size(132, 26)
        '
        'MI_Set
        '
        Me.MI_Set.Name = "MI_Set"
        Me.MI_Set.Size = New System.Drawing.Size(131, 22)
        Me.MI_Set.Text = "履歴に登録"
        '
        'SearchItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.SelectTotal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CB_cut)
        Me.Controls.Add(Me.Total)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB_Close)
        Me.Controls.Add(Me.DG)
        Me.HelpButton = True
        Me.MinimumSize = New System.Drawing.Size(400, 200)
        Me.Name = "SearchItem"
        Me.Text = "SearchItem"
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMS_R.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
