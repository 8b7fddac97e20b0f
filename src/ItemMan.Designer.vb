<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemMan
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
        Me.BTN_LOAD = New System.Windows.Forms.Button()
        Me.BTN_save = New System.Windows.Forms.Button()
        Me.TBtarget = New System.Windows.Forms.TextBox()
        Me.TB_rslt = New System.Windows.Forms.TextBox()
        Me.BTN_search = New System.Windows.Forms.Button()
        Me.TB_Roween = New System.Windows.Forms.TextBox()
        Me.TB_URL = New System.Windows.Forms.TextBox()
        Me.BTN_Connect = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TB_TID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TB_Value = New System.Windows.Forms.TextBox()
        Me.TB_Weight = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TB_Name = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TDGV1 = New CAnalyze.TDataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BTN_Jump = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TAcPanel3 = New CAnalyze.TAcPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TAcPanel2 = New CAnalyze.TAcPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.BTN_CreateDateNumber = New System.Windows.Forms.Button()
        Me.TB_Gen = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BTN_itemlist = New System.Windows.Forms.Button()
        Me.TAcPanel1 = New CAnalyze.TAcPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CB_hist = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TAcPanel4 = New CAnalyze.TAcPanel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.BTN_FORCESET = New System.Windows.Forms.Button()
        Me.TB_F_OCVAL = New System.Windows.Forms.TextBox()
        Me.TB_F_VAL = New System.Windows.Forms.TextBox()
        Me.TB_TargetItem = New System.Windows.Forms.TextBox()
        Me.TB_F_Weight = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TAcPanel5 = New CAnalyze.TAcPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BTN_StartIDScan = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TB_EndID = New System.Windows.Forms.TextBox()
        Me.TB_StartID = New System.Windows.Forms.TextBox()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.TDGV1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TAcPanel3.SuspendLayout()
        Me.TAcPanel2.SuspendLayout()
        Me.TAcPanel1.SuspendLayout()
        Me.TAcPanel4.SuspendLayout()
        Me.TAcPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_LOAD
        '
        Me.BTN_LOAD.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_LOAD.Location = New System.Drawing.Point(426, 205)
        Me.BTN_LOAD.Name = "BTN_LOAD"
        Me.BTN_LOAD.Size = New System.Drawing.Size(51, 23)
        Me.BTN_LOAD.TabIndex = 1
        Me.BTN_LOAD.Text = "Load"
        Me.BTN_LOAD.UseVisualStyleBackColor = True
        '
        'BTN_save
        '
        Me.BTN_save.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_save.Location = New System.Drawing.Point(483, 205)
        Me.BTN_save.Name = "BTN_save"
        Me.BTN_save.Size = New System.Drawing.Size(53, 23)
        Me.BTN_save.TabIndex = 2
        Me.BTN_save.Text = "SAVE"
        Me.BTN_save.UseVisualStyleBackColor = True
        '
        'TBtarget
        '
        Me.TBtarget.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TBtarget.Location = New System.Drawing.Point(43, 200)
        Me.TBtarget.Name = "TBtarget"
        Me.TBtarget.Size = New System.Drawing.Size(208, 19)
        Me.TBtarget.TabIndex = 4
        '
        'TB_rslt
        '
        Me.TB_rslt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_rslt.Location = New System.Drawing.Point(301, 207)
        Me.TB_rslt.Name = "TB_rslt"
        Me.TB_rslt.Size = New System.Drawing.Size(62, 19)
        Me.TB_rslt.TabIndex = 5
        '
        'BTN_search
        '
        Me.BTN_search.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_search.Location = New System.Drawing.Point(369, 204)
        Me.BTN_search.Name = "BTN_search"
        Me.BTN_search.Size = New System.Drawing.Size(51, 23)
        Me.BTN_search.TabIndex = 6
        Me.BTN_search.Text = "Search"
        Me.BTN_search.UseVisualStyleBackColor = True
        '
        'TB_Roween
        '
        Me.TB_Roween.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Roween.Location = New System.Drawing.Point(3, 32)
        Me.TB_Roween.Multiline = True
        Me.TB_Roween.Name = "TB_Roween"
        Me.TB_Roween.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TB_Roween.Size = New System.Drawing.Size(533, 94)
        Me.TB_Roween.TabIndex = 7
        '
        'TB_URL
        '
        Me.TB_URL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_URL.Location = New System.Drawing.Point(43, 5)
        Me.TB_URL.Name = "TB_URL"
        Me.TB_URL.Size = New System.Drawing.Size(414, 19)
        Me.TB_URL.TabIndex = 8
        '
        'BTN_Connect
        '
        Me.BTN_Connect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Connect.Location = New System.Drawing.Point(469, 3)
        Me.BTN_Connect.Name = "BTN_Connect"
        Me.BTN_Connect.Size = New System.Drawing.Size(67, 23)
        Me.BTN_Connect.TabIndex = 9
        Me.BTN_Connect.Text = "HTTP"
        Me.BTN_Connect.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'TB_TID
        '
        Me.TB_TID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TB_TID.Location = New System.Drawing.Point(65, 147)
        Me.TB_TID.Name = "TB_TID"
        Me.TB_TID.Size = New System.Drawing.Size(64, 19)
        Me.TB_TID.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 151)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 12)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "TargetID"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(299, 173)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "重量"
        '
        'TB_Value
        '
        Me.TB_Value.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Value.Location = New System.Drawing.Point(214, 170)
        Me.TB_Value.Name = "TB_Value"
        Me.TB_Value.Size = New System.Drawing.Size(62, 19)
        Me.TB_Value.TabIndex = 15
        '
        'TB_Weight
        '
        Me.TB_Weight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Weight.Location = New System.Drawing.Point(334, 170)
        Me.TB_Weight.Name = "TB_Weight"
        Me.TB_Weight.Size = New System.Drawing.Size(62, 19)
        Me.TB_Weight.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(147, 151)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "名前"
        '
        'TB_Name
        '
        Me.TB_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Name.Location = New System.Drawing.Point(182, 147)
        Me.TB_Name.Name = "TB_Name"
        Me.TB_Name.Size = New System.Drawing.Size(214, 19)
        Me.TB_Name.TabIndex = 18
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TDGV1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.BTN_Jump)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TB_Roween)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TB_Name)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TB_URL)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.BTN_Connect)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TB_Weight)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TB_Value)
        Me.SplitContainer1.Panel2.Controls.Add(Me.BTN_save)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.BTN_LOAD)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TBtarget)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TB_rslt)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TB_TID)
        Me.SplitContainer1.Panel2.Controls.Add(Me.BTN_search)
        Me.SplitContainer1.Size = New System.Drawing.Size(539, 575)
        Me.SplitContainer1.SplitterDistance = 299
        Me.SplitContainer1.TabIndex = 20
        '
        'TDGV1
        '
        Me.TDGV1.AllowMLPaste = True
        Me.TDGV1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDGV1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TDGV1.Location = New System.Drawing.Point(0, 0)
        Me.TDGV1.Name = "TDGV1"
        Me.TDGV1.RowHeadersWidth = 51
        Me.TDGV1.RowTemplate.Height = 21
        Me.TDGV1.Size = New System.Drawing.Size(539, 299)
        Me.TDGV1.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 12)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "URL"
        '
        'BTN_Jump
        '
        Me.BTN_Jump.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Jump.Location = New System.Drawing.Point(461, 146)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Jump.TabIndex = 21
        Me.BTN_Jump.Text = "Jump to"
        Me.BTN_Jump.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(147, 173)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 12)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "価格(OC 0)"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Controls.Add(Me.TAcPanel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.TAcPanel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.TAcPanel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.TAcPanel4)
        Me.FlowLayoutPanel1.Controls.Add(Me.TAcPanel5)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(547, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(5, 10, 0, 0)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(327, 575)
        Me.FlowLayoutPanel1.TabIndex = 22
        '
        'TAcPanel3
        '
        Me.TAcPanel3.BodyHeight = 148
        Me.TAcPanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TAcPanel3.Controls.Add(Me.Label7)
        Me.TAcPanel3.Controls.Add(Me.Button2)
        Me.TAcPanel3.Location = New System.Drawing.Point(9, 14)
        Me.TAcPanel3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TAcPanel3.Name = "TAcPanel3"
        Me.TAcPanel3.Opened = False
        Me.TAcPanel3.Size = New System.Drawing.Size(295, 25)
        Me.TAcPanel3.TabIndex = 32
        Me.TAcPanel3.Title = "Webサイトからアイテム検索"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(274, 64)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "季節イベントやラグ缶などでのアイテム追加用。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "新アイテムのあるページのURLを指定して、「アイテム" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "スキャン」すると、未登録のアイテムIDを探し出して" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "リストに登録します。"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(3, 29)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(112, 23)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "アイテムスキャン"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TAcPanel2
        '
        Me.TAcPanel2.BodyHeight = 148
        Me.TAcPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TAcPanel2.Controls.Add(Me.Label9)
        Me.TAcPanel2.Controls.Add(Me.BTN_CreateDateNumber)
        Me.TAcPanel2.Controls.Add(Me.TB_Gen)
        Me.TAcPanel2.Controls.Add(Me.Label5)
        Me.TAcPanel2.Controls.Add(Me.BTN_itemlist)
        Me.TAcPanel2.Location = New System.Drawing.Point(9, 47)
        Me.TAcPanel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TAcPanel2.Name = "TAcPanel2"
        Me.TAcPanel2.Opened = False
        Me.TAcPanel2.Size = New System.Drawing.Size(295, 25)
        Me.TAcPanel2.TabIndex = 31
        Me.TAcPanel2.Title = "サーバー用情報出力"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(9, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(274, 46)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "リリース作業用。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "現在のアイテムリストをもとに、サーバ用のIDファイル、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "データアファイルを生成し" & _
    "ます。"
        '
        'BTN_CreateDateNumber
        '
        Me.BTN_CreateDateNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_CreateDateNumber.Location = New System.Drawing.Point(238, 81)
        Me.BTN_CreateDateNumber.Name = "BTN_CreateDateNumber"
        Me.BTN_CreateDateNumber.Size = New System.Drawing.Size(45, 24)
        Me.BTN_CreateDateNumber.TabIndex = 28
        Me.BTN_CreateDateNumber.Text = "生成"
        Me.BTN_CreateDateNumber.UseVisualStyleBackColor = True
        '
        'TB_Gen
        '
        Me.TB_Gen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Gen.Location = New System.Drawing.Point(100, 84)
        Me.TB_Gen.Name = "TB_Gen"
        Me.TB_Gen.Size = New System.Drawing.Size(133, 19)
        Me.TB_Gen.TabIndex = 22
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 12)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "新リスト世代番号"
        '
        'BTN_itemlist
        '
        Me.BTN_itemlist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_itemlist.Location = New System.Drawing.Point(165, 111)
        Me.BTN_itemlist.Name = "BTN_itemlist"
        Me.BTN_itemlist.Size = New System.Drawing.Size(119, 23)
        Me.BTN_itemlist.TabIndex = 20
        Me.BTN_itemlist.Text = "サーバ用情報生成"
        Me.BTN_itemlist.UseVisualStyleBackColor = True
        '
        'TAcPanel1
        '
        Me.TAcPanel1.BodyHeight = 148
        Me.TAcPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TAcPanel1.Controls.Add(Me.Label6)
        Me.TAcPanel1.Controls.Add(Me.Button1)
        Me.TAcPanel1.Controls.Add(Me.CB_hist)
        Me.TAcPanel1.Controls.Add(Me.CheckBox1)
        Me.TAcPanel1.Location = New System.Drawing.Point(9, 80)
        Me.TAcPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TAcPanel1.Name = "TAcPanel1"
        Me.TAcPanel1.Opened = False
        Me.TAcPanel1.Size = New System.Drawing.Size(295, 25)
        Me.TAcPanel1.TabIndex = 30
        Me.TAcPanel1.Title = "重量自動検索"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(13, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(262, 23)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "重量記載のないアイテムについて、公式サイトから" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "情報を取り出します。"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(5, 31)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(117, 23)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "公式サイトスキャン"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CB_hist
        '
        Me.CB_hist.AutoSize = True
        Me.CB_hist.Location = New System.Drawing.Point(214, 31)
        Me.CB_hist.Name = "CB_hist"
        Me.CB_hist.Size = New System.Drawing.Size(61, 16)
        Me.CB_hist.TabIndex = 24
        Me.CB_hist.Text = "History"
        Me.CB_hist.UseVisualStyleBackColor = True
        Me.CB_hist.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(128, 31)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(80, 16)
        Me.CheckBox1.TabIndex = 10
        Me.CheckBox1.Text = "AutoCheck"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TAcPanel4
        '
        Me.TAcPanel4.BodyHeight = 148
        Me.TAcPanel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TAcPanel4.Controls.Add(Me.Label14)
        Me.TAcPanel4.Controls.Add(Me.BTN_FORCESET)
        Me.TAcPanel4.Controls.Add(Me.TB_F_OCVAL)
        Me.TAcPanel4.Controls.Add(Me.TB_F_VAL)
        Me.TAcPanel4.Controls.Add(Me.TB_TargetItem)
        Me.TAcPanel4.Controls.Add(Me.TB_F_Weight)
        Me.TAcPanel4.Controls.Add(Me.Label12)
        Me.TAcPanel4.Controls.Add(Me.Label13)
        Me.TAcPanel4.Location = New System.Drawing.Point(9, 113)
        Me.TAcPanel4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TAcPanel4.Name = "TAcPanel4"
        Me.TAcPanel4.Opened = True
        Me.TAcPanel4.Size = New System.Drawing.Size(295, 178)
        Me.TAcPanel4.TabIndex = 33
        Me.TAcPanel4.Title = "特定名称アイテム強制設定"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(274, 48)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "アイテム名を正規表現指定し、それに対して" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "一括でアイテムの情報を設定できます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "カードや衣装などのようなもの" & _
    "への対応手段として" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "想定しています。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'BTN_FORCESET
        '
        Me.BTN_FORCESET.Location = New System.Drawing.Point(237, 36)
        Me.BTN_FORCESET.Name = "BTN_FORCESET"
        Me.BTN_FORCESET.Size = New System.Drawing.Size(38, 23)
        Me.BTN_FORCESET.TabIndex = 6
        Me.BTN_FORCESET.Text = "実行"
        Me.BTN_FORCESET.UseVisualStyleBackColor = True
        '
        'TB_F_OCVAL
        '
        Me.TB_F_OCVAL.Location = New System.Drawing.Point(237, 75)
        Me.TB_F_OCVAL.Name = "TB_F_OCVAL"
        Me.TB_F_OCVAL.Size = New System.Drawing.Size(38, 19)
        Me.TB_F_OCVAL.TabIndex = 4
        '
        'TB_F_VAL
        '
        Me.TB_F_VAL.Location = New System.Drawing.Point(142, 75)
        Me.TB_F_VAL.Name = "TB_F_VAL"
        Me.TB_F_VAL.Size = New System.Drawing.Size(38, 19)
        Me.TB_F_VAL.TabIndex = 3
        '
        'TB_TargetItem
        '
        Me.TB_TargetItem.Location = New System.Drawing.Point(117, 37)
        Me.TB_TargetItem.Name = "TB_TargetItem"
        Me.TB_TargetItem.Size = New System.Drawing.Size(114, 19)
        Me.TB_TargetItem.TabIndex = 0
        '
        'TB_F_Weight
        '
        Me.TB_F_Weight.Location = New System.Drawing.Point(60, 75)
        Me.TB_F_Weight.Name = "TB_F_Weight"
        Me.TB_F_Weight.Size = New System.Drawing.Size(38, 19)
        Me.TB_F_Weight.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 41)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 12)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "設定対象アイテム名"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 78)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(217, 12)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "重量　　　　　　　　　価格 　　　　　　OC価格"
        '
        'TAcPanel5
        '
        Me.TAcPanel5.BodyHeight = 148
        Me.TAcPanel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TAcPanel5.Controls.Add(Me.Label11)
        Me.TAcPanel5.Controls.Add(Me.BTN_StartIDScan)
        Me.TAcPanel5.Controls.Add(Me.Label10)
        Me.TAcPanel5.Controls.Add(Me.TB_EndID)
        Me.TAcPanel5.Controls.Add(Me.TB_StartID)
        Me.TAcPanel5.Location = New System.Drawing.Point(9, 299)
        Me.TAcPanel5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TAcPanel5.Name = "TAcPanel5"
        Me.TAcPanel5.Opened = True
        Me.TAcPanel5.Size = New System.Drawing.Size(295, 148)
        Me.TAcPanel5.TabIndex = 34
        Me.TAcPanel5.Title = "IDによる検索"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 36)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Start ID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "End ID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'BTN_StartIDScan
        '
        Me.BTN_StartIDScan.Location = New System.Drawing.Point(220, 34)
        Me.BTN_StartIDScan.Name = "BTN_StartIDScan"
        Me.BTN_StartIDScan.Size = New System.Drawing.Size(64, 44)
        Me.BTN_StartIDScan.TabIndex = 32
        Me.BTN_StartIDScan.Text = "スキャン"
        Me.BTN_StartIDScan.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 91)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(274, 48)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "無差別にアイテムを探すための機能。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "指定した範囲で、公式サイトをIDで検索し、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "アイテムが存在する" & _
    "ならリストに追加します。"
        '
        'TB_EndID
        '
        Me.TB_EndID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_EndID.Location = New System.Drawing.Point(81, 59)
        Me.TB_EndID.Name = "TB_EndID"
        Me.TB_EndID.Size = New System.Drawing.Size(133, 19)
        Me.TB_EndID.TabIndex = 31
        '
        'TB_StartID
        '
        Me.TB_StartID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_StartID.Location = New System.Drawing.Point(81, 34)
        Me.TB_StartID.Name = "TB_StartID"
        Me.TB_StartID.Size = New System.Drawing.Size(133, 19)
        Me.TB_StartID.TabIndex = 30
        '
        'ItemMan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(874, 575)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "ItemMan"
        Me.Text = "ItemMan"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.TDGV1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.TAcPanel3.ResumeLayout(False)
        Me.TAcPanel2.ResumeLayout(False)
        Me.TAcPanel2.PerformLayout()
        Me.TAcPanel1.ResumeLayout(False)
        Me.TAcPanel1.PerformLayout()
        Me.TAcPanel4.ResumeLayout(False)
        Me.TAcPanel4.PerformLayout()
        Me.TAcPanel5.ResumeLayout(False)
        Me.TAcPanel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BTN_LOAD As Button
    Friend WithEvents BTN_save As Button
    Friend WithEvents TBtarget As TextBox
    Friend WithEvents TB_rslt As TextBox
    Friend WithEvents BTN_search As Button
    Friend WithEvents TB_Roween As TextBox
    Friend WithEvents TB_URL As TextBox
    Friend WithEvents BTN_Connect As Button
    Friend WithEvents Timer1 As Timer
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents TB_TID As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TB_Value As TextBox
    Friend WithEvents TB_Weight As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TB_Name As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents BTN_itemlist As Button
    Friend WithEvents BTN_Jump As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents TB_Gen As TextBox
    Friend WithEvents CB_hist As CheckBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents BTN_CreateDateNumber As Button
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents TB_StartID As TextBox
    Friend WithEvents BTN_StartIDScan As Button
    Friend WithEvents TB_EndID As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TDGV1 As TDataGridView
    Friend WithEvents Label11 As Label
    Friend WithEvents TAcPanel1 As TAcPanel
    Friend WithEvents TAcPanel3 As TAcPanel
    Friend WithEvents TAcPanel2 As TAcPanel
    Friend WithEvents BTN_FORCESET As Button
    Friend WithEvents TB_F_OCVAL As TextBox
    Friend WithEvents TB_F_VAL As TextBox
    Friend WithEvents TB_F_Weight As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents TB_TargetItem As TextBox
    Friend WithEvents TAcPanel4 As TAcPanel
    Friend WithEvents TAcPanel5 As TAcPanel
    Friend WithEvents Label14 As Label
End Class
