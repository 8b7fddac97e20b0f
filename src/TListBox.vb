''' <summary>
''' Raises one Scroll event whenever the list may have moved: on a vertical scroll-bar message, a
''' nonzero wheel turn or a selection change, each time before base handling.
''' </summary>
Public Class TListBox
    Inherits ListBox

    Public Event Scroll()

    'スクロールイベント
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &H115 is WM_VSCROLL.
        If (m.Msg = &H115) Then
            RaiseEvent Scroll()
        End If
        MyBase.WndProc(m)
    End Sub

    'マウスホイール
    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Delta <> 0 Then
            RaiseEvent Scroll()
        End If
        MyBase.OnMouseWheel(e)
    End Sub

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        RaiseEvent Scroll()
        MyBase.OnSelectedIndexChanged(e)
    End Sub

End Class
