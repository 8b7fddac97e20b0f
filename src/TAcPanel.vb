''' <summary>
''' 折り畳み可能なパネル（アコーディオンパネル）とする
''' </summary>
<System.ComponentModel.Designer("System.Windows.Forms.Design.ParentControlDesigner, System.Design", GetType(System.ComponentModel.Design.IDesigner))>
Public Class TAcPanel

    ''' <summary>
    ''' Stays 0 until it is set; the Load handler treats 0 as unset and fills in a starting expanded
    ''' height.
    ''' </summary>
    Private _BodyHeight As Integer
    ''' <summary>
    ''' 展開時の高さを指定するプロパティ
    ''' </summary>
    Public Property BodyHeight As Integer
        Get
            Return _BodyHeight
        End Get
        Set(value As Integer)
            _BodyHeight = value
            '展開中なら更新する
            If _Opened Then
                ' Only the open panel is resized right away; a closed panel keeps its collapsed
                ' height and uses this value the next time it opens.
                Height = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' 開閉状態
    ''' TrueないFalse以外はいれることができない
    ''' </summary>
    Private _Opened As Boolean = True
    Public Property Opened As Boolean
        Get
            Return _Opened
        End Get
        Set(value As Boolean)
            ' Resizes and swaps the icon whether or not the state actually changes, so setting
            ' True on an open panel also snaps it back to BodyHeight.
            ChangeState(value)
            _Opened = value
        End Set
    End Property

    Public Property Title As String
        Get
            Return BTN_Title.Text
        End Get
        Set(value As String)
            BTN_Title.Text = value
        End Set
    End Property

#Region " Form Events "
    Private Sub TAcPanel_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' For example, an open panel designed 150 high starts with BodyHeight 150, while a closed
        ' one falls back to 100.
        If BodyHeight = 0 Then
            If Opened Then
                BodyHeight = Height
            Else
                BodyHeight = 100
            End If
        End If
    End Sub

    Private Sub Title_Click(sender As Object, e As System.EventArgs) Handles BTN_Title.Click
        Opened = Not Opened
    End Sub

    Private Sub BaseResize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
    End Sub

    Private Sub ChangeState(m As Boolean)
        If m Then
            Height = BodyHeight
            BTN_Title.Image = My.Resources.ExpandCL
        Else
            ' Collapsed height leaves only the title button plus 2 pixels, so a 23-pixel button
            ' gives 25.
            Height = BTN_Title.Height + 2
            BTN_Title.Image = My.Resources.ExpandOP
        End If
    End Sub

#End Region

End Class
