<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KillCount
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
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KillCount))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BTN_Logging = New System.Windows.Forms.Button()
        Me.BTN_Reset = New System.Windows.Forms.Button()
        Me.CB_Autolog = New System.Windows.Forms.CheckBox()
        Me.LB_Count = New System.Windows.Forms.ListView()
        Me.CMS_killcount = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMI_TargetAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.TABC_killcount = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.BTN_TgtCount = New System.Windows.Forms.Button()
        Me.BTN_tgtSearch = New System.Windows.Forms.Button()
        Me.RB_Listed = New System.Windows.Forms.RadioButton()
        Me.RB_Count1 = New System.Windows.Forms.RadioButton()
        Me.RB_countAll = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BTN_Deltarget = New System.Windows.Forms.Button()
        Me.BTN_AddTarget = New System.Windows.Forms.Button()
        Me.TB_ctarget = New System.Windows.Forms.TextBox()
        Me.LB_ctarget = New System.Windows.Forms.ListBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BTN_tgtSearch2 = New System.Windows.Forms.Button()
        Me.TB_ctarget2 = New System.Windows.Forms.TextBox()
        Me.BTN_ManCount = New System.Windows.Forms.Button()
        Me.BTN_MVPDelete = New System.Windows.Forms.Button()
        Me.BTN_MVPItemAdd = New System.Windows.Forms.Button()
        Me.BTN_MVPItemUpdate = New System.Windows.Forms.Button()
        Me.TDGV_MapvsMvp = New CAnalyze.TDataGridView()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TT_Killcount = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        Me.CMS_killcount.SuspendLayout()
        Me.TABC_killcount.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.TDGV_MapvsMvp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BTN_Logging)
        Me.Panel1.Controls.Add(Me.BTN_Reset)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 251)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(579, 39)
        Me.Panel1.TabIndex = 1
        '
        'BTN_Logging
        '
        Me.BTN_Logging.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Logging.Location = New System.Drawing.Point(367, 6)
        Me.BTN_Logging.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_Logging.Name = "BTN_Logging"
        Me.BTN_Logging.Size = New System.Drawing.Size(100, 29)
        Me.BTN_Logging.TabIndex = 1
        Me.BTN_Logging.Text = "カウント記録"
        Me.BTN_Logging.UseVisualStyleBackColor = True
        Me.BTN_Logging.Visible = False
        '
        'BTN_Reset
        '
        Me.BTN_Reset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Reset.Location = New System.Drawing.Point(467, 6)
        Me.BTN_Reset.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_Reset.Name = "BTN_Reset"
        Me.BTN_Reset.Size = New System.Drawing.Size(100, 29)
        Me.BTN_Reset.TabIndex = 0
        Me.BTN_Reset.Text = "リセット"
        Me.BTN_Reset.UseVisualStyleBackColor = True
        '
        'CB_Autolog
        '
        Me.CB_Autolog.AutoSize = True
        Me.CB_Autolog.Location = New System.Drawing.Point(28, 31)
        Me.CB_Autolog.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_Autolog.Name = "CB_Autolog"
        Me.CB_Autolog.Size = New System.Drawing.Size(83, 19)
        Me.CB_Autolog.TabIndex = 2
        Me.CB_Autolog.Text = "記録する"
        Me.CB_Autolog.UseVisualStyleBackColor = True
        '
        'LB_Count
        '
        Me.LB_Count.ContextMenuStrip = Me.CMS_killcount
        Me.LB_Count.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LB_Count.FullRowSelect = True
        Me.LB_Count.HideSelection = False
        Me.LB_Count.Location = New System.Drawing.Point(4, 4)
        Me.LB_Count.Margin = New System.Windows.Forms.Padding(4)
        Me.LB_Count.Name = "LB_Count"
        Me.LB_Count.Size = New System.Drawing.Size(563, 214)
        Me.LB_Count.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LB_Count.TabIndex = 2
        Me.LB_Count.UseCompatibleStateImageBehavior = False
        Me.LB_Count.View = System.Windows.Forms.View.Details
        '
        'CMS_killcount
        '
        Me.CMS_killcount.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.CMS_killcount.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_TargetAdd})
        Me.CMS_killcount.Name = "CMS_killcount"
        Me.CMS_killcount.Size = New System.Drawing.Size(211, 28)
        '
        'TSMI_TargetAdd
        '
        Me.TSMI_TargetAdd.Name = "TSMI_TargetAdd"
        Me.TSMI_TargetAdd.Size = New System.Drawing.Size(210, 24)
        Me.TSMI_TargetAdd.Text = "討伐記録対象に追加"
        '
        'TABC_killcount
        '
        Me.TABC_killcount.Controls.Add(Me.TabPage1)
        Me.TABC_killcount.Controls.Add(Me.TabPage2)
        Me.TABC_killcount.Controls.Add(Me.TabPage3)
        Me.TABC_killcount.Controls.Add(Me.TabPage4)
        Me.TABC_killcount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TABC_killcount.Location = New System.Drawing.Point(0, 0)
        Me.TABC_killcount.Margin = New System.Windows.Forms.Padding(4)
        Me.TABC_killcount.Name = "TABC_killcount"
        Me.TABC_killcount.SelectedIndex = 0
        Me.TABC_killcount.ShowToolTips = True
        Me.TABC_killcount.Size = New System.Drawing.Size(579, 251)
        Me.TABC_killcount.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LB_Count)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(571, 222)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "討伐状況"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.BTN_TgtCount)
        Me.TabPage2.Controls.Add(Me.BTN_tgtSearch)
        Me.TabPage2.Controls.Add(Me.RB_Listed)
        Me.TabPage2.Controls.Add(Me.RB_Count1)
        Me.TabPage2.Controls.Add(Me.RB_countAll)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.BTN_Deltarget)
        Me.TabPage2.Controls.Add(Me.BTN_AddTarget)
        Me.TabPage2.Controls.Add(Me.TB_ctarget)
        Me.TabPage2.Controls.Add(Me.CB_Autolog)
        Me.TabPage2.Controls.Add(Me.LB_ctarget)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(571, 222)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ログ出力設定"
        Me.TabPage2.ToolTipText = "討伐完了した結果を記録するか否かを設定します"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'BTN_TgtCount
        '
        Me.BTN_TgtCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_TgtCount.Enabled = False
        Me.BTN_TgtCount.Location = New System.Drawing.Point(501, 59)
        Me.BTN_TgtCount.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_TgtCount.Name = "BTN_TgtCount"
        Me.BTN_TgtCount.Size = New System.Drawing.Size(60, 29)
        Me.BTN_TgtCount.TabIndex = 13
        Me.BTN_TgtCount.Text = "加算"
        Me.TT_Killcount.SetToolTip(Me.BTN_TgtCount, "選択している敵を討伐したとみなしてカウントします。")
        Me.BTN_TgtCount.UseVisualStyleBackColor = True
        '
        'BTN_tgtSearch
        '
        Me.BTN_tgtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_tgtSearch.Image = My.Resources.Resources.Search
        Me.BTN_tgtSearch.Location = New System.Drawing.Point(461, 26)
        Me.BTN_tgtSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_tgtSearch.Name = "BTN_tgtSearch"
        Me.BTN_tgtSearch.Size = New System.Drawing.Size(35, 29)
        Me.BTN_tgtSearch.TabIndex = 12
        Me.TT_Killcount.SetToolTip(Me.BTN_tgtSearch, "テキストボックスの値で登録済の敵名称を検索します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "正規表現に対応しています。")
        Me.BTN_tgtSearch.UseVisualStyleBackColor = True
        '
        'RB_Listed
        '
        Me.RB_Listed.AutoSize = True
        Me.RB_Listed.Location = New System.Drawing.Point(29, 150)
        Me.RB_Listed.Margin = New System.Windows.Forms.Padding(4)
        Me.RB_Listed.Name = "RB_Listed"
        Me.RB_Listed.Size = New System.Drawing.Size(103, 19)
        Me.RB_Listed.TabIndex = 11
        Me.RB_Listed.Text = "登録済対象"
        Me.TT_Killcount.SetToolTip(Me.RB_Listed, "討伐「済」となった敵のうち、討伐カウント対象に登録されている敵だけをカウントします")
        Me.RB_Listed.UseVisualStyleBackColor = True
        '
        'RB_Count1
        '
        Me.RB_Count1.AutoSize = True
        Me.RB_Count1.Location = New System.Drawing.Point(29, 122)
        Me.RB_Count1.Margin = New System.Windows.Forms.Padding(4)
        Me.RB_Count1.Name = "RB_Count1"
        Me.RB_Count1.Size = New System.Drawing.Size(88, 19)
        Me.RB_Count1.TabIndex = 10
        Me.RB_Count1.Text = "単体討伐"
        Me.TT_Killcount.SetToolTip(Me.RB_Count1, "討伐「済」となった敵のうち、1体討伐で完了するものだけをカウントします")
        Me.RB_Count1.UseVisualStyleBackColor = True
        '
        'RB_countAll
        '
        Me.RB_countAll.AutoSize = True
        Me.RB_countAll.Checked = True
        Me.RB_countAll.Location = New System.Drawing.Point(29, 95)
        Me.RB_countAll.Margin = New System.Windows.Forms.Padding(4)
        Me.RB_countAll.Name = "RB_countAll"
        Me.RB_countAll.Size = New System.Drawing.Size(97, 19)
        Me.RB_countAll.TabIndex = 9
        Me.RB_countAll.TabStop = True
        Me.RB_countAll.Text = "全ての討伐"
        Me.TT_Killcount.SetToolTip(Me.RB_countAll, "討伐「済」となった敵全てをカウントします")
        Me.RB_countAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 69)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "■記録対象"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(262, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "■討伐を記録　　　　　■討伐カウント対象"
        '
        'BTN_Deltarget
        '
        Me.BTN_Deltarget.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Deltarget.Enabled = False
        Me.BTN_Deltarget.Location = New System.Drawing.Point(501, 182)
        Me.BTN_Deltarget.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_Deltarget.Name = "BTN_Deltarget"
        Me.BTN_Deltarget.Size = New System.Drawing.Size(60, 29)
        Me.BTN_Deltarget.TabIndex = 5
        Me.BTN_Deltarget.Text = "削除"
        Me.TT_Killcount.SetToolTip(Me.BTN_Deltarget, "選択している敵の登録を解除します。")
        Me.BTN_Deltarget.UseVisualStyleBackColor = True
        '
        'BTN_AddTarget
        '
        Me.BTN_AddTarget.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_AddTarget.Location = New System.Drawing.Point(501, 26)
        Me.BTN_AddTarget.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_AddTarget.Name = "BTN_AddTarget"
        Me.BTN_AddTarget.Size = New System.Drawing.Size(60, 29)
        Me.BTN_AddTarget.TabIndex = 4
        Me.BTN_AddTarget.Text = "追加"
        Me.TT_Killcount.SetToolTip(Me.BTN_AddTarget, "左のテキストボックスに入力した名前を「討伐カウント対象として登録します。")
        Me.BTN_AddTarget.UseVisualStyleBackColor = True
        '
        'TB_ctarget
        '
        Me.TB_ctarget.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_ctarget.Location = New System.Drawing.Point(181, 28)
        Me.TB_ctarget.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_ctarget.Name = "TB_ctarget"
        Me.TB_ctarget.Size = New System.Drawing.Size(279, 22)
        Me.TB_ctarget.TabIndex = 3
        '
        'LB_ctarget
        '
        Me.LB_ctarget.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LB_ctarget.FormattingEnabled = True
        Me.LB_ctarget.ItemHeight = 15
        Me.LB_ctarget.Location = New System.Drawing.Point(181, 59)
        Me.LB_ctarget.Margin = New System.Windows.Forms.Padding(4)
        Me.LB_ctarget.Name = "LB_ctarget"
        Me.LB_ctarget.ScrollAlwaysVisible = True
        Me.LB_ctarget.Size = New System.Drawing.Size(313, 139)
        Me.LB_ctarget.TabIndex = 0
        Me.TT_Killcount.SetToolTip(Me.LB_ctarget, "記録対象が「登録済対象」のとき、カウントされる敵の名前を登録してください。")
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.BTN_tgtSearch2)
        Me.TabPage3.Controls.Add(Me.TB_ctarget2)
        Me.TabPage3.Controls.Add(Me.BTN_ManCount)
        Me.TabPage3.Controls.Add(Me.BTN_MVPDelete)
        Me.TabPage3.Controls.Add(Me.BTN_MVPItemAdd)
        Me.TabPage3.Controls.Add(Me.BTN_MVPItemUpdate)
        Me.TabPage3.Controls.Add(Me.TDGV_MapvsMvp)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(571, 222)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "MVP情報"
        Me.TabPage3.ToolTipText = "討伐カウントに対応していないMVPに対して、独自の討伐クエストを付与します。"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 200)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 15)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "MVP名検索"
        '
        'BTN_tgtSearch2
        '
        Me.BTN_tgtSearch2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_tgtSearch2.Image = My.Resources.Resources.Search
        Me.BTN_tgtSearch2.Location = New System.Drawing.Point(448, 190)
        Me.BTN_tgtSearch2.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_tgtSearch2.Name = "BTN_tgtSearch2"
        Me.BTN_tgtSearch2.Size = New System.Drawing.Size(32, 29)
        Me.BTN_tgtSearch2.TabIndex = 14
        Me.TT_Killcount.SetToolTip(Me.BTN_tgtSearch2, "テキストボックスの値で登録済の敵名称を検索します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "正規表現に対応しています。")
        Me.BTN_tgtSearch2.UseVisualStyleBackColor = True
        '
        'TB_ctarget2
        '
        Me.TB_ctarget2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_ctarget2.Location = New System.Drawing.Point(100, 193)
        Me.TB_ctarget2.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_ctarget2.Name = "TB_ctarget2"
        Me.TB_ctarget2.Size = New System.Drawing.Size(341, 22)
        Me.TB_ctarget2.TabIndex = 13
        '
        'BTN_ManCount
        '
        Me.BTN_ManCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_ManCount.Location = New System.Drawing.Point(489, 126)
        Me.BTN_ManCount.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_ManCount.Name = "BTN_ManCount"
        Me.BTN_ManCount.Size = New System.Drawing.Size(72, 29)
        Me.BTN_ManCount.TabIndex = 8
        Me.BTN_ManCount.Text = "討伐"
        Me.BTN_ManCount.UseVisualStyleBackColor = True
        '
        'BTN_MVPDelete
        '
        Me.BTN_MVPDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_MVPDelete.Location = New System.Drawing.Point(489, 40)
        Me.BTN_MVPDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_MVPDelete.Name = "BTN_MVPDelete"
        Me.BTN_MVPDelete.Size = New System.Drawing.Size(72, 29)
        Me.BTN_MVPDelete.TabIndex = 7
        Me.BTN_MVPDelete.Text = "削除"
        Me.BTN_MVPDelete.UseVisualStyleBackColor = True
        '
        'BTN_MVPItemAdd
        '
        Me.BTN_MVPItemAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_MVPItemAdd.Location = New System.Drawing.Point(489, 4)
        Me.BTN_MVPItemAdd.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_MVPItemAdd.Name = "BTN_MVPItemAdd"
        Me.BTN_MVPItemAdd.Size = New System.Drawing.Size(72, 29)
        Me.BTN_MVPItemAdd.TabIndex = 6
        Me.BTN_MVPItemAdd.Text = "追加"
        Me.BTN_MVPItemAdd.UseVisualStyleBackColor = True
        '
        'BTN_MVPItemUpdate
        '
        Me.BTN_MVPItemUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_MVPItemUpdate.Location = New System.Drawing.Point(489, 186)
        Me.BTN_MVPItemUpdate.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_MVPItemUpdate.Name = "BTN_MVPItemUpdate"
        Me.BTN_MVPItemUpdate.Size = New System.Drawing.Size(72, 29)
        Me.BTN_MVPItemUpdate.TabIndex = 5
        Me.BTN_MVPItemUpdate.Text = "保存"
        Me.BTN_MVPItemUpdate.UseVisualStyleBackColor = True
        '
        'TDGV_MapvsMvp
        '
        Me.TDGV_MapvsMvp.AllowMLPaste = True
        Me.TDGV_MapvsMvp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDGV_MapvsMvp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TDGV_MapvsMvp.Location = New System.Drawing.Point(4, 4)
        Me.TDGV_MapvsMvp.Margin = New System.Windows.Forms.Padding(4)
        Me.TDGV_MapvsMvp.MultiSelect = False
        Me.TDGV_MapvsMvp.Name = "TDGV_MapvsMvp"
        Me.TDGV_MapvsMvp.RowHeadersWidth = 51
        Me.TDGV_MapvsMvp.RowTemplate.Height = 21
        Me.TDGV_MapvsMvp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TDGV_MapvsMvp.Size = New System.Drawing.Size(477, 181)
        Me.TDGV_MapvsMvp.TabIndex = 4
        Me.TT_Killcount.SetToolTip(Me.TDGV_MapvsMvp, "討伐カウントに対応していないMVPに、独自の討伐を設定できます。")
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TextBox1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(571, 222)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "操作補助"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(571, 222)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'KillCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(579, 290)
        Me.Controls.Add(Me.TABC_killcount)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(594, 301)
        Me.Name = "KillCount"
        Me.Text = "討伐数確認"
        Me.Panel1.ResumeLayout(False)
        Me.CMS_killcount.ResumeLayout(False)
        Me.TABC_killcount.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.TDGV_MapvsMvp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents BTN_Reset As Button
    Friend WithEvents LB_Count As ListView
    Friend WithEvents BTN_Logging As Button
    Friend WithEvents CB_Autolog As CheckBox
    Friend WithEvents TABC_killcount As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents LB_ctarget As ListBox
    Friend WithEvents BTN_AddTarget As Button
    Friend WithEvents TB_ctarget As TextBox
    Friend WithEvents BTN_Deltarget As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents CMS_killcount As ContextMenuStrip
    Friend WithEvents TSMI_TargetAdd As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents RB_countAll As RadioButton
    Friend WithEvents RB_Count1 As RadioButton
    Friend WithEvents RB_Listed As RadioButton
    Friend WithEvents BTN_tgtSearch As Button
    Friend WithEvents BTN_TgtCount As Button
    Friend WithEvents TT_Killcount As ToolTip
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TDGV_MapvsMvp As TDataGridView
    Friend WithEvents BTN_MVPItemUpdate As Button
    Friend WithEvents BTN_MVPItemAdd As Button
    Friend WithEvents BTN_MVPDelete As Button
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents BTN_ManCount As Button
    Friend WithEvents BTN_tgtSearch2 As Button
    Friend WithEvents TB_ctarget2 As TextBox
    Friend WithEvents Label3 As Label
End Class
