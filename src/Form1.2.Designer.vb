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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TB_Calc = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BTN_VerCheck = New System.Windows.Forms.Button()
        Me.L_DataVer = New System.Windows.Forms.Label()
        Me.PB1 = New System.Windows.Forms.PictureBox()
        Me.Readbuf = New System.Windows.Forms.TextBox()
        Me.LCredit = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GB2 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CB_CALFO = New System.Windows.Forms.CheckBox()
        Me.CB_CheckItem = New System.Windows.Forms.CheckBox()
        Me.GB1 = New System.Windows.Forms.GroupBox()
        Me.LChat = New System.Windows.Forms.Label()
        Me.CB_Rename = New System.Windows.Forms.CheckBox()
        Me.BTN_SetChat = New System.Windows.Forms.Button()
        Me.L21 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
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
        Me.BTN_SaveBtm = New System.Windows.Forms.Button()
        Me.TB_BtmItem = New System.Windows.Forms.TextBox()
        Me.BTN_DelBtm = New System.Windows.Forms.Button()
        Me.BTN_AddBtm = New System.Windows.Forms.Button()
        Me.BottomList = New System.Windows.Forms.ListBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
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
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.M_End = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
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
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(484, 290)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TB_Calc)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.BTN_VerCheck)
        Me.TabPage1.Controls.Add(Me.L_DataVer)
        Me.TabPage1.Controls.Add(Me.PB1)
        Me.TabPage1.Controls.Add(Me.Readbuf)
        Me.TabPage1.Controls.Add(Me.LCredit)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(476, 264)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "About"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TB_Calc
        '
        Me.TB_Calc.Location = New System.Drawing.Point(41, 230)
        Me.TB_Calc.Name = "TB_Calc"
        Me.TB_Calc.Size = New System.Drawing.Size(100, 19)
        Me.TB_Calc.TabIndex = 7
        Me.TB_Calc.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(374, 224)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'BTN_VerCheck
        '
        Me.BTN_VerCheck.Location = New System.Drawing.Point(374, 145)
        Me.BTN_VerCheck.Name = "BTN_VerCheck"
        Me.BTN_VerCheck.Size = New System.Drawing.Size(93, 23)
        Me.BTN_VerCheck.TabIndex = 5
        Me.BTN_VerCheck.Text = "バージョン確認"
        Me.BTN_VerCheck.UseVisualStyleBackColor = True
        '
        'L_DataVer
        '
        Me.L_DataVer.Location = New System.Drawing.Point(245, 130)
        Me.L_DataVer.Name = "L_DataVer"
        Me.L_DataVer.Size = New System.Drawing.Size(100, 38)
        Me.L_DataVer.TabIndex = 4
        Me.L_DataVer.Text = "アイテムリスト：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "接尾語リスト："
        '
        'PB1
        '
        Me.PB1.Location = New System.Drawing.Point(14, 14)
        Me.PB1.Name = "PB1"
        Me.PB1.Size = New System.Drawing.Size(50, 50)
        Me.PB1.TabIndex = 3
        Me.PB1.TabStop = False
        '
        'Readbuf
        '
        Me.Readbuf.Location = New System.Drawing.Point(14, 192)
        Me.Readbuf.Name = "Readbuf"
        Me.Readbuf.Size = New System.Drawing.Size(361, 19)
        Me.Readbuf.TabIndex = 2
        Me.Readbuf.Visible = False
        '
        'LCredit
        '
        Me.LCredit.AutoSize = True
        Me.LCredit.Location = New System.Drawing.Point(74, 42)
        Me.LCredit.Name = "LCredit"
        Me.LCredit.Size = New System.Drawing.Size(38, 12)
        Me.LCredit.TabIndex = 1
        Me.LCredit.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(73, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ChatAnalyzer"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GB2)
        Me.TabPage2.Controls.Add(Me.GB1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(476, 264)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "機能設定"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GB2
        '
        Me.GB2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB2.Controls.Add(Me.CheckBox1)
        Me.GB2.Controls.Add(Me.CB_CALFO)
        Me.GB2.Controls.Add(Me.CB_CheckItem)
        Me.GB2.Location = New System.Drawing.Point(9, 109)
        Me.GB2.Name = "GB2"
        Me.GB2.Size = New System.Drawing.Size(458, 100)
        Me.GB2.TabIndex = 5
        Me.GB2.TabStop = False
        Me.GB2.Text = "監視機能"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(167, 28)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(123, 16)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "アイテムテーブル管理"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'CB_CALFO
        '
        Me.CB_CALFO.AutoSize = True
        Me.CB_CALFO.Location = New System.Drawing.Point(19, 28)
        Me.CB_CALFO.Name = "CB_CALFO"
        Me.CB_CALFO.Size = New System.Drawing.Size(60, 16)
        Me.CB_CALFO.TabIndex = 0
        Me.CB_CALFO.Text = "罠判定"
        Me.CB_CALFO.UseVisualStyleBackColor = True
        '
        'CB_CheckItem
        '
        Me.CB_CheckItem.AutoSize = True
        Me.CB_CheckItem.Location = New System.Drawing.Point(19, 60)
        Me.CB_CheckItem.Name = "CB_CheckItem"
        Me.CB_CheckItem.Size = New System.Drawing.Size(85, 16)
        Me.CB_CheckItem.TabIndex = 2
        Me.CB_CheckItem.Text = "アイテム価格"
        Me.CB_CheckItem.UseVisualStyleBackColor = True
        '
        'GB1
        '
        Me.GB1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB1.Controls.Add(Me.LChat)
        Me.GB1.Controls.Add(Me.CB_Rename)
        Me.GB1.Controls.Add(Me.BTN_SetChat)
        Me.GB1.Controls.Add(Me.L21)
        Me.GB1.Location = New System.Drawing.Point(8, 11)
        Me.GB1.Name = "GB1"
        Me.GB1.Size = New System.Drawing.Size(459, 92)
        Me.GB1.TabIndex = 4
        Me.GB1.TabStop = False
        Me.GB1.Text = "監視対象ファイル"
        '
        'LChat
        '
        Me.LChat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LChat.BackColor = System.Drawing.SystemColors.Window
        Me.LChat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LChat.Location = New System.Drawing.Point(75, 25)
        Me.LChat.Name = "LChat"
        Me.LChat.Size = New System.Drawing.Size(309, 22)
        Me.LChat.TabIndex = 1
        Me.LChat.Text = "Label2"
        Me.LChat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CB_Rename
        '
        Me.CB_Rename.AutoSize = True
        Me.CB_Rename.Location = New System.Drawing.Point(20, 61)
        Me.CB_Rename.Name = "CB_Rename"
        Me.CB_Rename.Size = New System.Drawing.Size(181, 16)
        Me.CB_Rename.TabIndex = 3
        Me.CB_Rename.Text = "監視対象を削除せずリネームする"
        Me.CB_Rename.UseVisualStyleBackColor = True
        '
        'BTN_SetChat
        '
        Me.BTN_SetChat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SetChat.Location = New System.Drawing.Point(390, 24)
        Me.BTN_SetChat.Name = "BTN_SetChat"
        Me.BTN_SetChat.Size = New System.Drawing.Size(58, 23)
        Me.BTN_SetChat.TabIndex = 2
        Me.BTN_SetChat.Text = "設定"
        Me.BTN_SetChat.UseVisualStyleBackColor = True
        '
        'L21
        '
        Me.L21.AutoSize = True
        Me.L21.Location = New System.Drawing.Point(18, 29)
        Me.L21.Name = "L21"
        Me.L21.Size = New System.Drawing.Size(48, 12)
        Me.L21.TabIndex = 0
        Me.L21.Text = "パス指定"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.CB_Server)
        Me.TabPage6.Controls.Add(Me.Label6)
        Me.TabPage6.Controls.Add(Me.BTN_CAuto)
        Me.TabPage6.Controls.Add(Me.TB_NewChar)
        Me.TabPage6.Controls.Add(Me.Label3)
        Me.TabPage6.Controls.Add(Me.LB_Charname)
        Me.TabPage6.Controls.Add(Me.BTN_DelChar)
        Me.TabPage6.Controls.Add(Me.BTN_SetChar)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(476, 264)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "個人設定"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'CB_Server
        '
        Me.CB_Server.FormattingEnabled = True
        Me.CB_Server.Items.AddRange(New Object() {"", "Sigrun", "Alvitr", "Vali", "Trudr", "Radgrid", "Olrun", "Gimle", "Hervor", "Idavoll", "Frigg", "Mimir", "Lif", "Breidablik"})
        Me.CB_Server.Location = New System.Drawing.Point(22, 36)
        Me.CB_Server.Name = "CB_Server"
        Me.CB_Server.Size = New System.Drawing.Size(160, 20)
        Me.CB_Server.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 12)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "■サーバー"
        '
        'BTN_CAuto
        '
        Me.BTN_CAuto.Location = New System.Drawing.Point(420, 121)
        Me.BTN_CAuto.Name = "BTN_CAuto"
        Me.BTN_CAuto.Size = New System.Drawing.Size(47, 23)
        Me.BTN_CAuto.TabIndex = 11
        Me.BTN_CAuto.Text = "Chat"
        Me.BTN_CAuto.UseVisualStyleBackColor = True
        '
        'TB_NewChar
        '
        Me.TB_NewChar.Location = New System.Drawing.Point(248, 33)
        Me.TB_NewChar.Name = "TB_NewChar"
        Me.TB_NewChar.Size = New System.Drawing.Size(166, 19)
        Me.TB_NewChar.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(233, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "■キャラクター名"
        '
        'LB_Charname
        '
        Me.LB_Charname.FormattingEnabled = True
        Me.LB_Charname.ItemHeight = 12
        Me.LB_Charname.Location = New System.Drawing.Point(248, 58)
        Me.LB_Charname.Name = "LB_Charname"
        Me.LB_Charname.ScrollAlwaysVisible = True
        Me.LB_Charname.Size = New System.Drawing.Size(166, 184)
        Me.LB_Charname.TabIndex = 4
        '
        'BTN_DelChar
        '
        Me.BTN_DelChar.Location = New System.Drawing.Point(420, 60)
        Me.BTN_DelChar.Name = "BTN_DelChar"
        Me.BTN_DelChar.Size = New System.Drawing.Size(47, 23)
        Me.BTN_DelChar.TabIndex = 7
        Me.BTN_DelChar.Text = "削除"
        Me.BTN_DelChar.UseVisualStyleBackColor = True
        '
        'BTN_SetChar
        '
        Me.BTN_SetChar.Location = New System.Drawing.Point(420, 31)
        Me.BTN_SetChar.Name = "BTN_SetChar"
        Me.BTN_SetChar.Size = New System.Drawing.Size(47, 23)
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
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(476, 264)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "アイテム管理"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ItemList
        '
        Me.ItemList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ItemList.Location = New System.Drawing.Point(9, 32)
        Me.ItemList.Name = "ItemList"
        Me.ItemList.RowTemplate.Height = 21
        Me.ItemList.Size = New System.Drawing.Size(457, 196)
        Me.ItemList.TabIndex = 8
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(441, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(25, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "↑"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(227, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "検索"
        '
        'BTN_SearchItem
        '
        Me.BTN_SearchItem.Location = New System.Drawing.Point(410, 6)
        Me.BTN_SearchItem.Name = "BTN_SearchItem"
        Me.BTN_SearchItem.Size = New System.Drawing.Size(25, 23)
        Me.BTN_SearchItem.TabIndex = 5
        Me.BTN_SearchItem.Text = "↓"
        Me.BTN_SearchItem.UseVisualStyleBackColor = True
        '
        'TB_Starget
        '
        Me.TB_Starget.Location = New System.Drawing.Point(262, 8)
        Me.TB_Starget.Name = "TB_Starget"
        Me.TB_Starget.Size = New System.Drawing.Size(142, 19)
        Me.TB_Starget.TabIndex = 4
        '
        'BTN_SItem
        '
        Me.BTN_SItem.Location = New System.Drawing.Point(391, 234)
        Me.BTN_SItem.Name = "BTN_SItem"
        Me.BTN_SItem.Size = New System.Drawing.Size(75, 23)
        Me.BTN_SItem.TabIndex = 2
        Me.BTN_SItem.Text = "保存"
        Me.BTN_SItem.UseVisualStyleBackColor = True
        '
        'LBL_21
        '
        Me.LBL_21.AutoSize = True
        Me.LBL_21.Location = New System.Drawing.Point(15, 16)
        Me.LBL_21.Name = "LBL_21"
        Me.LBL_21.Size = New System.Drawing.Size(78, 12)
        Me.LBL_21.TabIndex = 1
        Me.LBL_21.Text = "■アイテム一覧"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.BTN_SaveBtm)
        Me.TabPage4.Controls.Add(Me.TB_BtmItem)
        Me.TabPage4.Controls.Add(Me.BTN_DelBtm)
        Me.TabPage4.Controls.Add(Me.BTN_AddBtm)
        Me.TabPage4.Controls.Add(Me.BottomList)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(476, 264)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "接尾語管理"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'BTN_SaveBtm
        '
        Me.BTN_SaveBtm.Location = New System.Drawing.Point(197, 234)
        Me.BTN_SaveBtm.Name = "BTN_SaveBtm"
        Me.BTN_SaveBtm.Size = New System.Drawing.Size(47, 23)
        Me.BTN_SaveBtm.TabIndex = 11
        Me.BTN_SaveBtm.Text = "保存"
        Me.BTN_SaveBtm.UseVisualStyleBackColor = True
        '
        'TB_BtmItem
        '
        Me.TB_BtmItem.Location = New System.Drawing.Point(8, 24)
        Me.TB_BtmItem.Name = "TB_BtmItem"
        Me.TB_BtmItem.Size = New System.Drawing.Size(177, 19)
        Me.TB_BtmItem.TabIndex = 10
        '
        'BTN_DelBtm
        '
        Me.BTN_DelBtm.Location = New System.Drawing.Point(197, 54)
        Me.BTN_DelBtm.Name = "BTN_DelBtm"
        Me.BTN_DelBtm.Size = New System.Drawing.Size(47, 23)
        Me.BTN_DelBtm.TabIndex = 9
        Me.BTN_DelBtm.Text = "削除"
        Me.BTN_DelBtm.UseVisualStyleBackColor = True
        '
        'BTN_AddBtm
        '
        Me.BTN_AddBtm.Location = New System.Drawing.Point(197, 25)
        Me.BTN_AddBtm.Name = "BTN_AddBtm"
        Me.BTN_AddBtm.Size = New System.Drawing.Size(47, 23)
        Me.BTN_AddBtm.TabIndex = 8
        Me.BTN_AddBtm.Text = "入力"
        Me.BTN_AddBtm.UseVisualStyleBackColor = True
        '
        'BottomList
        '
        Me.BottomList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BottomList.FormattingEnabled = True
        Me.BottomList.ItemHeight = 12
        Me.BottomList.Location = New System.Drawing.Point(8, 49)
        Me.BottomList.Name = "BottomList"
        Me.BottomList.Size = New System.Drawing.Size(177, 208)
        Me.BottomList.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.CB_cut_save)
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Controls.Add(Me.Label4)
        Me.TabPage5.Controls.Add(Me.TB_cutText)
        Me.TabPage5.Controls.Add(Me.RB_4char)
        Me.TabPage5.Controls.Add(Me.RB_cuttext)
        Me.TabPage5.Controls.Add(Me.RB_Wear)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(476, 264)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "切取線"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'CB_cut_save
        '
        Me.CB_cut_save.AutoSize = True
        Me.CB_cut_save.Location = New System.Drawing.Point(39, 167)
        Me.CB_cut_save.Name = "CB_cut_save"
        Me.CB_cut_save.Size = New System.Drawing.Size(108, 16)
        Me.CB_cut_save.TabIndex = 11
        Me.CB_cut_save.Text = "以前の savechat"
        Me.CB_cut_save.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(50, 116)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "対象アイテム名"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "■切り取り条件"
        '
        'TB_cutText
        '
        Me.TB_cutText.Location = New System.Drawing.Point(128, 113)
        Me.TB_cutText.Name = "TB_cutText"
        Me.TB_cutText.Size = New System.Drawing.Size(106, 19)
        Me.TB_cutText.TabIndex = 3
        '
        'RB_4char
        '
        Me.RB_4char.AutoSize = True
        Me.RB_4char.Location = New System.Drawing.Point(35, 69)
        Me.RB_4char.Name = "RB_4char"
        Me.RB_4char.Size = New System.Drawing.Size(118, 16)
        Me.RB_4char.TabIndex = 2
        Me.RB_4char.TabStop = True
        Me.RB_4char.Tag = "1"
        Me.RB_4char.Text = "チャットで同文字４つ"
        Me.RB_4char.UseVisualStyleBackColor = True
        '
        'RB_cuttext
        '
        Me.RB_cuttext.AutoSize = True
        Me.RB_cuttext.Location = New System.Drawing.Point(35, 91)
        Me.RB_cuttext.Name = "RB_cuttext"
        Me.RB_cuttext.Size = New System.Drawing.Size(122, 16)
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
        Me.RB_Wear.Location = New System.Drawing.Point(35, 47)
        Me.RB_Wear.Name = "RB_Wear"
        Me.RB_Wear.Size = New System.Drawing.Size(81, 16)
        Me.RB_Wear.TabIndex = 0
        Me.RB_Wear.TabStop = True
        Me.RB_Wear.Tag = "0"
        Me.RB_Wear.Text = "衣装の装備"
        Me.RB_Wear.UseVisualStyleBackColor = True
        '
        'SS_Watch
        '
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
        Me.CMS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.M_CALFO, Me.M_Item, Me.ToolStripSeparator1, Me.M_End})
        Me.CMS.Name = "ContextMenuStrip1"
        Me.CMS.ShowCheckMargin = True
        Me.CMS.ShowImageMargin = False
        Me.CMS.Size = New System.Drawing.Size(133, 76)
        '
        'M_CALFO
        '
        Me.M_CALFO.Name = "M_CALFO"
        Me.M_CALFO.Size = New System.Drawing.Size(132, 22)
        Me.M_CALFO.Text = "罠判定"
        '
        'M_Item
        '
        Me.M_Item.Name = "M_Item"
        Me.M_Item.Size = New System.Drawing.Size(132, 22)
        Me.M_Item.Text = "アイテム価格"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(129, 6)
        '
        'M_End
        '
        Me.M_End.Name = "M_End"
        Me.M_End.Size = New System.Drawing.Size(132, 22)
        Me.M_End.Text = "終了"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 291)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.Text = "DefaultName"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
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
End Class
