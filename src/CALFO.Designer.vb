<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CALFO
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
        Me.LB_Trap = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'LB_Trap
        '
        Me.LB_Trap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LB_Trap.FormattingEnabled = True
        Me.LB_Trap.HorizontalScrollbar = True
        Me.LB_Trap.ItemHeight = 12
        Me.LB_Trap.Location = New System.Drawing.Point(0, 0)
        Me.LB_Trap.Name = "LB_Trap"
        Me.LB_Trap.Size = New System.Drawing.Size(284, 161)
        Me.LB_Trap.TabIndex = 0
        '
        'CALFO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 161)
        Me.Controls.Add(Me.LB_Trap)
        Me.Name = "CALFO"
        Me.ShowInTaskbar = False
        Me.Text = "罠判定"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LB_Trap As ListBox
End Class
