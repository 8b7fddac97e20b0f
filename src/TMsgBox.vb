''' <summary>
''' Shows a modal message dialog titled with the application's product name: constructing it calls
''' MBox, which resizes it, sets the text, lays out one or two buttons and blocks in ShowDialog
''' until a button sets DialogResult and closes it.
''' </summary>
Public Class TMsgBox


    Sub New(s As String, Optional sw As MsgBoxStyle = MsgBoxStyle.OkOnly)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        MBox(s, sw)
    End Sub

    Public Sub MBox(s As String, Optional sw As MsgBoxStyle = MsgBoxStyle.OkOnly)
        resetSize()
        Msg.Text = s
        Me.Text = Application.ProductName
        Select Case sw
            Case MsgBoxStyle.OkCancel
                Cancel_Button.Visible = True
                ' OK ends at the panel's centre and Cancel starts there; with a 200-wide panel and
                ' 75-wide buttons, OK sits at 25 and Cancel at 100.
                OK_Button.Location = New Point((BTNP.Width - OK_Button.Width - OK_Button.Width) / 2, OK_Button.Location.Y)
                Cancel_Button.Location = New Point((BTNP.Width - Cancel_Button.Width + Cancel_Button.Width) / 2, Cancel_Button.Location.Y)

            Case Else
                Cancel_Button.Visible = False
                OK_Button.Location = New Point((BTNP.Width - OK_Button.Width) / 2, OK_Button.Location.Y)
        End Select
        ShowDialog()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub resetSize()
        Msg.Text = ""
        Msg.Width = 10
        Msg.Height = 10

        Me.Width = 200
        Me.Height = 130

    End Sub

End Class
