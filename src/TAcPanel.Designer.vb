<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TAcPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl は 中止 をオーバーライドしてコンポーネント一覧をクリーンアップします。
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.BTN_Title = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'BTN_Title
        '
        Me.BTN_Title.BackColor = System.Drawing.SystemColors.MenuBar
        Me.BTN_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.BTN_Title.Image = My.Resources.Resources.ExpandOP
        Me.BTN_Title.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Title.Location = New System.Drawing.Point(0, 0)
        Me.BTN_Title.Name = "BTN_Title"
        Me.BTN_Title.Size = New System.Drawing.Size(148, 23)
        Me.BTN_Title.TabIndex = 0
        Me.BTN_Title.Text = "Button1"
        Me.BTN_Title.UseVisualStyleBackColor = False
        '
        'TAcPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.BTN_Title)
        Me.Name = "TAcPanel"
        Me.Size = New System.Drawing.Size(148, 148)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BTN_Title As System.Windows.Forms.Button

End Class
