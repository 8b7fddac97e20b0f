<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AddQuestinfo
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TB_Gameid = New System.Windows.Forms.TextBox()
        Me.TB_Showname = New System.Windows.Forms.TextBox()
        Me.RB_Day = New System.Windows.Forms.RadioButton()
        Me.RB_weekly = New System.Windows.Forms.RadioButton()
        Me.Num_DayInterval = New System.Windows.Forms.NumericUpDown()
        Me.CB_Editmode = New System.Windows.Forms.CheckBox()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        CType(Me.Num_DayInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "名称"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "表示名"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "周期"
        '
        'TB_Gameid
        '
        Me.TB_Gameid.Location = New System.Drawing.Point(80, 12)
        Me.TB_Gameid.Name = "TB_Gameid"
        Me.TB_Gameid.Size = New System.Drawing.Size(200, 19)
        Me.TB_Gameid.TabIndex = 1
        '
        'TB_Showname
        '
        Me.TB_Showname.Location = New System.Drawing.Point(80, 37)
        Me.TB_Showname.Name = "TB_Showname"
        Me.TB_Showname.Size = New System.Drawing.Size(200, 19)
        Me.TB_Showname.TabIndex = 3
        '
        'RB_Day
        '
        Me.RB_Day.AutoSize = True
        Me.RB_Day.Checked = True
        Me.RB_Day.Location = New System.Drawing.Point(80, 64)
        Me.RB_Day.Name = "RB_Day"
        Me.RB_Day.Size = New System.Drawing.Size(71, 16)
        Me.RB_Day.TabIndex = 4
        Me.RB_Day.TabStop = True
        Me.RB_Day.Text = "日数基準"
        Me.RB_Day.UseVisualStyleBackColor = True
        '
        'RB_weekly
        '
        Me.RB_weekly.AutoSize = True
        Me.RB_weekly.Location = New System.Drawing.Point(170, 64)
        Me.RB_weekly.Name = "RB_weekly"
        Me.RB_weekly.Size = New System.Drawing.Size(95, 16)
        Me.RB_weekly.TabIndex = 5
        Me.RB_weekly.Text = "メンテ時初期化"
        Me.RB_weekly.UseVisualStyleBackColor = True
        '
        'Num_DayInterval
        '
        Me.Num_DayInterval.Location = New System.Drawing.Point(80, 88)
        Me.Num_DayInterval.Name = "Num_DayInterval"
        Me.Num_DayInterval.Size = New System.Drawing.Size(60, 19)
        Me.Num_DayInterval.TabIndex = 7
        '
        'CB_Editmode
        '
        Me.CB_Editmode.AutoSize = True
        Me.CB_Editmode.Enabled = False
        Me.CB_Editmode.Location = New System.Drawing.Point(170, 89)
        Me.CB_Editmode.Name = "CB_Editmode"
        Me.CB_Editmode.Size = New System.Drawing.Size(48, 16)
        Me.CB_Editmode.TabIndex = 8
        Me.CB_Editmode.Text = "編集"
        Me.CB_Editmode.UseVisualStyleBackColor = True
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(124, 118)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(75, 23)
        Me.BTN_OK.TabIndex = 9
        Me.BTN_OK.Text = "OK"
        Me.BTN_OK.UseVisualStyleBackColor = True
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(205, 118)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Cancel.TabIndex = 10
        Me.BTN_Cancel.Text = "キャンセル"
        Me.BTN_Cancel.UseVisualStyleBackColor = True
        '
        'AddQuestinfo
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(294, 153)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.CB_Editmode)
        Me.Controls.Add(Me.Num_DayInterval)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RB_weekly)
        Me.Controls.Add(Me.RB_Day)
        Me.Controls.Add(Me.TB_Showname)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TB_Gameid)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddQuestinfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "クエスト情報"
        CType(Me.Num_DayInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TB_Gameid As TextBox
    Friend WithEvents TB_Showname As TextBox
    Friend WithEvents RB_Day As RadioButton
    Friend WithEvents RB_weekly As RadioButton
    Friend WithEvents Num_DayInterval As NumericUpDown
    Friend WithEvents CB_Editmode As CheckBox
    Friend WithEvents BTN_OK As Button
    Friend WithEvents BTN_Cancel As Button
End Class
