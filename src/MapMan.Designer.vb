<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MapMan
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MapMan))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.BTN_new = New System.Windows.Forms.Button()
        Me.BTN_Edit = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BTN_Del = New System.Windows.Forms.Button()
        Me.CB_BB = New System.Windows.Forms.CheckBox()
        Me.BTN_CLR = New System.Windows.Forms.Button()
        Me.BTM_ASize = New System.Windows.Forms.Button()
        Me.BTN_Save = New System.Windows.Forms.Button()
        Me.TB_H = New System.Windows.Forms.TextBox()
        Me.TB_W = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TB_Py = New System.Windows.Forms.TextBox()
        Me.TB_Px = New System.Windows.Forms.TextBox()
        Me.BTN_Load = New System.Windows.Forms.Button()
        Me.DGV = New CAnalyze.TDataGridView()
        Me.TB_MName = New System.Windows.Forms.TextBox()
        Me.LBL_MName = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.LB_WhereList = New System.Windows.Forms.ListBox()
        Me.CMS_Wherelist = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMI_GetText = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_GetNaviText = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_GetNaviText2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_AddObject = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CB_AllowGetPos = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.BTN_CHK_Halloween = New System.Windows.Forms.Button()
        Me.CB_GroupID = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RB_Tgt_Bear = New System.Windows.Forms.RadioButton()
        Me.RB_Tgt_Lantan = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LB_HWItem = New System.Windows.Forms.ListBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BTN_EXP = New System.Windows.Forms.Button()
        Me.BTN_IMP = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RB4 = New System.Windows.Forms.RadioButton()
        Me.BTN_Auto = New System.Windows.Forms.Button()
        Me.LB_Size = New System.Windows.Forms.Label()
        Me.LB_Pos = New System.Windows.Forms.Label()
        Me.RB3 = New System.Windows.Forms.RadioButton()
        Me.RB2 = New System.Windows.Forms.RadioButton()
        Me.RB1 = New System.Windows.Forms.RadioButton()
        Me.BTN_HL1 = New System.Windows.Forms.Button()
        Me.BTN_HL2 = New System.Windows.Forms.Button()
        Me.BTN_HR2 = New System.Windows.Forms.Button()
        Me.BTN_HR1 = New System.Windows.Forms.Button()
        Me.BTN_VD2 = New System.Windows.Forms.Button()
        Me.BTN_VD1 = New System.Windows.Forms.Button()
        Me.BTN_VU1 = New System.Windows.Forms.Button()
        Me.BTN_VU2 = New System.Windows.Forms.Button()
        Me.TT_MapMan = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.CMS_Wherelist.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(643, 341)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.BTN_new)
        Me.TabPage1.Controls.Add(Me.BTN_Edit)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.BTN_Del)
        Me.TabPage1.Controls.Add(Me.CB_BB)
        Me.TabPage1.Controls.Add(Me.BTN_CLR)
        Me.TabPage1.Controls.Add(Me.BTM_ASize)
        Me.TabPage1.Controls.Add(Me.BTN_Save)
        Me.TabPage1.Controls.Add(Me.TB_H)
        Me.TabPage1.Controls.Add(Me.TB_W)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.TB_Py)
        Me.TabPage1.Controls.Add(Me.TB_Px)
        Me.TabPage1.Controls.Add(Me.BTN_Load)
        Me.TabPage1.Controls.Add(Me.DGV)
        Me.TabPage1.Controls.Add(Me.TB_MName)
        Me.TabPage1.Controls.Add(Me.LBL_MName)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(635, 312)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "オブジェクト管理"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'BTN_new
        '
        Me.BTN_new.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_new.Location = New System.Drawing.Point(549, 180)
        Me.BTN_new.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_new.Name = "BTN_new"
        Me.BTN_new.Size = New System.Drawing.Size(73, 29)
        Me.BTN_new.TabIndex = 16
        Me.BTN_new.Text = "Add"
        Me.BTN_new.UseVisualStyleBackColor = True
        '
        'BTN_Edit
        '
        Me.BTN_Edit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Edit.Location = New System.Drawing.Point(549, 144)
        Me.BTN_Edit.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_Edit.Name = "BTN_Edit"
        Me.BTN_Edit.Size = New System.Drawing.Size(73, 29)
        Me.BTN_Edit.TabIndex = 15
        Me.BTN_Edit.Text = "Edit"
        Me.BTN_Edit.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(558, 52)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 45)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "X" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Y" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'BTN_Del
        '
        Me.BTN_Del.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Del.Location = New System.Drawing.Point(549, 110)
        Me.BTN_Del.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_Del.Name = "BTN_Del"
        Me.BTN_Del.Size = New System.Drawing.Size(73, 29)
        Me.BTN_Del.TabIndex = 13
        Me.BTN_Del.Text = "Del"
        Me.BTN_Del.UseVisualStyleBackColor = True
        '
        'CB_BB
        '
        Me.CB_BB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB_BB.AutoSize = True
        Me.CB_BB.Location = New System.Drawing.Point(555, 216)
        Me.CB_BB.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_BB.Name = "CB_BB"
        Me.CB_BB.Size = New System.Drawing.Size(63, 19)
        Me.CB_BB.TabIndex = 12
        Me.CB_BB.Text = "ガータ"
        Me.CB_BB.UseVisualStyleBackColor = True
        '
        'BTN_CLR
        '
        Me.BTN_CLR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_CLR.Location = New System.Drawing.Point(467, 6)
        Me.BTN_CLR.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_CLR.Name = "BTN_CLR"
        Me.BTN_CLR.Size = New System.Drawing.Size(73, 29)
        Me.BTN_CLR.TabIndex = 11
        Me.BTN_CLR.Text = "Clear"
        Me.BTN_CLR.UseVisualStyleBackColor = True
        '
        'BTM_ASize
        '
        Me.BTM_ASize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTM_ASize.Location = New System.Drawing.Point(549, 6)
        Me.BTM_ASize.Margin = New System.Windows.Forms.Padding(4)
        Me.BTM_ASize.Name = "BTM_ASize"
        Me.BTM_ASize.Size = New System.Drawing.Size(73, 29)
        Me.BTM_ASize.TabIndex = 10
        Me.BTM_ASize.Text = "MapSize"
        Me.TT_MapMan.SetToolTip(Me.BTM_ASize, resources.GetString("BTM_ASize.ToolTip"))
        Me.BTM_ASize.UseVisualStyleBackColor = True
        '
        'BTN_Save
        '
        Me.BTN_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Save.Location = New System.Drawing.Point(549, 280)
        Me.BTN_Save.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_Save.Name = "BTN_Save"
        Me.BTN_Save.Size = New System.Drawing.Size(73, 29)
        Me.BTN_Save.TabIndex = 9
        Me.BTN_Save.Text = "Save"
        Me.BTN_Save.UseVisualStyleBackColor = True
        '
        'TB_H
        '
        Me.TB_H.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_H.Location = New System.Drawing.Point(417, 9)
        Me.TB_H.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_H.Name = "TB_H"
        Me.TB_H.Size = New System.Drawing.Size(40, 22)
        Me.TB_H.TabIndex = 7
        '
        'TB_W
        '
        Me.TB_W.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_W.Location = New System.Drawing.Point(349, 9)
        Me.TB_W.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_W.Name = "TB_W"
        Me.TB_W.Size = New System.Drawing.Size(40, 22)
        Me.TB_W.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(326, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "W           H"
        '
        'TB_Py
        '
        Me.TB_Py.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Py.Location = New System.Drawing.Point(581, 79)
        Me.TB_Py.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_Py.Name = "TB_Py"
        Me.TB_Py.Size = New System.Drawing.Size(40, 22)
        Me.TB_Py.TabIndex = 5
        '
        'TB_Px
        '
        Me.TB_Px.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Px.Location = New System.Drawing.Point(581, 48)
        Me.TB_Px.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_Px.Name = "TB_Px"
        Me.TB_Px.Size = New System.Drawing.Size(40, 22)
        Me.TB_Px.TabIndex = 4
        '
        'BTN_Load
        '
        Me.BTN_Load.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Load.Location = New System.Drawing.Point(549, 244)
        Me.BTN_Load.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_Load.Name = "BTN_Load"
        Me.BTN_Load.Size = New System.Drawing.Size(73, 29)
        Me.BTN_Load.TabIndex = 3
        Me.BTN_Load.Text = "Load"
        Me.BTN_Load.UseVisualStyleBackColor = True
        '
        'DGV
        '
        Me.DGV.AllowMLPaste = True
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV.Location = New System.Drawing.Point(17, 40)
        Me.DGV.Margin = New System.Windows.Forms.Padding(4)
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersWidth = 51
        Me.DGV.RowTemplate.Height = 21
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(523, 259)
        Me.DGV.TabIndex = 2
        '
        'TB_MName
        '
        Me.TB_MName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_MName.Location = New System.Drawing.Point(79, 9)
        Me.TB_MName.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_MName.Name = "TB_MName"
        Me.TB_MName.Size = New System.Drawing.Size(222, 22)
        Me.TB_MName.TabIndex = 1
        '
        'LBL_MName
        '
        Me.LBL_MName.AutoSize = True
        Me.LBL_MName.Location = New System.Drawing.Point(15, 12)
        Me.LBL_MName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LBL_MName.Name = "LBL_MName"
        Me.LBL_MName.Size = New System.Drawing.Size(53, 15)
        Me.LBL_MName.TabIndex = 0
        Me.LBL_MName.Text = "マップ名"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.LB_WhereList)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Size = New System.Drawing.Size(635, 312)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "/where行"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'LB_WhereList
        '
        Me.LB_WhereList.ContextMenuStrip = Me.CMS_Wherelist
        Me.LB_WhereList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LB_WhereList.FormattingEnabled = True
        Me.LB_WhereList.ItemHeight = 15
        Me.LB_WhereList.Location = New System.Drawing.Point(4, 4)
        Me.LB_WhereList.Margin = New System.Windows.Forms.Padding(4)
        Me.LB_WhereList.Name = "LB_WhereList"
        Me.LB_WhereList.Size = New System.Drawing.Size(627, 304)
        Me.LB_WhereList.TabIndex = 0
        '
        'CMS_Wherelist
        '
        Me.CMS_Wherelist.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.CMS_Wherelist.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_GetText, Me.TSMI_GetNaviText, Me.TSMI_GetNaviText2, Me.ToolStripSeparator1, Me.TSMI_AddObject})
        Me.CMS_Wherelist.Name = "CMS_Wherelist"
        Me.CMS_Wherelist.Size = New System.Drawing.Size(251, 106)
        '
        'TSMI_GetText
        '
        Me.TSMI_GetText.Name = "TSMI_GetText"
        Me.TSMI_GetText.Size = New System.Drawing.Size(250, 24)
        Me.TSMI_GetText.Text = "コピー"
        '
        'TSMI_GetNaviText
        '
        Me.TSMI_GetNaviText.Name = "TSMI_GetNaviText"
        Me.TSMI_GetNaviText.Size = New System.Drawing.Size(250, 24)
        Me.TSMI_GetNaviText.Text = "ナビテキスト取得"
        '
        'TSMI_GetNaviText2
        '
        Me.TSMI_GetNaviText2.Name = "TSMI_GetNaviText2"
        Me.TSMI_GetNaviText2.Size = New System.Drawing.Size(250, 24)
        Me.TSMI_GetNaviText2.Text = "ナビテキスト取得（/navi付）"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(247, 6)
        '
        'TSMI_AddObject
        '
        Me.TSMI_AddObject.Name = "TSMI_AddObject"
        Me.TSMI_AddObject.Size = New System.Drawing.Size(250, 24)
        Me.TSMI_AddObject.Text = "オブジェクト追加"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox4)
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.LB_HWItem)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(635, 312)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Halloween"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.CB_AllowGetPos)
        Me.GroupBox4.Location = New System.Drawing.Point(356, 143)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(271, 144)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "位置情報コマンド"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(15, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(250, 88)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "ROクライアント上の発言でナビ情報を取得できます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・書式：位置情報 熊 001" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
    "熊（ジャッキーベア）、ランタンを指定可能。No" &
    ".部分はゼロ埋め3桁固定。"
        '
        'CB_AllowGetPos
        '
        Me.CB_AllowGetPos.AutoSize = True
        Me.CB_AllowGetPos.Location = New System.Drawing.Point(10, 21)
        Me.CB_AllowGetPos.Name = "CB_AllowGetPos"
        Me.CB_AllowGetPos.Size = New System.Drawing.Size(83, 19)
        Me.CB_AllowGetPos.TabIndex = 3
        Me.CB_AllowGetPos.Text = "許可する"
        Me.CB_AllowGetPos.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.BTN_CHK_Halloween)
        Me.GroupBox3.Controls.Add(Me.CB_GroupID)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.RB_Tgt_Bear)
        Me.GroupBox3.Controls.Add(Me.RB_Tgt_Lantan)
        Me.GroupBox3.Location = New System.Drawing.Point(356, 32)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(271, 105)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "確認対象"
        '
        'BTN_CHK_Halloween
        '
        Me.BTN_CHK_Halloween.Location = New System.Drawing.Point(180, 60)
        Me.BTN_CHK_Halloween.Name = "BTN_CHK_Halloween"
        Me.BTN_CHK_Halloween.Size = New System.Drawing.Size(75, 23)
        Me.BTN_CHK_Halloween.TabIndex = 4
        Me.BTN_CHK_Halloween.Text = "確認"
        Me.BTN_CHK_Halloween.UseVisualStyleBackColor = True
        '
        'CB_GroupID
        '
        Me.CB_GroupID.FormattingEnabled = True
        Me.CB_GroupID.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G"})
        Me.CB_GroupID.Location = New System.Drawing.Point(74, 60)
        Me.CB_GroupID.Name = "CB_GroupID"
        Me.CB_GroupID.Size = New System.Drawing.Size(63, 23)
        Me.CB_GroupID.TabIndex = 3
        Me.CB_GroupID.Text = "A"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "グループ"
        '
        'RB_Tgt_Bear
        '
        Me.RB_Tgt_Bear.AutoSize = True
        Me.RB_Tgt_Bear.Location = New System.Drawing.Point(112, 23)
        Me.RB_Tgt_Bear.Name = "RB_Tgt_Bear"
        Me.RB_Tgt_Bear.Size = New System.Drawing.Size(106, 19)
        Me.RB_Tgt_Bear.TabIndex = 1
        Me.RB_Tgt_Bear.Tag = "bear"
        Me.RB_Tgt_Bear.Text = "ジャッキーベア"
        Me.RB_Tgt_Bear.UseVisualStyleBackColor = True
        '
        'RB_Tgt_Lantan
        '
        Me.RB_Tgt_Lantan.AutoSize = True
        Me.RB_Tgt_Lantan.Checked = True
        Me.RB_Tgt_Lantan.Location = New System.Drawing.Point(17, 23)
        Me.RB_Tgt_Lantan.Name = "RB_Tgt_Lantan"
        Me.RB_Tgt_Lantan.Size = New System.Drawing.Size(70, 19)
        Me.RB_Tgt_Lantan.TabIndex = 0
        Me.RB_Tgt_Lantan.TabStop = True
        Me.RB_Tgt_Lantan.Tag = "rntn"
        Me.RB_Tgt_Lantan.Text = "ランタン"
        Me.RB_Tgt_Lantan.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "■発見済アイテム"
        '
        'LB_HWItem
        '
        Me.LB_HWItem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LB_HWItem.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.LB_HWItem.FormattingEnabled = True
        Me.LB_HWItem.ItemHeight = 15
        Me.LB_HWItem.Location = New System.Drawing.Point(11, 32)
        Me.LB_HWItem.Name = "LB_HWItem"
        Me.LB_HWItem.Size = New System.Drawing.Size(325, 274)
        Me.LB_HWItem.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(635, 312)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "初期設定"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.BTN_EXP)
        Me.GroupBox2.Controls.Add(Me.BTN_IMP)
        Me.GroupBox2.Location = New System.Drawing.Point(319, 8)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(287, 68)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ROクライアントメモ"
        '
        'BTN_EXP
        '
        Me.BTN_EXP.Location = New System.Drawing.Point(153, 36)
        Me.BTN_EXP.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_EXP.Name = "BTN_EXP"
        Me.BTN_EXP.Size = New System.Drawing.Size(100, 29)
        Me.BTN_EXP.TabIndex = 1
        Me.BTN_EXP.Text = "エクスポート"
        Me.BTN_EXP.UseVisualStyleBackColor = True
        Me.BTN_EXP.Visible = False
        '
        'BTN_IMP
        '
        Me.BTN_IMP.Location = New System.Drawing.Point(24, 36)
        Me.BTN_IMP.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_IMP.Name = "BTN_IMP"
        Me.BTN_IMP.Size = New System.Drawing.Size(100, 29)
        Me.BTN_IMP.TabIndex = 0
        Me.BTN_IMP.Text = "インポート"
        Me.BTN_IMP.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.RB4)
        Me.GroupBox1.Controls.Add(Me.BTN_Auto)
        Me.GroupBox1.Controls.Add(Me.LB_Size)
        Me.GroupBox1.Controls.Add(Me.LB_Pos)
        Me.GroupBox1.Controls.Add(Me.RB3)
        Me.GroupBox1.Controls.Add(Me.RB2)
        Me.GroupBox1.Controls.Add(Me.RB1)
        Me.GroupBox1.Controls.Add(Me.BTN_HL1)
        Me.GroupBox1.Controls.Add(Me.BTN_HL2)
        Me.GroupBox1.Controls.Add(Me.BTN_HR2)
        Me.GroupBox1.Controls.Add(Me.BTN_HR1)
        Me.GroupBox1.Controls.Add(Me.BTN_VD2)
        Me.GroupBox1.Controls.Add(Me.BTN_VD1)
        Me.GroupBox1.Controls.Add(Me.BTN_VU1)
        Me.GroupBox1.Controls.Add(Me.BTN_VU2)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 8)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(300, 285)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ウィンドウ表示位置"
        '
        'RB4
        '
        Me.RB4.AutoSize = True
        Me.RB4.Location = New System.Drawing.Point(168, 121)
        Me.RB4.Margin = New System.Windows.Forms.Padding(4)
        Me.RB4.Name = "RB4"
        Me.RB4.Size = New System.Drawing.Size(110, 19)
        Me.RB4.TabIndex = 15
        Me.RB4.TabStop = True
        Me.RB4.Text = "AutoMapSize"
        Me.RB4.UseVisualStyleBackColor = True
        Me.RB4.Visible = False
        '
        'BTN_Auto
        '
        Me.BTN_Auto.Location = New System.Drawing.Point(187, 149)
        Me.BTN_Auto.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_Auto.Name = "BTN_Auto"
        Me.BTN_Auto.Size = New System.Drawing.Size(100, 29)
        Me.BTN_Auto.TabIndex = 14
        Me.BTN_Auto.Text = "Auto"
        Me.TT_MapMan.SetToolTip(Me.BTN_Auto, "ROクライアントの保存データから、クライアントの位置を自動判断します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "クライアント起動後にクライアントWindowを動かした場合には正しく判定できません。")
        Me.BTN_Auto.UseVisualStyleBackColor = True
        Me.BTN_Auto.Visible = False
        '
        'LB_Size
        '
        Me.LB_Size.AutoSize = True
        Me.LB_Size.Location = New System.Drawing.Point(9, 124)
        Me.LB_Size.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LB_Size.Name = "LB_Size"
        Me.LB_Size.Size = New System.Drawing.Size(21, 30)
        Me.LB_Size.TabIndex = 13
        Me.LB_Size.Text = "W:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "H:"
        '
        'LB_Pos
        '
        Me.LB_Pos.AutoSize = True
        Me.LB_Pos.Location = New System.Drawing.Point(9, 35)
        Me.LB_Pos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LB_Pos.Name = "LB_Pos"
        Me.LB_Pos.Size = New System.Drawing.Size(19, 30)
        Me.LB_Pos.TabIndex = 12
        Me.LB_Pos.Text = "X:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Y:"
        '
        'RB3
        '
        Me.RB3.AutoSize = True
        Me.RB3.Location = New System.Drawing.Point(187, 85)
        Me.RB3.Margin = New System.Windows.Forms.Padding(4)
        Me.RB3.Name = "RB3"
        Me.RB3.Size = New System.Drawing.Size(93, 19)
        Me.RB3.TabIndex = 11
        Me.RB3.Text = "サイズ変更"
        Me.RB3.UseVisualStyleBackColor = True
        '
        'RB2
        '
        Me.RB2.AutoSize = True
        Me.RB2.Location = New System.Drawing.Point(187, 58)
        Me.RB2.Margin = New System.Windows.Forms.Padding(4)
        Me.RB2.Name = "RB2"
        Me.RB2.Size = New System.Drawing.Size(58, 19)
        Me.RB2.TabIndex = 10
        Me.RB2.Text = "移動"
        Me.RB2.UseVisualStyleBackColor = True
        '
        'RB1
        '
        Me.RB1.AutoSize = True
        Me.RB1.Checked = True
        Me.RB1.Location = New System.Drawing.Point(187, 30)
        Me.RB1.Margin = New System.Windows.Forms.Padding(4)
        Me.RB1.Name = "RB1"
        Me.RB1.Size = New System.Drawing.Size(58, 19)
        Me.RB1.TabIndex = 9
        Me.RB1.TabStop = True
        Me.RB1.Text = "ロック"
        Me.RB1.UseVisualStyleBackColor = True
        '
        'BTN_HL1
        '
        Me.BTN_HL1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BTN_HL1.Location = New System.Drawing.Point(44, 86)
        Me.BTN_HL1.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_HL1.Name = "BTN_HL1"
        Me.BTN_HL1.Size = New System.Drawing.Size(33, 31)
        Me.BTN_HL1.TabIndex = 8
        Me.BTN_HL1.Tag = "-1"
        Me.BTN_HL1.Text = "←"
        Me.BTN_HL1.UseVisualStyleBackColor = True
        '
        'BTN_HL2
        '
        Me.BTN_HL2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BTN_HL2.Location = New System.Drawing.Point(12, 86)
        Me.BTN_HL2.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_HL2.Name = "BTN_HL2"
        Me.BTN_HL2.Size = New System.Drawing.Size(33, 31)
        Me.BTN_HL2.TabIndex = 7
        Me.BTN_HL2.Tag = "-10"
        Me.BTN_HL2.Text = "←"
        Me.BTN_HL2.UseVisualStyleBackColor = True
        '
        'BTN_HR2
        '
        Me.BTN_HR2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BTN_HR2.Location = New System.Drawing.Point(140, 86)
        Me.BTN_HR2.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_HR2.Name = "BTN_HR2"
        Me.BTN_HR2.Size = New System.Drawing.Size(33, 31)
        Me.BTN_HR2.TabIndex = 6
        Me.BTN_HR2.Tag = "10"
        Me.BTN_HR2.Text = "→"
        Me.BTN_HR2.UseVisualStyleBackColor = True
        '
        'BTN_HR1
        '
        Me.BTN_HR1.Location = New System.Drawing.Point(108, 86)
        Me.BTN_HR1.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_HR1.Name = "BTN_HR1"
        Me.BTN_HR1.Size = New System.Drawing.Size(33, 31)
        Me.BTN_HR1.TabIndex = 5
        Me.BTN_HR1.Tag = "1"
        Me.BTN_HR1.Text = "→"
        Me.BTN_HR1.UseVisualStyleBackColor = True
        '
        'BTN_VD2
        '
        Me.BTN_VD2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BTN_VD2.Location = New System.Drawing.Point(76, 146)
        Me.BTN_VD2.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_VD2.Name = "BTN_VD2"
        Me.BTN_VD2.Size = New System.Drawing.Size(33, 31)
        Me.BTN_VD2.TabIndex = 4
        Me.BTN_VD2.Tag = "10"
        Me.BTN_VD2.Text = "↓"
        Me.BTN_VD2.UseVisualStyleBackColor = True
        '
        'BTN_VD1
        '
        Me.BTN_VD1.Location = New System.Drawing.Point(76, 116)
        Me.BTN_VD1.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_VD1.Name = "BTN_VD1"
        Me.BTN_VD1.Size = New System.Drawing.Size(33, 31)
        Me.BTN_VD1.TabIndex = 3
        Me.BTN_VD1.Tag = "1"
        Me.BTN_VD1.Text = "↓"
        Me.BTN_VD1.UseVisualStyleBackColor = True
        '
        'BTN_VU1
        '
        Me.BTN_VU1.Location = New System.Drawing.Point(76, 58)
        Me.BTN_VU1.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_VU1.Name = "BTN_VU1"
        Me.BTN_VU1.Size = New System.Drawing.Size(33, 31)
        Me.BTN_VU1.TabIndex = 2
        Me.BTN_VU1.Tag = "-1"
        Me.BTN_VU1.Text = "↑"
        Me.BTN_VU1.UseVisualStyleBackColor = True
        '
        'BTN_VU2
        '
        Me.BTN_VU2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BTN_VU2.Location = New System.Drawing.Point(76, 28)
        Me.BTN_VU2.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_VU2.Name = "BTN_VU2"
        Me.BTN_VU2.Size = New System.Drawing.Size(33, 31)
        Me.BTN_VU2.TabIndex = 1
        Me.BTN_VU2.Tag = "-10"
        Me.BTN_VU2.Text = "↑"
        Me.BTN_VU2.UseVisualStyleBackColor = True
        '
        'MapMan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 341)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(661, 388)
        Me.Name = "MapMan"
        Me.Text = "地図管理"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.CMS_Wherelist.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents BTN_VD2 As Button
    Friend WithEvents BTN_VD1 As Button
    Friend WithEvents BTN_VU1 As Button
    Friend WithEvents BTN_VU2 As Button
    Friend WithEvents BTN_HL1 As Button
    Friend WithEvents BTN_HL2 As Button
    Friend WithEvents BTN_HR2 As Button
    Friend WithEvents BTN_HR1 As Button
    Friend WithEvents RB3 As RadioButton
    Friend WithEvents RB2 As RadioButton
    Friend WithEvents RB1 As RadioButton
    Friend WithEvents LB_Pos As Label
    Friend WithEvents LB_Size As Label
    Friend WithEvents TB_MName As TextBox
    Friend WithEvents LBL_MName As Label
    Friend WithEvents DGV As TDataGridView
    Friend WithEvents BTN_Load As Button
    Friend WithEvents TB_Py As TextBox
    Friend WithEvents TB_Px As TextBox
    Friend WithEvents TB_H As TextBox
    Friend WithEvents TB_W As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents BTN_Save As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents BTN_EXP As Button
    Friend WithEvents BTN_IMP As Button
    Friend WithEvents BTM_ASize As Button
    Friend WithEvents BTN_CLR As Button
    Friend WithEvents CB_BB As CheckBox
    Friend WithEvents BTN_Del As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents BTN_new As Button
    Friend WithEvents BTN_Edit As Button
    Friend WithEvents BTN_Auto As Button
    Friend WithEvents RB4 As RadioButton
    Friend WithEvents TT_MapMan As ToolTip
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents LB_WhereList As ListBox
    Friend WithEvents CMS_Wherelist As ContextMenuStrip
    Friend WithEvents TSMI_GetNaviText As ToolStripMenuItem
    Friend WithEvents TSMI_GetNaviText2 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TSMI_AddObject As ToolStripMenuItem
    Friend WithEvents TSMI_GetText As ToolStripMenuItem
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents Label3 As Label
    Friend WithEvents LB_HWItem As ListBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents RB_Tgt_Bear As RadioButton
    Friend WithEvents RB_Tgt_Lantan As RadioButton
    Friend WithEvents CB_GroupID As ComboBox
    Friend WithEvents BTN_CHK_Halloween As Button
    Friend WithEvents CB_AllowGetPos As CheckBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label5 As Label
End Class
