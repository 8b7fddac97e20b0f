<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TMsgBox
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
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Msg = New System.Windows.Forms.Label()
        Me.BTNP = New System.Windows.Forms.Panel()
        Me.BTNP.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(90, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Msg
        '
        Me.Msg.AutoSize = True
        Me.Msg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Msg.Location = New System.Drawing.Point(0, 0)
        Me.Msg.MaximumSize = New System.Drawing.Size(300, 500)
        Me.Msg.Name = "Msg"
        Me.Msg.Padding = New System.Windows.Forms.Padding(10)
        Me.Msg.Size = New System.Drawing.Size(58, 32)
        Me.Msg.TabIndex = 1
        Me.Msg.Text = "Label1"
        '
        'BTNP
        '
        Me.BTNP.Controls.Add(Me.Cancel_Button)
        Me.BTNP.Controls.Add(Me.OK_Button)
        Me.BTNP.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BTNP.Location = New System.Drawing.Point(0, 61)
        Me.BTNP.Name = "BTNP"
        Me.BTNP.Size = New System.Drawing.Size(184, 30)
        Me.BTNP.TabIndex = 2
        '
        'TMsgBox
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(184, 91)
        Me.Controls.Add(Me.Msg)
        Me.Controls.Add(Me.BTNP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TMsgBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TMsgBox"
        Me.BTNP.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents Msg As Label
    Friend WithEvents BTNP As Panel
End Class
