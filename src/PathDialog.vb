''' <summary>
''' Asks for the chat log path. OK leaves the text in tgtpath.
''' </summary>
Public Class PathDialog
    Public tgtpath As String

    Sub New(path As String)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        TB_Path.Text = path
    End Sub

    Private Sub BTN_OK_Click(sender As Object, e As EventArgs) Handles BTN_OK.Click
        tgtpath = TB_Path.Text
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
