<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Questlimit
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

    'Windows フォーム デザイナーに必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Questlimit))
        Me.CB_QCharaList = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BTN_QCharaRefresh = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TDGV_QList = New CAnalyze.TDataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.BTN_Editquest = New System.Windows.Forms.Button()
        Me.BTN_DelQuest = New System.Windows.Forms.Button()
        Me.BTN_AddQuest = New System.Windows.Forms.Button()
        Me.BTN_Savequest = New System.Windows.Forms.Button()
        Me.QuestList = New CAnalyze.TDataGridView()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CB_shiftWeekly = New System.Windows.Forms.CheckBox()
        Me.CB_ShiftDayly = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.TDGV_QList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.QuestList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'CB_QCharaList
        '
        Me.CB_QCharaList.FormattingEnabled = True
        Me.CB_QCharaList.Location = New System.Drawing.Point(93, 6)
        Me.CB_QCharaList.Name = "CB_QCharaList"
        Me.CB_QCharaList.Size = New System.Drawing.Size(180, 20)
        Me.CB_QCharaList.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "対象キャラクター"
        '
        'BTN_QCharaRefresh
        '
        Me.BTN_QCharaRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_QCharaRefresh.Location = New System.Drawing.Point(386, 4)
        Me.BTN_QCharaRefresh.Name = "BTN_QCharaRefresh"
        Me.BTN_QCharaRefresh.Size = New System.Drawing.Size(62, 23)
        Me.BTN_QCharaRefresh.TabIndex = 6
        Me.BTN_QCharaRefresh.Text = "手動変更"
        Me.ToolTip1.SetToolTip(Me.BTN_QCharaRefresh, "リスト内容を手動変更できます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "変更を行ったあと、このボタンを押すことで修正を反映できます。")
        Me.BTN_QCharaRefresh.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(484, 211)
        Me.TabControl1.TabIndex = 8
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TDGV_QList)
        Me.TabPage1.Controls.Add(Me.BTN_QCharaRefresh)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.CB_QCharaList)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(476, 185)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "クエスト待機状態"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TDGV_QList
        '
        Me.TDGV_QList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDGV_QList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TDGV_QList.Location = New System.Drawing.Point(6, 35)
        Me.TDGV_QList.Name = "TDGV_QList"
        Me.TDGV_QList.RowTemplate.Height = 21
        Me.TDGV_QList.Size = New System.Drawing.Size(442, 142)
        Me.TDGV_QList.TabIndex = 7
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.BTN_Editquest)
        Me.TabPage2.Controls.Add(Me.BTN_DelQuest)
        Me.TabPage2.Controls.Add(Me.BTN_AddQuest)
        Me.TabPage2.Controls.Add(Me.BTN_Savequest)
        Me.TabPage2.Controls.Add(Me.QuestList)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(476, 185)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "対象クエスト"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'BTN_Editquest
        '
        Me.BTN_Editquest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Editquest.Location = New System.Drawing.Point(420, 52)
        Me.BTN_Editquest.Name = "BTN_Editquest"
        Me.BTN_Editquest.Size = New System.Drawing.Size(50, 23)
        Me.BTN_Editquest.TabIndex = 11
        Me.BTN_Editquest.Text = "編集"
        Me.ToolTip1.SetToolTip(Me.BTN_Editquest, "選択した行を編集することができます。")
        Me.BTN_Editquest.UseVisualStyleBackColor = True
        '
        'BTN_DelQuest
        '
        Me.BTN_DelQuest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_DelQuest.Location = New System.Drawing.Point(420, 91)
        Me.BTN_DelQuest.Name = "BTN_DelQuest"
        Me.BTN_DelQuest.Size = New System.Drawing.Size(50, 23)
        Me.BTN_DelQuest.TabIndex = 10
        Me.BTN_DelQuest.Text = "削除"
        Me.ToolTip1.SetToolTip(Me.BTN_DelQuest, "選択した行を削除できます。")
        Me.BTN_DelQuest.UseVisualStyleBackColor = True
        '
        'BTN_AddQuest
        '
        Me.BTN_AddQuest.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_AddQuest.Location = New System.Drawing.Point(420, 23)
        Me.BTN_AddQuest.Name = "BTN_AddQuest"
        Me.BTN_AddQuest.Size = New System.Drawing.Size(50, 23)
        Me.BTN_AddQuest.TabIndex = 9
        Me.BTN_AddQuest.Text = "追加"
        Me.BTN_AddQuest.UseVisualStyleBackColor = True
        '
        'BTN_Savequest
        '
        Me.BTN_Savequest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Savequest.Location = New System.Drawing.Point(420, 155)
        Me.BTN_Savequest.Name = "BTN_Savequest"
        Me.BTN_Savequest.Size = New System.Drawing.Size(50, 23)
        Me.BTN_Savequest.TabIndex = 8
        Me.BTN_Savequest.Text = "保存"
        Me.ToolTip1.SetToolTip(Me.BTN_Savequest, "追加・編集・削除等を実施した後、このボタンを押してください" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（押さずにアプリを終了した場合、変更は保存されません）")
        Me.BTN_Savequest.UseVisualStyleBackColor = True
        '
        'QuestList
        '
        Me.QuestList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QuestList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.QuestList.Location = New System.Drawing.Point(3, 22)
        Me.QuestList.MultiSelect = False
        Me.QuestList.Name = "QuestList"
        Me.QuestList.RowTemplate.Height = 21
        Me.QuestList.Size = New System.Drawing.Size(410, 155)
        Me.QuestList.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CB_shiftWeekly)
        Me.TabPage3.Controls.Add(Me.CB_ShiftDayly)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(476, 185)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "設定"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CB_shiftWeekly
        '
        Me.CB_shiftWeekly.AutoSize = True
        Me.CB_shiftWeekly.Location = New System.Drawing.Point(33, 51)
        Me.CB_shiftWeekly.Name = "CB_shiftWeekly"
        Me.CB_shiftWeekly.Size = New System.Drawing.Size(375, 16)
        Me.CB_shiftWeekly.TabIndex = 2
        Me.CB_shiftWeekly.Text = "火曜日、メンテまでに実施したウィークリークエストは「前日の月曜実施」扱い"
        Me.CB_shiftWeekly.UseVisualStyleBackColor = True
        '
        'CB_ShiftDayly
        '
        Me.CB_ShiftDayly.AutoSize = True
        Me.CB_ShiftDayly.Location = New System.Drawing.Point(33, 29)
        Me.CB_ShiftDayly.Name = "CB_ShiftDayly"
        Me.CB_ShiftDayly.Size = New System.Drawing.Size(312, 16)
        Me.CB_ShiftDayly.TabIndex = 1
        Me.CB_ShiftDayly.Text = "5:00AMまでに実施したデイリークエストは「前日実施」扱いする"
        Me.CB_ShiftDayly.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "■実施日記録補助"
        '
        'Questlimit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 211)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(500, 250)
        Me.Name = "Questlimit"
        Me.Text = "クエスト待機状態確認"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.TDGV_QList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.QuestList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CB_QCharaList As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents BTN_QCharaRefresh As Button
    Friend WithEvents TDGV_QList As TDataGridView
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents QuestList As TDataGridView
    Friend WithEvents BTN_Savequest As Button
    Friend WithEvents BTN_AddQuest As Button
    Friend WithEvents BTN_DelQuest As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents BTN_Editquest As Button
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Label2 As Label
    Friend WithEvents CB_ShiftDayly As CheckBox
    Friend WithEvents CB_shiftWeekly As CheckBox
End Class
