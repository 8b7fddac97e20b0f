<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SearchItem
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナー で必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナー で必要です。
    'Windows フォーム デザイナー を使用して変更できます。  
    'コード エディター を使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchItem))
        Me.CB_Close = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Total = New System.Windows.Forms.Label()
        Me.CB_cut = New System.Windows.Forms.CheckBox()
        Me.TT_Roween = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SelectTotal = New System.Windows.Forms.Label()
        Me.CB_equip = New System.Windows.Forms.CheckBox()
        Me.CMS_R = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MI_Set = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MI_roween = New System.Windows.Forms.ToolStripMenuItem()
        Me.MI_Unitrix = New System.Windows.Forms.ToolStripMenuItem()
        Me.MI_Official = New System.Windows.Forms.ToolStripMenuItem()
        Me.DG = New CAnalyze.TDataGridView()
        Me.CMS_R.SuspendLayout()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.CB_cut.Location = New System.Drawing.Point(92, 336)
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
        Me.TT_Roween.SetToolTip(Me.Label2, "「小計」列の選択した行の値だけを加算します。")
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
        Me.TT_Roween.SetToolTip(Me.SelectTotal, "「小計」列の選択した行の値だけを加算します。")
        '
        'CB_equip
        '
        Me.CB_equip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CB_equip.AutoSize = True
        Me.CB_equip.Location = New System.Drawing.Point(193, 336)
        Me.CB_equip.Name = "CB_equip"
        Me.CB_equip.Size = New System.Drawing.Size(72, 16)
        Me.CB_equip.TabIndex = 9
        Me.CB_equip.Text = "装備変更"
        Me.TT_Roween.SetToolTip(Me.CB_equip, "これがチェックされている場合、「キャラが装備実施したアイテム」もリストに載せます。")
        Me.CB_equip.UseVisualStyleBackColor = True
        '
        'CMS_R
        '
        Me.CMS_R.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MI_Set, Me.ToolStripSeparator1, Me.MI_roween, Me.MI_Unitrix, Me.MI_Official})
        Me.CMS_R.Name = "CMS_R"
        Me.CMS_R.Size = New System.Drawing.Size(171, 98)
        '
        'MI_Set
        '
        Me.MI_Set.Name = "MI_Set"
        Me.MI_Set.Size = New System.Drawing.Size(170, 22)
        Me.MI_Set.Text = "履歴に登録"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
        '
        'MI_roween
        '
        Me.MI_roween.Name = "MI_roween"
        Me.MI_roween.Size = New System.Drawing.Size(170, 22)
        Me.MI_roween.Text = "Roween"
        Me.MI_roween.Visible = False
        '
        'MI_Unitrix
        '
        Me.MI_Unitrix.Name = "MI_Unitrix"
        Me.MI_Unitrix.Size = New System.Drawing.Size(170, 22)
        Me.MI_Unitrix.Text = "Unitrix"
        '
        'MI_Official
        '
        Me.MI_Official.Name = "MI_Official"
        Me.MI_Official.Size = New System.Drawing.Size(170, 22)
        Me.MI_Official.Text = "公式露店取引情報"
        '
        'DG
        '
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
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
        'SearchItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.CB_equip)
        Me.Controls.Add(Me.SelectTotal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CB_cut)
        Me.Controls.Add(Me.Total)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB_Close)
        Me.Controls.Add(Me.DG)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 200)
        Me.Name = "SearchItem"
        Me.Text = "チャット解析：アイテム"
        Me.CMS_R.ResumeLayout(False)
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DG As TDataGridView
    Friend WithEvents CB_Close As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Total As Label
    Friend WithEvents CB_cut As CheckBox
    Friend WithEvents TT_Roween As ToolTip
    Friend WithEvents Label2 As Label
    Friend WithEvents SelectTotal As Label
    Friend WithEvents CMS_R As ContextMenuStrip
    Friend WithEvents MI_Set As ToolStripMenuItem
    Friend WithEvents CB_equip As CheckBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents MI_roween As ToolStripMenuItem
    Friend WithEvents MI_Unitrix As ToolStripMenuItem
    Friend WithEvents MI_Official As ToolStripMenuItem
End Class
