<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LBL_ExistNewver = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BTN_VerCheck = New System.Windows.Forms.Button()
        Me.L_DataVer2 = New System.Windows.Forms.Label()
        Me.L_DataVer = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.TB_Calc = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PB1 = New System.Windows.Forms.PictureBox()
        Me.Readbuf = New System.Windows.Forms.TextBox()
        Me.LCredit = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GB2 = New System.Windows.Forms.GroupBox()
        Me.CB_Quest = New System.Windows.Forms.CheckBox()
        Me.CB_KCount = New System.Windows.Forms.CheckBox()
        Me.CB_Map = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CB_CALFO = New System.Windows.Forms.CheckBox()
        Me.CB_CheckItem = New System.Windows.Forms.CheckBox()
        Me.GB1 = New System.Windows.Forms.GroupBox()
        Me.BTN_BackupChat = New System.Windows.Forms.Button()
        Me.LChat = New System.Windows.Forms.Label()
        Me.CB_Rename = New System.Windows.Forms.CheckBox()
        Me.BTN_SetChat = New System.Windows.Forms.Button()
        Me.L21 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.BTN_CItemDown = New System.Windows.Forms.Button()
        Me.BTN_CItemUp = New System.Windows.Forms.Button()
        Me.Btn_SaveChar = New System.Windows.Forms.Button()
        Me.CB_Server = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BTN_CAuto = New System.Windows.Forms.Button()
        Me.TB_NewChar = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LB_Charname = New System.Windows.Forms.ListBox()
        Me.BTN_DelChar = New System.Windows.Forms.Button()
        Me.BTN_SetChar = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ItemList = New CAnalyze.TDataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BTN_SearchItem = New System.Windows.Forms.Button()
        Me.TB_Starget = New System.Windows.Forms.TextBox()
        Me.BTN_SItem = New System.Windows.Forms.Button()
        Me.LBL_21 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BTN_SaveBtm = New System.Windows.Forms.Button()
        Me.TB_BtmItem = New System.Windows.Forms.TextBox()
        Me.BTN_DelBtm = New System.Windows.Forms.Button()
        Me.BTN_AddBtm = New System.Windows.Forms.Button()
        Me.BottomList = New System.Windows.Forms.ListBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CB_cut_save = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TB_cutText = New System.Windows.Forms.TextBox()
        Me.RB_4char = New System.Windows.Forms.RadioButton()
        Me.RB_cuttext = New System.Windows.Forms.RadioButton()
        Me.RB_Wear = New System.Windows.Forms.RadioButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SS_Watch = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Notify = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.CMS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.M_CALFO = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Item = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Map = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_KCount = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_Quest = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_ToForward = New System.Windows.Forms.ToolStripMenuItem()
        Me.M_setting = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.M_End = New System.Windows.Forms.ToolStripMenuItem()
        Me.TT_MainForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PB1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GB2.SuspendLayout()
        Me.GB1.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.ItemList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.CMS.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(645, 362)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LBL_ExistNewver)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.LinkLabel1)
        Me.TabPage1.Controls.Add(Me.TB_Calc)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.PB1)
        Me.TabPage1.Controls.Add(Me.Readbuf)
        Me.TabPage1.Controls.Add(Me.LCredit)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(637, 333)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "About"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'LBL_ExistNewver
        '
        Me.LBL_ExistNewver.AutoSize = True
        Me.LBL_ExistNewver.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LBL_ExistNewver.ForeColor = System.Drawing.Color.Red
        Me.LBL_ExistNewver.Location = New System.Drawing.Point(193, 52)
        Me.LBL_ExistNewver.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LBL_ExistNewver.Name = "LBL_ExistNewver"
        Me.LBL_ExistNewver.Size = New System.Drawing.Size(86, 15)
        Me.LBL_ExistNewver.TabIndex = 11
        Me.LBL_ExistNewver.Text = "vercompair"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BTN_VerCheck)
        Me.GroupBox1.Controls.Add(Me.L_DataVer2)
        Me.GroupBox1.Controls.Add(Me.L_DataVer)
        Me.GroupBox1.Location = New System.Drawing.Point(91, 145)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(517, 122)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "データバージョン"
        '
        'BTN_VerCheck
        '
        Me.BTN_VerCheck.Location = New System.Drawing.Point(365, 86)
        Me.BTN_VerCheck.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_VerCheck.Name = "BTN_VerCheck"
        Me.BTN_VerCheck.Size = New System.Drawing.Size(124, 29)
        Me.BTN_VerCheck.TabIndex = 5
        Me.BTN_VerCheck.Text = "バージョン確認"
        Me.BTN_VerCheck.UseVisualStyleBackColor = True
        '
        'L_DataVer2
        '
        Me.L_DataVer2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.L_DataVer2.Location = New System.Drawing.Point(233, 19)
        Me.L_DataVer2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L_DataVer2.Name = "L_DataVer2"
        Me.L_DataVer2.Size = New System.Drawing.Size(233, 86)
        Me.L_DataVer2.TabIndex = 6
        Me.L_DataVer2.Text = "クエストリスト：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MVPリスト 　　："
        '
        'L_DataVer
        '
        Me.L_DataVer.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.L_DataVer.Location = New System.Drawing.Point(8, 19)
        Me.L_DataVer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L_DataVer.Name = "L_DataVer"
        Me.L_DataVer.Size = New System.Drawing.Size(233, 86)
        Me.L_DataVer.TabIndex = 4
        Me.L_DataVer.Text = "アイテムリスト：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "接尾語リスト　：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(99, 100)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(307, 15)
        Me.LinkLabel1.TabIndex = 9
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://canalyze-updates.example/RO/index.php?ChatAnalyzer"
        '
        'TB_Calc
        '
        Me.TB_Calc.Location = New System.Drawing.Point(11, 298)
        Me.TB_Calc.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_Calc.Name = "TB_Calc"
        Me.TB_Calc.Size = New System.Drawing.Size(132, 22)
        Me.TB_Calc.TabIndex = 7
        Me.TB_Calc.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(523, 295)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 29)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'PB1
        '
        Me.PB1.Location = New System.Drawing.Point(19, 18)
        Me.PB1.Margin = New System.Windows.Forms.Padding(4)
        Me.PB1.Name = "PB1"
        Me.PB1.Size = New System.Drawing.Size(67, 62)
        Me.PB1.TabIndex = 3
        Me.PB1.TabStop = False
        '
        'Readbuf
        '
        Me.Readbuf.Location = New System.Drawing.Point(164, 298)
        Me.Readbuf.Margin = New System.Windows.Forms.Padding(4)
        Me.Readbuf.Name = "Readbuf"
        Me.Readbuf.Size = New System.Drawing.Size(336, 22)
        Me.Readbuf.TabIndex = 2
        Me.Readbuf.Visible = False
        '
        'LCredit
        '
        Me.LCredit.AutoSize = True
        Me.LCredit.Location = New System.Drawing.Point(99, 52)
        Me.LCredit.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LCredit.Name = "LCredit"
        Me.LCredit.Size = New System.Drawing.Size(48, 15)
        Me.LCredit.TabIndex = 1
        Me.LCredit.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(97, 18)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ChatAnalyzer"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GB2)
        Me.TabPage2.Controls.Add(Me.GB1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(637, 333)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "機能設定"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GB2
        '
        Me.GB2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB2.Controls.Add(Me.CB_Quest)
        Me.GB2.Controls.Add(Me.CB_KCount)
        Me.GB2.Controls.Add(Me.CB_Map)
        Me.GB2.Controls.Add(Me.CheckBox1)
        Me.GB2.Controls.Add(Me.CB_CALFO)
        Me.GB2.Controls.Add(Me.CB_CheckItem)
        Me.GB2.Location = New System.Drawing.Point(12, 136)
        Me.GB2.Margin = New System.Windows.Forms.Padding(4)
        Me.GB2.Name = "GB2"
        Me.GB2.Padding = New System.Windows.Forms.Padding(4)
        Me.GB2.Size = New System.Drawing.Size(611, 125)
        Me.GB2.TabIndex = 5
        Me.GB2.TabStop = False
        Me.GB2.Text = "監視機能"
        '
        'CB_Quest
        '
        Me.CB_Quest.AutoSize = True
        Me.CB_Quest.Location = New System.Drawing.Point(311, 35)
        Me.CB_Quest.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_Quest.Name = "CB_Quest"
        Me.CB_Quest.Size = New System.Drawing.Size(132, 19)
        Me.CB_Quest.TabIndex = 5
        Me.CB_Quest.Text = "クエスト待機状態"
        Me.CB_Quest.UseVisualStyleBackColor = True
        '
        'CB_KCount
        '
        Me.CB_KCount.AutoSize = True
        Me.CB_KCount.Location = New System.Drawing.Point(171, 75)
        Me.CB_KCount.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_KCount.Name = "CB_KCount"
        Me.CB_KCount.Size = New System.Drawing.Size(89, 19)
        Me.CB_KCount.TabIndex = 4
        Me.CB_KCount.Text = "討伐確認"
        Me.CB_KCount.UseVisualStyleBackColor = True
        '
        'CB_Map
        '
        Me.CB_Map.AutoSize = True
        Me.CB_Map.Location = New System.Drawing.Point(171, 35)
        Me.CB_Map.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_Map.Name = "CB_Map"
        Me.CB_Map.Size = New System.Drawing.Size(89, 19)
        Me.CB_Map.TabIndex = 3
        Me.CB_Map.Text = "地図情報"
        Me.CB_Map.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(399, 75)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(150, 19)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "アイテムテーブル管理"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'CB_CALFO
        '
        Me.CB_CALFO.AutoSize = True
        Me.CB_CALFO.Location = New System.Drawing.Point(25, 35)
        Me.CB_CALFO.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_CALFO.Name = "CB_CALFO"
        Me.CB_CALFO.Size = New System.Drawing.Size(74, 19)
        Me.CB_CALFO.TabIndex = 0
        Me.CB_CALFO.Text = "罠判定"
        Me.CB_CALFO.UseVisualStyleBackColor = True
        '
        'CB_CheckItem
        '
        Me.CB_CheckItem.AutoSize = True
        Me.CB_CheckItem.Location = New System.Drawing.Point(25, 75)
        Me.CB_CheckItem.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_CheckItem.Name = "CB_CheckItem"
        Me.CB_CheckItem.Size = New System.Drawing.Size(104, 19)
        Me.CB_CheckItem.TabIndex = 2
        Me.CB_CheckItem.Text = "アイテム価格"
        Me.CB_CheckItem.UseVisualStyleBackColor = True
        '
        'GB1
        '
        Me.GB1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB1.Controls.Add(Me.BTN_BackupChat)
        Me.GB1.Controls.Add(Me.LChat)
        Me.GB1.Controls.Add(Me.CB_Rename)
        Me.GB1.Controls.Add(Me.BTN_SetChat)
        Me.GB1.Controls.Add(Me.L21)
        Me.GB1.Location = New System.Drawing.Point(11, 14)
        Me.GB1.Margin = New System.Windows.Forms.Padding(4)
        Me.GB1.Name = "GB1"
        Me.GB1.Padding = New System.Windows.Forms.Padding(4)
        Me.GB1.Size = New System.Drawing.Size(612, 115)
        Me.GB1.TabIndex = 4
        Me.GB1.TabStop = False
        Me.GB1.Text = "監視対象ファイル"
        '
        'BTN_BackupChat
        '
        Me.BTN_BackupChat.Location = New System.Drawing.Point(469, 71)
        Me.BTN_BackupChat.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_BackupChat.Name = "BTN_BackupChat"
        Me.BTN_BackupChat.Size = New System.Drawing.Size(128, 29)
        Me.BTN_BackupChat.TabIndex = 4
        Me.BTN_BackupChat.Text = "チャットログ退避"
        Me.BTN_BackupChat.UseVisualStyleBackColor = True
        '
        'LChat
        '
        Me.LChat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LChat.BackColor = System.Drawing.SystemColors.Window
        Me.LChat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LChat.Location = New System.Drawing.Point(100, 31)
        Me.LChat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LChat.Name = "LChat"
        Me.LChat.Size = New System.Drawing.Size(411, 27)
        Me.LChat.TabIndex = 1
        Me.LChat.Text = "Label2"
        Me.LChat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CB_Rename
        '
        Me.CB_Rename.AutoSize = True
        Me.CB_Rename.Location = New System.Drawing.Point(27, 76)
        Me.CB_Rename.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_Rename.Name = "CB_Rename"
        Me.CB_Rename.Size = New System.Drawing.Size(225, 19)
        Me.CB_Rename.TabIndex = 3
        Me.CB_Rename.Text = "監視対象を削除せずリネームする"
        Me.CB_Rename.UseVisualStyleBackColor = True
        '
        'BTN_SetChat
        '
        Me.BTN_SetChat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SetChat.Location = New System.Drawing.Point(520, 30)
        Me.BTN_SetChat.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_SetChat.Name = "BTN_SetChat"
        Me.BTN_SetChat.Size = New System.Drawing.Size(77, 29)
        Me.BTN_SetChat.TabIndex = 2
        Me.BTN_SetChat.Text = "設定"
        Me.BTN_SetChat.UseVisualStyleBackColor = True
        '
        'L21
        '
        Me.L21.AutoSize = True
        Me.L21.Location = New System.Drawing.Point(24, 36)
        Me.L21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.L21.Name = "L21"
        Me.L21.Size = New System.Drawing.Size(60, 15)
        Me.L21.TabIndex = 0
        Me.L21.Text = "パス指定"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.BTN_CItemDown)
        Me.TabPage6.Controls.Add(Me.BTN_CItemUp)
        Me.TabPage6.Controls.Add(Me.Btn_SaveChar)
        Me.TabPage6.Controls.Add(Me.CB_Server)
        Me.TabPage6.Controls.Add(Me.Label6)
        Me.TabPage6.Controls.Add(Me.BTN_CAuto)
        Me.TabPage6.Controls.Add(Me.TB_NewChar)
        Me.TabPage6.Controls.Add(Me.Label3)
        Me.TabPage6.Controls.Add(Me.LB_Charname)
        Me.TabPage6.Controls.Add(Me.BTN_DelChar)
        Me.TabPage6.Controls.Add(Me.BTN_SetChar)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage6.Size = New System.Drawing.Size(637, 333)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "個人設定"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'BTN_CItemDown
        '
        Me.BTN_CItemDown.Location = New System.Drawing.Point(559, 163)
        Me.BTN_CItemDown.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_CItemDown.Name = "BTN_CItemDown"
        Me.BTN_CItemDown.Size = New System.Drawing.Size(63, 29)
        Me.BTN_CItemDown.TabIndex = 16
        Me.BTN_CItemDown.Text = "▼"
        Me.BTN_CItemDown.UseVisualStyleBackColor = True
        '
        'BTN_CItemUp
        '
        Me.BTN_CItemUp.Location = New System.Drawing.Point(560, 129)
        Me.BTN_CItemUp.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_CItemUp.Name = "BTN_CItemUp"
        Me.BTN_CItemUp.Size = New System.Drawing.Size(63, 29)
        Me.BTN_CItemUp.TabIndex = 15
        Me.BTN_CItemUp.Text = "▲"
        Me.BTN_CItemUp.UseVisualStyleBackColor = True
        '
        'Btn_SaveChar
        '
        Me.Btn_SaveChar.Location = New System.Drawing.Point(560, 274)
        Me.Btn_SaveChar.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_SaveChar.Name = "Btn_SaveChar"
        Me.Btn_SaveChar.Size = New System.Drawing.Size(63, 29)
        Me.Btn_SaveChar.TabIndex = 14
        Me.Btn_SaveChar.Text = "保存"
        Me.Btn_SaveChar.UseVisualStyleBackColor = True
        '
        'CB_Server
        '
        Me.CB_Server.FormattingEnabled = True
        Me.CB_Server.Items.AddRange(New Object() {"", "Sigrun", "Alvitr", "Vali", "Trudr", "Radgrid", "Olrun", "Gimle", "Hervor", "Idavoll", "Frigg", "Mimir", "Lif", "Breidablik", "Urdr", "Nortun"})
        Me.CB_Server.Location = New System.Drawing.Point(29, 45)
        Me.CB_Server.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_Server.Name = "CB_Server"
        Me.CB_Server.Size = New System.Drawing.Size(212, 23)
        Me.CB_Server.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 22)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 15)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "■サーバー"
        '
        'BTN_CAuto
        '
        Me.BTN_CAuto.Location = New System.Drawing.Point(560, 228)
        Me.BTN_CAuto.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_CAuto.Name = "BTN_CAuto"
        Me.BTN_CAuto.Size = New System.Drawing.Size(63, 29)
        Me.BTN_CAuto.TabIndex = 11
        Me.BTN_CAuto.Text = "Chat"
        Me.BTN_CAuto.UseVisualStyleBackColor = True
        '
        'TB_NewChar
        '
        Me.TB_NewChar.Location = New System.Drawing.Point(331, 41)
        Me.TB_NewChar.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_NewChar.Name = "TB_NewChar"
        Me.TB_NewChar.Size = New System.Drawing.Size(220, 22)
        Me.TB_NewChar.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(311, 22)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "■キャラクター名"
        '
        'LB_Charname
        '
        Me.LB_Charname.FormattingEnabled = True
        Me.LB_Charname.ItemHeight = 15
        Me.LB_Charname.Location = New System.Drawing.Point(331, 72)
        Me.LB_Charname.Margin = New System.Windows.Forms.Padding(4)
        Me.LB_Charname.Name = "LB_Charname"
        Me.LB_Charname.ScrollAlwaysVisible = True
        Me.LB_Charname.Size = New System.Drawing.Size(220, 229)
        Me.LB_Charname.TabIndex = 4
        '
        'BTN_DelChar
        '
        Me.BTN_DelChar.Location = New System.Drawing.Point(560, 75)
        Me.BTN_DelChar.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_DelChar.Name = "BTN_DelChar"
        Me.BTN_DelChar.Size = New System.Drawing.Size(63, 29)
        Me.BTN_DelChar.TabIndex = 7
        Me.BTN_DelChar.Text = "削除"
        Me.BTN_DelChar.UseVisualStyleBackColor = True
        '
        'BTN_SetChar
        '
        Me.BTN_SetChar.Location = New System.Drawing.Point(560, 39)
        Me.BTN_SetChar.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_SetChar.Name = "BTN_SetChar"
        Me.BTN_SetChar.Size = New System.Drawing.Size(63, 29)
        Me.BTN_SetChar.TabIndex = 6
        Me.BTN_SetChar.Text = "入力"
        Me.BTN_SetChar.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ItemList)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.BTN_SearchItem)
        Me.TabPage3.Controls.Add(Me.TB_Starget)
        Me.TabPage3.Controls.Add(Me.BTN_SItem)
        Me.TabPage3.Controls.Add(Me.LBL_21)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Size = New System.Drawing.Size(637, 333)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "アイテム管理"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ItemList
        '
        Me.ItemList.AllowMLPaste = True
        Me.ItemList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ItemList.Location = New System.Drawing.Point(12, 40)
        Me.ItemList.Margin = New System.Windows.Forms.Padding(4)
        Me.ItemList.Name = "ItemList"
        Me.ItemList.RowHeadersWidth = 51
        Me.ItemList.RowTemplate.Height = 21
        Me.ItemList.Size = New System.Drawing.Size(609, 245)
        Me.ItemList.TabIndex = 8
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(588, 8)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(33, 29)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "↑"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(303, 14)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "検索"
        '
        'BTN_SearchItem
        '
        Me.BTN_SearchItem.Location = New System.Drawing.Point(547, 8)
        Me.BTN_SearchItem.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_SearchItem.Name = "BTN_SearchItem"
        Me.BTN_SearchItem.Size = New System.Drawing.Size(33, 29)
        Me.BTN_SearchItem.TabIndex = 5
        Me.BTN_SearchItem.Text = "↓"
        Me.BTN_SearchItem.UseVisualStyleBackColor = True
        '
        'TB_Starget
        '
        Me.TB_Starget.Location = New System.Drawing.Point(349, 10)
        Me.TB_Starget.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_Starget.Name = "TB_Starget"
        Me.TB_Starget.Size = New System.Drawing.Size(188, 22)
        Me.TB_Starget.TabIndex = 4
        '
        'BTN_SItem
        '
        Me.BTN_SItem.Location = New System.Drawing.Point(521, 292)
        Me.BTN_SItem.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_SItem.Name = "BTN_SItem"
        Me.BTN_SItem.Size = New System.Drawing.Size(100, 29)
        Me.BTN_SItem.TabIndex = 2
        Me.BTN_SItem.Text = "保存"
        Me.BTN_SItem.UseVisualStyleBackColor = True
        '
        'LBL_21
        '
        Me.LBL_21.AutoSize = True
        Me.LBL_21.Location = New System.Drawing.Point(20, 20)
        Me.LBL_21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LBL_21.Name = "LBL_21"
        Me.LBL_21.Size = New System.Drawing.Size(97, 15)
        Me.LBL_21.TabIndex = 1
        Me.LBL_21.Text = "■アイテム一覧"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Controls.Add(Me.BTN_SaveBtm)
        Me.TabPage4.Controls.Add(Me.TB_BtmItem)
        Me.TabPage4.Controls.Add(Me.BTN_DelBtm)
        Me.TabPage4.Controls.Add(Me.BTN_AddBtm)
        Me.TabPage4.Controls.Add(Me.BottomList)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Size = New System.Drawing.Size(637, 333)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "接尾語管理"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(356, 38)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(267, 262)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "カードをアイテムにセットした場合、カードによって『アイテム名の後ろ』になんらかの言葉が追加されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このページはそのような「追加されうる言葉（接尾語）」を事前にセットするためのものです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "本アプリはチャット解析の際に、ここに記録してある言葉を解析のヒントに利用します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "編集後は必ず「保存」してください。"
        '
        'BTN_SaveBtm
        '
        Me.BTN_SaveBtm.Location = New System.Drawing.Point(263, 292)
        Me.BTN_SaveBtm.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_SaveBtm.Name = "BTN_SaveBtm"
        Me.BTN_SaveBtm.Size = New System.Drawing.Size(63, 29)
        Me.BTN_SaveBtm.TabIndex = 11
        Me.BTN_SaveBtm.Text = "保存"
        Me.BTN_SaveBtm.UseVisualStyleBackColor = True
        '
        'TB_BtmItem
        '
        Me.TB_BtmItem.Location = New System.Drawing.Point(11, 30)
        Me.TB_BtmItem.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_BtmItem.Name = "TB_BtmItem"
        Me.TB_BtmItem.Size = New System.Drawing.Size(235, 22)
        Me.TB_BtmItem.TabIndex = 10
        '
        'BTN_DelBtm
        '
        Me.BTN_DelBtm.Location = New System.Drawing.Point(263, 68)
        Me.BTN_DelBtm.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_DelBtm.Name = "BTN_DelBtm"
        Me.BTN_DelBtm.Size = New System.Drawing.Size(63, 29)
        Me.BTN_DelBtm.TabIndex = 9
        Me.BTN_DelBtm.Text = "削除"
        Me.BTN_DelBtm.UseVisualStyleBackColor = True
        '
        'BTN_AddBtm
        '
        Me.BTN_AddBtm.Location = New System.Drawing.Point(263, 31)
        Me.BTN_AddBtm.Margin = New System.Windows.Forms.Padding(4)
        Me.BTN_AddBtm.Name = "BTN_AddBtm"
        Me.BTN_AddBtm.Size = New System.Drawing.Size(63, 29)
        Me.BTN_AddBtm.TabIndex = 8
        Me.BTN_AddBtm.Text = "入力"
        Me.BTN_AddBtm.UseVisualStyleBackColor = True
        '
        'BottomList
        '
        Me.BottomList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BottomList.FormattingEnabled = True
        Me.BottomList.ItemHeight = 15
        Me.BottomList.Location = New System.Drawing.Point(11, 61)
        Me.BottomList.Margin = New System.Windows.Forms.Padding(4)
        Me.BottomList.Name = "BottomList"
        Me.BottomList.Size = New System.Drawing.Size(235, 259)
        Me.BottomList.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Controls.Add(Me.CB_cut_save)
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Controls.Add(Me.Label4)
        Me.TabPage5.Controls.Add(Me.TB_cutText)
        Me.TabPage5.Controls.Add(Me.RB_4char)
        Me.TabPage5.Controls.Add(Me.RB_cuttext)
        Me.TabPage5.Controls.Add(Me.RB_Wear)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage5.Size = New System.Drawing.Size(637, 333)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "切取線"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(339, 52)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(269, 251)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "『アイテム価格』機能で、同じログを何度も読んでしまって「たくさん行が出現する」ことを抑止するため" & _
    "の機能です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ここで設定した条件に従って実施したROクライアント上の操作を「切り取り線」として判断し、それが行われたのよりも古いログは無視します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "この機能のうち「チャットで同文字４つ」を利用するには、個人設定での「キャラクター名」登録が必要です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CB_cut_save
        '
        Me.CB_cut_save.AutoSize = True
        Me.CB_cut_save.Location = New System.Drawing.Point(52, 209)
        Me.CB_cut_save.Margin = New System.Windows.Forms.Padding(4)
        Me.CB_cut_save.Name = "CB_cut_save"
        Me.CB_cut_save.Size = New System.Drawing.Size(133, 19)
        Me.CB_cut_save.TabIndex = 11
        Me.CB_cut_save.Text = "以前の savechat"
        Me.CB_cut_save.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(67, 145)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 15)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "対象アイテム名"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 25)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 15)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "■切り取り条件"
        '
        'TB_cutText
        '
        Me.TB_cutText.Location = New System.Drawing.Point(171, 141)
        Me.TB_cutText.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_cutText.Name = "TB_cutText"
        Me.TB_cutText.Size = New System.Drawing.Size(140, 22)
        Me.TB_cutText.TabIndex = 3
        '
        'RB_4char
        '
        Me.RB_4char.AutoSize = True
        Me.RB_4char.Location = New System.Drawing.Point(47, 86)
        Me.RB_4char.Margin = New System.Windows.Forms.Padding(4)
        Me.RB_4char.Name = "RB_4char"
        Me.RB_4char.Size = New System.Drawing.Size(149, 19)
        Me.RB_4char.TabIndex = 2
        Me.RB_4char.TabStop = True
        Me.RB_4char.Tag = "1"
        Me.RB_4char.Text = "チャットで同文字４つ"
        Me.RB_4char.UseVisualStyleBackColor = True
        '
        'RB_cuttext
        '
        Me.RB_cuttext.AutoSize = True
        Me.RB_cuttext.Location = New System.Drawing.Point(47, 114)
        Me.RB_cuttext.Margin = New System.Windows.Forms.Padding(4)
        Me.RB_cuttext.Name = "RB_cuttext"
        Me.RB_cuttext.Size = New System.Drawing.Size(150, 19)
        Me.RB_cuttext.TabIndex = 1
        Me.RB_cuttext.TabStop = True
        Me.RB_cuttext.Tag = "2"
        Me.RB_cuttext.Text = "特定アイテムの獲得 "
        Me.RB_cuttext.UseVisualStyleBackColor = True
        '
        'RB_Wear
        '
        Me.RB_Wear.AutoSize = True
        Me.RB_Wear.Checked = True
        Me.RB_Wear.Location = New System.Drawing.Point(47, 59)
        Me.RB_Wear.Margin = New System.Windows.Forms.Padding(4)
        Me.RB_Wear.Name = "RB_Wear"
        Me.RB_Wear.Size = New System.Drawing.Size(100, 19)
        Me.RB_Wear.TabIndex = 0
        Me.RB_Wear.TabStop = True
        Me.RB_Wear.Tag = "0"
        Me.RB_Wear.Text = "衣装の装備"
        Me.RB_Wear.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'SS_Watch
        '
        Me.SS_Watch.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.SS_Watch.Name = "SS_Watch"
        Me.SS_Watch.Size = New System.Drawing.Size(43, 17)
        Me.SS_Watch.Text = "停止中"
        '
        'Notify
        '
        Me.Notify.ContextMenuStrip = Me.CMS
        Me.Notify.Icon = CType(resources.GetObject("Notify.Icon"), System.Drawing.Icon)
        Me.Notify.Text = "RO Chat Analyzer"
        Me.Notify.Visible = True
        '
        'CMS
        '
        Me.CMS.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.CMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_CALFO, Me.M_Item, Me.M_Map, Me.M_KCount, Me.M_Quest, Me.ToolStripSeparator1, Me.TSMI_ToForward, Me.M_setting, Me.ToolStripSeparator2, Me.M_End})
        Me.CMS.Name = "ContextMenuStrip1"
        Me.CMS.ShowCheckMargin = True
        Me.CMS.ShowImageMargin = False
        Me.CMS.Size = New System.Drawing.Size(182, 208)
        '
        'M_CALFO
        '
        Me.M_CALFO.Name = "M_CALFO"
        Me.M_CALFO.Size = New System.Drawing.Size(181, 24)
        Me.M_CALFO.Text = "罠判定"
        '
        'M_Item
        '
        Me.M_Item.Name = "M_Item"
        Me.M_Item.Size = New System.Drawing.Size(181, 24)
        Me.M_Item.Text = "アイテム価格"
        '
        'M_Map
        '
        Me.M_Map.Name = "M_Map"
        Me.M_Map.Size = New System.Drawing.Size(181, 24)
        Me.M_Map.Text = "地図情報"
        '
        'M_KCount
        '
        Me.M_KCount.Name = "M_KCount"
        Me.M_KCount.Size = New System.Drawing.Size(181, 24)
        Me.M_KCount.Text = "討伐確認"
        '
        'M_Quest
        '
        Me.M_Quest.Name = "M_Quest"
        Me.M_Quest.Size = New System.Drawing.Size(181, 24)
        Me.M_Quest.Text = "クエスト待機状態"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(178, 6)
        '
        'TSMI_ToForward
        '
        Me.TSMI_ToForward.Name = "TSMI_ToForward"
        Me.TSMI_ToForward.Size = New System.Drawing.Size(181, 24)
        Me.TSMI_ToForward.Text = "前面に出す"
        '
        'M_setting
        '
        Me.M_setting.Name = "M_setting"
        Me.M_setting.Size = New System.Drawing.Size(181, 24)
        Me.M_setting.Text = "設定"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(178, 6)
        '
        'M_End
        '
        Me.M_End.Name = "M_End"
        Me.M_End.Size = New System.Drawing.Size(181, 24)
        Me.M_End.Text = "終了"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 364)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.Text = "DefaultName"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PB1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GB2.ResumeLayout(False)
        Me.GB2.PerformLayout()
        Me.GB1.ResumeLayout(False)
        Me.GB1.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.ItemList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.CMS.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents LCredit As Label
    Friend WithEvents L21 As Label
    Friend WithEvents BTN_SetChat As Button
    Friend WithEvents LChat As Label
    Friend WithEvents CB_Rename As CheckBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents SS_Watch As ToolStripStatusLabel
    Friend WithEvents Readbuf As TextBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents CB_CALFO As CheckBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CB_CheckItem As CheckBox
    Friend WithEvents GB2 As GroupBox
    Friend WithEvents GB1 As GroupBox
    Friend WithEvents LBL_21 As Label
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents BottomList As ListBox
    Friend WithEvents Notify As NotifyIcon
    Friend WithEvents CMS As ContextMenuStrip
    Friend WithEvents M_CALFO As ToolStripMenuItem
    Friend WithEvents M_Item As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents M_End As ToolStripMenuItem
    Friend WithEvents PB1 As PictureBox
    Friend WithEvents BTN_SItem As Button
    Friend WithEvents BTN_SearchItem As Button
    Friend WithEvents TB_Starget As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents L_DataVer As Label
    Friend WithEvents BTN_VerCheck As Button
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents BTN_DelChar As Button
    Friend WithEvents BTN_SetChar As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents LB_Charname As ListBox
    Friend WithEvents TB_cutText As TextBox
    Friend WithEvents RB_4char As RadioButton
    Friend WithEvents RB_cuttext As RadioButton
    Friend WithEvents RB_Wear As RadioButton
    Friend WithEvents TB_NewChar As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents BTN_CAuto As Button
    Friend WithEvents TB_BtmItem As TextBox
    Friend WithEvents BTN_DelBtm As Button
    Friend WithEvents BTN_AddBtm As Button
    Friend WithEvents BTN_SaveBtm As Button
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents Label6 As Label
    Friend WithEvents CB_Server As ComboBox
    Friend WithEvents Button2 As Button
    Friend WithEvents TB_Calc As TextBox
    Friend WithEvents ItemList As TDataGridView
    Friend WithEvents CB_cut_save As CheckBox
    Friend WithEvents CB_Map As CheckBox
    Friend WithEvents M_Map As ToolStripMenuItem
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Btn_SaveChar As Button
    Friend WithEvents CB_KCount As CheckBox
    Friend WithEvents M_KCount As ToolStripMenuItem
    Friend WithEvents M_setting As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TT_MainForm As ToolTip
    Friend WithEvents CB_Quest As CheckBox
    Friend WithEvents M_Quest As ToolStripMenuItem
    Friend WithEvents L_DataVer2 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents LBL_ExistNewver As Label
    Friend WithEvents BTN_BackupChat As Button
    Friend WithEvents TSMI_ToForward As ToolStripMenuItem
    Friend WithEvents BTN_CItemDown As Button
    Friend WithEvents BTN_CItemUp As Button
End Class
