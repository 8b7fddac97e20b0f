''' <summary>
''' Adds or edits a quest of the master list. OK needs both names, and outside edit mode a name
''' that the list does not hold yet.
''' </summary>
Public Class AddQuestinfo
    Public parentct As Questlimit

    Private Sub BTN_OK_Click(sender As Object, e As EventArgs) Handles BTN_OK.Click
        If TB_Gameid.Text = "" Or TB_Showname.Text = "" Then
            Dim t As New TMsgBox("名称と表示名を入力してください。", MsgBoxStyle.OkOnly)
        ElseIf Not CB_Editmode.Checked AndAlso parentct.isExistQuestlist(TB_Gameid.Text) Then
            Dim t As New TMsgBox("同じ名称のクエストが登録済です。", MsgBoxStyle.OkOnly)
        Else
            DialogResult = DialogResult.OK
        End If
    End Sub
End Class
