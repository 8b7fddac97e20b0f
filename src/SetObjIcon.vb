''' <summary>
''' Edits one map object's grid row in a dialog. The constructor splits the row's cells into name,
''' position, a packed color/type code, size and memo, and keeps the original name and the parent
''' MapMan. The preview button redraws a square mark in the chosen color, shape and size, centered
''' in PreviewArea. On OK, the name is checked against the rows of the parent's grid; a clash shows
''' a message, otherwise the dialog closes with DialogResult.OK.
''' </summary>
Public Class SetObjIcon
    Dim par As MapMan
    Dim orgName As String
    Private Sub SetObjIcon_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Sub New(r As DataGridViewRow, p As MapMan)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        TB_name.Text = r.Cells(0).Value
        NumX.Value = r.Cells(1).Value
        NumY.Value = r.Cells(2).Value

        ' Cell 3 packs two choices: the ones digit is the color and the tens digit the type, so 23
        ' gives color 3 (purple) and type 2 (filled circle).
        CB_Color.SelectedIndex = r.Cells(3).Value Mod 10
        CB_Type.SelectedIndex = (r.Cells(3).Value - CB_Color.SelectedIndex) / 10

        NB_Size.Value = r.Cells(4).Value
        TB_Memo.Text = r.Cells(5).Value

        ' The original name is kept so the edited object is not counted as a duplicate of itself
        ' when OK is pressed.
        orgName = TB_name.Text
        par = p

        PB.Visible = True
        PB.Width = NB_Size.Value
        PB.Height = NB_Size.Value
        ' The box is centered; for size 20 in a 100-high area at Y 10, Top is 10 + 50 - 10 = 50.
        PB.Top = PreviewArea.Location.Y + (PreviewArea.Height) / 2 - Decimal.Divide(NB_Size.Value, 2)
        PB.Left = PreviewArea.Location.X + (PreviewArea.Width) / 2 - Decimal.Divide(NB_Size.Value, 2)

    End Sub

    Private Sub BTN_Preview_Click(sender As Object, e As EventArgs) Handles BTN_Preview.Click
        DrawPreview()
    End Sub

    Private Sub DrawPreview()

        PB.Width = NB_Size.Value
        PB.Height = NB_Size.Value
        PB.Top = PreviewArea.Location.Y + (PreviewArea.Height) / 2 - Decimal.Divide(NB_Size.Value, 2)
        PB.Left = PreviewArea.Location.X + (PreviewArea.Width) / 2 - Decimal.Divide(NB_Size.Value, 2)

        Dim co As Color = convertColor(CB_Color.SelectedIndex)
        drawMark(PB, CB_Type.SelectedIndex, co)

    End Sub

    Private Function convertColor(sw As Integer) As Color
        ' Indices above 7 fall to gray.
        Dim ret As Color = Color.Red

        Select Case sw
            Case 0
                ret = Color.Black
            Case 1
                ret = Color.Blue
            Case 2
                ret = Color.Red
            Case 3
                ret = Color.Purple
            Case 4
                ret = Color.Green
            Case 5
                ret = Color.SkyBlue
            Case 6
                ret = Color.Yellow
            Case 7
                ret = Color.White
            Case Else
                ret = Color.Gray

        End Select
        Return ret
    End Function


    Private Sub drawMark(ByRef p As PictureBox, type As Integer, c As Color)
        ' The mark of the previous preview is released before a new one is drawn.
        If p.Image IsNot Nothing Then p.Image.Dispose()
        ' The bitmap takes the PictureBox size set just before, so the mark fills it.
        p.Image = New Bitmap(p.Width, p.Height)
        Dim g As Graphics = Graphics.FromImage(p.Image)
        Dim pen As New Pen(c, 2)
        Dim sb As New SolidBrush(c)

        ' 0 filled square, 1 outlined circle, 2 filled circle, 3 cross, else a circle inset by
        ' zero instead of one pixel.
        Select Case type
            Case 0
                g.FillRectangle(sb, 0, 0, p.Width - 1, p.Height - 1)
            Case 1
                g.DrawEllipse(pen, 1, 1, p.Width - 2, p.Height - 2)
            Case 2
                g.FillEllipse(sb, 1, 1, p.Width - 2, p.Height - 2)
            Case 3
                g.DrawLine(pen, 0, 0, p.Width - 1, p.Height - 1)
                g.DrawLine(pen, 0, p.Height - 1, p.Width - 1, 0)
            Case Else
                g.DrawEllipse(pen, 0, 0, p.Width - 1, p.Height - 1)
        End Select
        g.Dispose()
        pen.Dispose()
        sb.Dispose()
    End Sub

    Private Sub BTN_Ok_Click(sender As Object, e As EventArgs) Handles BTN_Ok.Click
        Dim dupp As Boolean = False
        For Each r As DataGridViewRow In par.DGV.Rows
            ' Rows named orgName are skipped.
            If r.Cells(0).Value <> orgName And r.Cells(0).Value = TB_name.Text Then
                dupp = True
            End If
        Next
        ' On a clash DialogResult stays unset and Close is not called, so the dialog stays open.
        If dupp Then
            Dim msb As New TMsgBox("同名のオブジェクトが登録済。名前を変えてください。", MsgBoxStyle.OkOnly)
        Else
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

End Class
