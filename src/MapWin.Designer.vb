<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MapWin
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
        Me.MapArea = New System.Windows.Forms.PictureBox()
        Me.Tip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer_blink = New System.Windows.Forms.Timer(Me.components)
        CType(Me.MapArea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MapArea
        '
        Me.MapArea.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapArea.Location = New System.Drawing.Point(5, 5)
        Me.MapArea.Name = "MapArea"
        Me.MapArea.Size = New System.Drawing.Size(90, 90)
        Me.MapArea.TabIndex = 0
        Me.MapArea.TabStop = False
        '
        'Tip
        '
        Me.Tip.ShowAlways = True
        '
        'Timer_blink
        '
        Me.Timer_blink.Interval = 600
        '
        'MapWin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(100, 100)
        Me.ControlBox = False
        Me.Controls.Add(Me.MapArea)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MapWin"
        Me.Opacity = 0.8R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "MapWin"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Transparent
        CType(Me.MapArea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MapArea As PictureBox
    Friend WithEvents Tip As ToolTip
    Friend WithEvents Timer_blink As Timer
End Class
