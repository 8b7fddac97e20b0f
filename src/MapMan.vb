' Runs a settings window for the map window held in Form1.wMap: it moves and resizes that window,
' lists its objects in a grid bound to wMap.cObjList, loads and saves per-map object data, imports
' memo text files as .dat files, turns location lines into clipboard text, and marks event item
' lines that already have files. Most edit handlers keep one order: change cObjList or grid cells,
' then UpdateMap, then saveMapdata under the name in TB_MName, then UpdateMM. Window geometry and
' the CB_AllowGetPos flag go through Form1.MeOpt, read in Load and written in FormClosing. Game
' folder paths come from Form1.LChat through rPath.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading.Timer
Imports Microsoft.Win32

Public Class MapMan
    ''' <summary>
    ''' Captures the folder above a Chat subfolder, trailing backslash included; for example
    ''' "C:\G\Chat\log.txt" gives "C:\G\", to which "memo" or "savedata\..." is appended.
    ''' </summary>
    Private rPath As Regex = New Regex("^(.+\\)Chat\\.+\.txt", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Captures the text after the last "$$" that comes before ".txt", so "memo\a$$town.txt" gives
    ''' the map id "town".
    ''' </summary>
    Private rMfile As Regex = New Regex("^.+\$\$(.+)\.txt", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Splits a location line such as "Shop(town) : 120, 45" into name "Shop", map "town", X "120"
    ''' and Y "45" (groups 1 to 4).
    ''' </summary>
    Private rMap As Regex = New Regex("^(.*)\((.*)\) : ([0-9]+), ([0-9]+)", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Three-character number suffixes of existing files for the chosen event target; filled by
    ''' BTN_CHK_Halloween_Click and read when LB_HWItem paints.
    ''' </summary>
    Private existingNumbers As HashSet(Of String) = New HashSet(Of String)()
    ''' <summary>
    ''' Shows the map window's current left/top and width/height in two labels; called after every
    ''' move, resize and auto-placement.
    ''' </summary>
    Public Sub showMWinfo()
        LB_Pos.Text = "X:" + Form1.wMap.Left.ToString() + ControlChars.CrLf + "Y:" + Form1.wMap.Top.ToString()
        LB_Size.Text = "W:" + Form1.wMap.Width.ToString() + ControlChars.CrLf + "H:" + Form1.wMap.Height.ToString()
    End Sub

    ''' <summary>
    ''' The four horizontal buttons share this handler; each button's Tag holds a signed step that
    ''' is added to Left in move mode (RB2) or to Width in size mode (RB3), and does nothing in any
    ''' other mode.
    ''' </summary>
    Private Sub BTN_H_Click(sender As Button, e As EventArgs) Handles BTN_HL2.Click, BTN_HL1.Click, BTN_HR1.Click, BTN_HR2.Click
        If RB2.Checked Then
            Form1.wMap.Left += sender.Tag
        ElseIf RB3.Checked Then
            Form1.wMap.Width += sender.Tag
        End If
        showMWinfo()
    End Sub


    ''' <summary>
    ''' Vertical counterpart of BTN_H_Click: the Tag step changes Top under RB2 or Height under RB3.
    ''' </summary>
    Private Sub BTN_V_Click(sender As Button, e As EventArgs) Handles BTN_VU1.Click, BTN_VU2.Click, BTN_VD1.Click, BTN_VD2.Click
        If RB2.Checked Then
            Form1.wMap.Top += sender.Tag
        ElseIf RB3.Checked Then
            Form1.wMap.Height += sender.Tag
        End If
        showMWinfo()
    End Sub

    ''' <summary>
    ''' Restores this window's geometry from the options store, attaches the map window to this
    ''' form, then binds the grid so the column setup below can address columns by the field names
    ''' of cObjList.
    ''' </summary>
    Private Sub MapMan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Left = Form1.MeOpt.GetInt("MM_X")
        Top = Form1.MeOpt.GetInt("MM_Y")
        Width = Form1.MeOpt.GetInt("MM_W")
        Height = Form1.MeOpt.GetInt("MM_H")
        Form1.wMap.setParent(Me)
        Form1.wMap.UpdateMM()
        showMWinfo()
        ' The columns configured below exist only once the data source is set, so this assignment
        ' must stay ahead of them.
        DGV.DataSource = Form1.wMap.cObjList

        DGV.Columns("id").Width = 120
        DGV.Columns("id").HeaderText = "Object"
        DGV.Columns("id").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("id").SortMode = DataGridViewColumnSortMode.NotSortable

        DGV.Columns("x").Width = 30
        DGV.Columns("x").HeaderText = "X"
        DGV.Columns("x").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("x").SortMode = DataGridViewColumnSortMode.NotSortable
        DGV.Columns("x").Resizable = True

        DGV.Columns("y").Width = 30
        DGV.Columns("y").HeaderText = "Y"
        DGV.Columns("y").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("y").SortMode = DataGridViewColumnSortMode.NotSortable
        DGV.Columns("y").Resizable = True

        DGV.Columns("type").Width = 25
        DGV.Columns("type").HeaderText = "表示"
        DGV.Columns("type").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("type").SortMode = DataGridViewColumnSortMode.NotSortable
        DGV.Columns("type").Resizable = True

        DGV.Columns("size").Width = 25
        DGV.Columns("size").HeaderText = "Size"
        DGV.Columns("size").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("size").SortMode = DataGridViewColumnSortMode.NotSortable
        DGV.Columns("size").Resizable = True

        DGV.Columns("isShown").Width = 25
        DGV.Columns("isShown").HeaderText = "sw"
        DGV.Columns("isShown").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("isShown").SortMode = DataGridViewColumnSortMode.NotSortable
        DGV.Columns("isShown").Resizable = True
        DGV.Columns("isShown").Visible = False

        ' The memo column takes the width left after about 300 pixels for the other columns;
        ' me_resize keeps this in step later.
        DGV.Columns("text").Width = DGV.Width - 300
        DGV.Columns("text").HeaderText = "メモ"
        DGV.Columns("text").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("text").SortMode = DataGridViewColumnSortMode.NotSortable

        CB_AllowGetPos.Checked = Form1.MeOpt.GetBoolean("MM_COM")
    End Sub

    ''' <summary>
    ''' Saves geometry and the checkbox as "1"/"0" rows before SaveOpt writes them out, detaches the
    ''' map window from this form, and only then tells Form1 the window is closing.
    ''' </summary>
    Private Sub Me_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Form1.MeOpt.SetRow("MM_X", Location.X.ToString, "")
        Form1.MeOpt.SetRow("MM_Y", Location.Y.ToString, "")
        Form1.MeOpt.SetRow("MM_W", Width.ToString, "")
        Form1.MeOpt.SetRow("MM_H", Height.ToString, "")
        If CB_AllowGetPos.Checked Then
            Form1.MeOpt.SetRow("MM_COM", "1", "")
        Else
            Form1.MeOpt.SetRow("MM_COM", "0", "")
        End If
        Form1.wMap.setParent(Nothing)
        Form1.SaveOpt()
        Form1.MapMan_Close()
    End Sub

    ''' <summary>
    ''' Recomputes the memo column width on every resize, never below its MinimumWidth; with a
    ''' 250-pixel grid, 250 - 300 = -50, so MinimumWidth is used. The null checks cover SizeChanged
    ''' firing before the grid or its columns exist.
    ''' </summary>
    Private Sub me_resize(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        ''幅の再調整
        If DGV IsNot Nothing Then
            If DGV.Columns("text") IsNot Nothing Then
                DGV.Columns("text").Width = Math.Max(DGV.Columns("text").MinimumWidth, DGV.Width - 300)
            End If
        End If
    End Sub

    ''' <summary>
    ''' RB1 locks the map window and hides auto-placement; every other mode unlocks it and offers
    ''' BTN_Auto.
    ''' </summary>
    Private Sub RB_CheckedChanged(sender As Object, e As EventArgs) Handles RB3.CheckedChanged, RB2.CheckedChanged, RB1.CheckedChanged
        If RB1.Checked Then
            Form1.wMap.showmode(True) ''ロック
            BTN_Auto.Hide()
        Else
            Form1.wMap.showmode(False) ''ロック外し
            BTN_Auto.Show()
        End If
    End Sub

    Private Sub BTN_Load_Click(sender As Object, e As EventArgs) Handles BTN_Load.Click
        LoadAct()
    End Sub

    ''' <summary>
    ''' Reloads objects for the map named in TB_MName, then redraws the map and refreshes the
    ''' window, in that order.
    ''' </summary>
    Private Sub LoadAct()
        Form1.wMap.LoadMapobj(TB_MName.Text)
        Form1.wMap.UpdateMap()
        Form1.wMap.UpdateMM()
    End Sub

    Private Sub BTN_Save_Click(sender As Object, e As EventArgs) Handles BTN_Save.Click
        ' The unknown-map placeholder name is never saved; any other text is used as the map name
        ' for saving.
        If TB_MName.Text = "<<不明>>" Then
        Else
            Form1.wMap.saveMapdata(TB_MName.Text)
        End If
    End Sub

    Private Sub TabPage2_Click(sender As Object, e As EventArgs) Handles TabPage2.Click

    End Sub

    ''' <summary>
    ''' Finds the memo folder next to the Chat folder of the current chat log and converts each .txt
    ''' file under it, subfolders included, into a .dat file under "mapinfo" in the current working
    ''' directory.
    ''' </summary>
    Private Sub BTN_IMP_Click(sender As Object, e As EventArgs) Handles BTN_IMP.Click
        Dim memoPath As String
        Dim pm As Match = rPath.Match(Form1.LChat.Text)
        If Not pm.Success Then
            Dim t As New TMsgBox("パス検出失敗(501)", MsgBoxStyle.OkOnly)
            t.Dispose()
            Exit Sub
        End If
        Dim dst As String = System.IO.Directory.GetCurrentDirectory() + "\mapinfo"
        memoPath = pm.Groups(1).ToString + "memo"
        If Not Directory.Exists(memoPath) Then
            Dim t As New TMsgBox("memoフォルダが存在しません（502）", MsgBoxStyle.OkOnly)
            t.Dispose()
            Exit Sub
        End If
        For Each fname As String In System.IO.Directory.GetFiles(memoPath, "*.txt", System.IO.SearchOption.AllDirectories)
            impFile(fname, memoPath, dst)
        Next
    End Sub

    ''' <summary>
    ''' Reads one Shift_JIS memo file, builds object lines, adds a fixed "size,500,500,1,1,dummy"
    ''' header line and writes "_&lt;map id&gt;.dat" into dst, replacing any existing file. The map
    ''' id comes from rMfile; src is not used.
    ''' </summary>
    Private Sub impFile(s As String, src As String, dst As String)
        Dim mapid As String
        Dim line As String
        Dim otext As String
        Dim temp(10) As String

        otext = ""
        line = ""
        ' If the file name has no "$$", the match fails and the id is the empty string.
        mapid = rMfile.Match(s).Groups(1).ToString
        Dim sr As New StreamReader(s, Encoding.GetEncoding("shift_jis"))
        While sr.Peek() <> -1
            line = sr.ReadLine()
            If line <> "" Then
                temp = line.Split(vbTab)
                ' Memo lines are tab separated and are written as third field, first, second, then
                ' the fixed 1 and 5 and an empty last field. For example "10<TAB>20<TAB>shop"
                ' becomes "shop,10,20,1,5,". A line with fewer than three fields is skipped, and a
                ' comma in the name is written as a full-width comma, as SaveMapdata does.
                If temp.Length >= 3 Then otext = otext + temp(2).Replace(",", "，") + "," + temp(0) + "," + temp(1) + ",1,5," + vbCrLf
            End If
        End While
        sr.Close()
        otext = "size,500,500,1,1,dummy" + vbCrLf + otext
        line = dst + "\\_" + mapid + ".dat"
        Dim sw As New StreamWriter(line, False, Encoding.GetEncoding("shift_jis"))
        sw.Write(otext)
        sw.Close()

    End Sub

    ''' <summary>
    ''' Only for a known map: switches to RB4 mode, unlocks the map window, hides its MapArea and
    ''' asks the user to left-click the character's position on the map.
    ''' </summary>
    Private Sub BTM_ASize_Click(sender As Object, e As EventArgs) Handles BTM_ASize.Click
        If TB_MName.Text = "<<不明>>" Then Exit Sub
        RB4.Checked = True
        Form1.wMap.showmode(False)
        Form1.wMap.MapArea.Visible = False
        Dim t As New TMsgBox("地図上の自キャラ位置を左クリックしてください。", MsgBoxStyle.OkOnly)
        t.Dispose()
    End Sub


    Private Sub BTN_CLR_Click(sender As Object, e As EventArgs) Handles BTN_CLR.Click
        Form1.wMap.resetMap()
        Form1.wMap.UpdateMM()
    End Sub

    ''' <summary>
    ''' Passes the checkbox state to the map window, then reloads through LoadAct so the map is
    ''' rebuilt with the new setting.
    ''' </summary>
    Private Sub CB_BB_CheckedChanged(sender As Object, e As EventArgs) Handles CB_BB.CheckedChanged
        Form1.wMap.setBBsw(CB_BB.Checked)
        LoadAct()
    End Sub

    ''' <summary>
    ''' After an edit in a row below the second, blank cells in the row above decide which cells of
    ''' the edited row get defaults ("tmp", "0", "0", "3", "3"); every edit ends with a map redraw.
    ''' </summary>
    Private Sub DGV_Cellvaluechange(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellValueChanged
        If e.RowIndex <= 1 Then GoTo ENDLINE
        If DGV.Rows(e.RowIndex - 1).Cells(0).Value = "" Then DGV.Rows(e.RowIndex).Cells(0).Value = "tmp"
        If DGV.Rows(e.RowIndex - 1).Cells(1).Value = "" Then DGV.Rows(e.RowIndex).Cells(1).Value = "0"
        If DGV.Rows(e.RowIndex - 1).Cells(2).Value = "" Then DGV.Rows(e.RowIndex).Cells(2).Value = "0"
        If DGV.Rows(e.RowIndex - 1).Cells(3).Value = "" Then DGV.Rows(e.RowIndex).Cells(3).Value = "3"
        If DGV.Rows(e.RowIndex - 1).Cells(4).Value = "" Then DGV.Rows(e.RowIndex).Cells(4).Value = "3"

ENDLINE:
        Form1.wMap.UpdateMap()
    End Sub

    Private Sub DGV_CellClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV.CellMouseClick

    End Sub

    ''' <summary>
    ''' Deletes only the first selected row, looked up by its object id, after an OK/Cancel prompt
    ''' whose answer is read from DialogResult before Dispose; the map is then saved at once.
    ''' </summary>
    Private Sub BTN_Del_Click(sender As Object, e As EventArgs) Handles BTN_Del.Click
        Dim sr As Integer = DGV.SelectedRows.Count
        Dim id As String = ""
        Dim TM As TMsgBox
        If sr = 0 Then
            TM = New TMsgBox("削除には行選択が必要です。", MsgBoxStyle.OkOnly)
            TM.Dispose()
            Exit Sub
        End If
        TM = New TMsgBox("削除してよいですか？", MsgBoxStyle.OkCancel)
        If TM.DialogResult = DialogResult.Cancel Then
            TM.Dispose()
            Exit Sub
        End If
        TM.Dispose()
        id = DGV.SelectedRows(0).Cells(0).Value.ToString
        Form1.wMap.cObjList.DelRow(id)
        Form1.wMap.saveMapdata(TB_MName.Text)
    End Sub

    ''' <summary>
    ''' Opens SetObjIcon on the first selected row and, on OK, writes the dialog's values back into
    ''' the row's six cells, then redraws, saves and refreshes.
    ''' </summary>
    Private Sub BTN_Edit_Click(sender As Object, e As EventArgs) Handles BTN_Edit.Click
        Dim TM As TMsgBox
        Dim sobj As DataGridViewRow

        If DGV.SelectedRows.Count = 0 Then
            TM = New TMsgBox("編集する行を１つだけ選択してください。", MsgBoxStyle.OkOnly)
            TM.Dispose()
            Exit Sub
        End If
        sobj = DGV.SelectedRows(0)
        Dim frm As New SetObjIcon(sobj, Me)
        frm.StartPosition = FormStartPosition.CenterParent
        If frm.ShowDialog() = DialogResult.OK Then
            ' Makes the id column writable before changing the name, so a renamed object can be
            ' stored.
            If DGV.SelectedRows(0).Cells(0).Value <> frm.TB_name.Text Then
                DGV.Columns(0).ReadOnly = False
                DGV.SelectedRows(0).Cells(0).Value = frm.TB_name.Text
            End If
            DGV.SelectedRows(0).Cells(0).Value = frm.TB_name.Text
            DGV.SelectedRows(0).Cells(1).Value = frm.NumX.Value
            DGV.SelectedRows(0).Cells(2).Value = frm.NumY.Value
            ' Type and colour share one cell as type index × 10 + colour index; type 2 with colour
            ' 3 is stored as 23.
            DGV.SelectedRows(0).Cells(3).Value = frm.CB_Type.SelectedIndex * 10 + frm.CB_Color.SelectedIndex
            DGV.SelectedRows(0).Cells(4).Value = frm.NB_Size.Value
            DGV.SelectedRows(0).Cells(5).Value = frm.TB_Memo.Text
            Form1.wMap.UpdateMap()
            Form1.wMap.saveMapdata(TB_MName.Text)
            Form1.wMap.UpdateMM()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Adds a placeholder object under the first free name "tmp0", "tmp1", and so on, saves it,
    ''' then opens the edit dialog on its grid row.
    ''' </summary>
    Private Sub BTN_new_Click(sender As Object, e As EventArgs) Handles BTN_new.Click
        '新規オブジェクト
        Dim row As New DataGridViewRow
        Dim ctr As Integer = 0
        Dim frm As SetObjIcon
        Dim nr As Boolean = True
        Dim newobj As String = ""
        Dim tgtrow As DataGridViewRow = Nothing
        If TB_MName.Text = "" Then Exit Sub
        ' Each loop scans every row for the current candidate; with "tmp0" and "tmp1" present, the
        ' loop stops at ctr = 2 and gives "tmp2".
        While nr
            nr = False
            newobj = "tmp" + ctr.ToString()
            For Each row In DGV.Rows
                If row.Cells(0).Value = newobj Then
                    nr = True
                End If
            Next
            If nr Then ctr += 1
        End While
        Form1.wMap.cObjList.SetRow(newobj, 0, 0, 2, 5, "")
        Form1.wMap.UpdateMap()
        Form1.wMap.saveMapdata(TB_MName.Text)
        Form1.wMap.UpdateMM()
        ' After the save and refresh, the new row is found by name and selected, so
        ' DGV.SelectedRows(0) below points to it; if no row is found, the dialog gets a detached
        ' empty row.
        For Each row In DGV.Rows
            If row.Cells(0).Value = newobj Then
                row.Selected = True
                tgtrow = row
            End If
        Next
        If tgtrow Is Nothing Then tgtrow = New DataGridViewRow
        frm = New SetObjIcon(tgtrow, Me)
        frm.StartPosition = FormStartPosition.CenterParent
        If frm.ShowDialog() = DialogResult.OK Then
            If DGV.SelectedRows(0).Cells(0).Value <> frm.TB_name.Text Then
                DGV.SelectedRows(0).Cells(0).ReadOnly = False
                DGV.SelectedRows(0).Cells(0).Value = frm.TB_name.Text
            End If
            DGV.SelectedRows(0).Cells(1).Value = frm.NumX.Value
            DGV.SelectedRows(0).Cells(2).Value = frm.NumY.Value
            DGV.SelectedRows(0).Cells(3).Value = frm.CB_Type.SelectedIndex * 10 + frm.CB_Color.SelectedIndex
            DGV.SelectedRows(0).Cells(4).Value = frm.NB_Size.Value
            DGV.SelectedRows(0).Cells(5).Value = frm.TB_Memo.Text
            Form1.wMap.UpdateMap()
            Form1.wMap.saveMapdata(TB_MName.Text)
            Form1.wMap.UpdateMM()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Places the map window from the game's OptionInfo.lua: lines of the form key = value are
    ''' split at "=", and each of the four window keys found is parsed as an integer; missing keys
    ''' stay 0.
    ''' </summary>
    Private Sub BTN_Auto_Click(sender As Object, e As EventArgs) Handles BTN_Auto.Click
        Dim wx, wy, wh, ww As Integer
        Dim pm As Match = rPath.Match(Form1.LChat.Text)
        Dim temp(10) As String
        Dim line, spath As String

        wx = 0
        wy = 0
        ww = 0
        wh = 0
        If Not pm.Success Then
            Dim t As New TMsgBox("パス検出失敗(502)", MsgBoxStyle.OkOnly)
            t.Dispose()
            Exit Sub
        End If
        spath = pm.Groups(1).ToString + "savedata\OptionInfo.lua"
        Dim sr As New StreamReader(spath, Encoding.GetEncoding("shift_jis"))
        While sr.Peek() <> -1
            line = sr.ReadLine()
            If line <> "" Then
                temp = line.Split("=")
                If temp(0).StartsWith("OptionInfoList[""Window_XPos""]") Then
                    wx = Integer.Parse(temp(1))
                ElseIf temp(0).StartsWith("OptionInfoList[""Window_YPos""]") Then
                    wy = Integer.Parse(temp(1))
                ElseIf temp(0).StartsWith("OptionInfoList[""WIDTH""]") Then
                    ww = Integer.Parse(temp(1))
                ElseIf temp(0).StartsWith("OptionInfoList[""HEIGHT""]") Then
                    wh = Integer.Parse(temp(1))
                End If
            End If
        End While
        sr.Close()
        ' The window goes to the game window's right edge minus 141 and 42 pixels below its top,
        ' at a fixed 128×128; for X 100 and width 1024 that gives Left 983.
        Form1.wMap.Left = wx + ww - 141
        Form1.wMap.Top = wy + 42
        Form1.wMap.Width = 128
        Form1.wMap.Height = 128
        showMWinfo()
    End Sub
    Public Sub ClearWherelist()
        LB_WhereList.Items.Clear()
    End Sub
    Public Sub AddWherelistItem(item As String)
        LB_WhereList.Items.Add(item)
    End Sub

    Private Sub TSMI_GetNaviText_Click(sender As Object, e As EventArgs) Handles TSMI_GetNaviText.Click
        If LB_WhereList.SelectedIndex = -1 Then Exit Sub
        CreateNaviText(0)
    End Sub

    Private Sub TSMI_GetNaviText2_Click(sender As Object, e As EventArgs) Handles TSMI_GetNaviText2.Click
        If LB_WhereList.SelectedIndex = -1 Then Exit Sub
        CreateNaviText(1)
    End Sub

    Private Sub TSMI_GetText_Click(sender As Object, e As EventArgs) Handles TSMI_GetText.Click
        If LB_WhereList.SelectedIndex = -1 Then Exit Sub
        Clipboard.SetText(LB_WhereList.SelectedItem.ToString())
    End Sub

    ''' <summary>
    ''' Builds "map X/Y name" from the selected location line; mode 1 adds "/navi " in front, so
    ''' "Shop(town) : 120, 45" gives "/navi town 120/45 Shop". Lines that don't match rMap copy
    ''' nothing.
    ''' </summary>
    Private Sub CreateNaviText(mode As Integer)
        Dim m As Match = rMap.Match(LB_WhereList.SelectedItem.ToString)
        Dim navi As String = ""

        If m.Success Then
            navi = m.Groups(2).ToString + " " + m.Groups(3).ToString + "/" + m.Groups(4).ToString + " " + m.Groups(1).ToString
            If mode = 1 Then navi = "/navi " + navi
            Clipboard.SetText(navi)
        End If

    End Sub

    ''' <summary>
    ''' Like BTN_new_Click, but the new object takes its coordinates from the selected location
    ''' line, and only when that line's map name equals TB_MName.
    ''' </summary>
    Private Sub AddNewObjFromlist()
        '新規オブジェクト
        Dim row As New DataGridViewRow
        Dim ctr As Integer = 0
        Dim frm As SetObjIcon
        Dim nr As Boolean = True
        Dim newobj As String = ""
        Dim tgtrow As DataGridViewRow = Nothing
        Dim m As Match
        If TB_MName.Text = "" OrElse LB_WhereList.SelectedItem Is Nothing Then Exit Sub
        m = rMap.Match(LB_WhereList.SelectedItem.ToString())
        If Not m.Success Then Exit Sub
        ' StrComp is nonzero when the two names differ, and a nonzero value converts to True, so a
        ' line from another map is skipped.
        If StrComp(m.Groups(2).ToString, TB_MName.Text) Then Exit Sub
        While nr
            nr = False
            newobj = "tmp" + ctr.ToString()
            For Each row In DGV.Rows
                If row.Cells(0).Value = newobj Then
                    nr = True
                End If
            Next
            If nr Then ctr += 1
        End While
        Form1.wMap.cObjList.SetRow(newobj, Integer.Parse(m.Groups(3).ToString), Integer.Parse(m.Groups(4).ToString), 2, 5, "")
        Form1.wMap.UpdateMap()
        Form1.wMap.saveMapdata(TB_MName.Text)
        Form1.wMap.UpdateMM()
        For Each row In DGV.Rows
            If row.Cells(0).Value = newobj Then
                row.Selected = True
                tgtrow = row
            End If
        Next
        If tgtrow Is Nothing Then tgtrow = New DataGridViewRow
        frm = New SetObjIcon(tgtrow, Me)
        frm.StartPosition = FormStartPosition.CenterParent
        If frm.ShowDialog() = DialogResult.OK Then
            If DGV.SelectedRows(0).Cells(0).Value <> frm.TB_name.Text Then
                DGV.SelectedRows(0).Cells(0).ReadOnly = False
                DGV.SelectedRows(0).Cells(0).Value = frm.TB_name.Text
            End If
            DGV.SelectedRows(0).Cells(1).Value = frm.NumX.Value
            DGV.SelectedRows(0).Cells(2).Value = frm.NumY.Value
            DGV.SelectedRows(0).Cells(3).Value = frm.CB_Type.SelectedIndex * 10 + frm.CB_Color.SelectedIndex
            DGV.SelectedRows(0).Cells(4).Value = frm.NB_Size.Value
            DGV.SelectedRows(0).Cells(5).Value = frm.TB_Memo.Text
            Form1.wMap.UpdateMap()
            Form1.wMap.saveMapdata(TB_MName.Text)
            Form1.wMap.UpdateMM()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Double-clicking toggles a row between grey (isShown = 1) and white (isShown = 0); the header
    ''' row (index -1) is ignored.
    ''' </summary>
    Public Sub DGV_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellDoubleClick
        If e.RowIndex < 0 Then Return

        Dim row As DataGridViewRow = DGV.Rows(e.RowIndex)
        Dim graycolor As Color = Color.LightGray
        Dim whitecolor = Color.White

        ' 現在の背景色が灰色の場合、白色に変更
        If row.DefaultCellStyle.BackColor = graycolor Then
            row.DefaultCellStyle.BackColor = whitecolor
            row.Cells("isShown").Value = 0
        Else
            ' その他の場合、灰色に設定
            row.DefaultCellStyle.BackColor = graycolor
            row.Cells("isShown").Value = 1
        End If
    End Sub

    Private Sub TSMI_AddObject_Click(sender As Object, e As EventArgs) Handles TSMI_AddObject.Click
        AddNewObjFromlist()
    End Sub

    ''' <summary>
    ''' Loads the chosen target's resource text into LB_HWItem, one item per line, then collects the
    ''' last three characters of each matching file name into existingNumbers for highlighting.
    ''' </summary>
    Private Sub BTN_CHK_Halloween_Click(sender As Object, e As EventArgs) Handles BTN_CHK_Halloween.Click
        Dim result As List(Of String) = New List(Of String)
        Dim tgt As String
        Dim hlw As String = ""

        tgt = ""
        LB_HWItem.Items.Clear()
        existingNumbers.Clear()
        If RB_Tgt_Bear.Checked Then
            hlw = My.Resources.h_bear_all
        ElseIf RB_Tgt_Lantan.Checked Then
            hlw = My.Resources.h_tntn_all
        End If

        If Not String.IsNullOrEmpty(hlw) Then
            Dim lines As String() = hlw.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
            LB_HWItem.BeginUpdate()
            LB_HWItem.Items.Clear()
            LB_HWItem.Items.AddRange(lines)
            LB_HWItem.EndUpdate()

            ' The file filter is "<group id>_<radio Tag>"; CB_GroupID needs a selected item here.
            tgt = CB_GroupID.SelectedItem.ToString() + "_"
            If RB_Tgt_Bear.Checked Then
                tgt = tgt + RB_Tgt_Bear.Tag
            ElseIf RB_Tgt_Lantan.Checked Then
                tgt = tgt + RB_Tgt_Lantan.Tag
            End If
            result = Form1.GetFilelistHalloween(tgt)
            For Each v As String In result
                Dim v_name = System.IO.Path.GetFileNameWithoutExtension(v)
                ' Takes the final three characters of the name without extension; for "x_012" that
                ' is "012", and names shorter than three characters would throw here.
                Dim numericPart As String = v_name.Substring(v_name.Length - 3)
                existingNumbers.Add(numericPart)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Owner-draws each line: the selected line uses the highlight colours, a line whose characters
    ''' four to six are in existingNumbers gets a light cyan background, and all others get white.
    ''' </summary>
    Private Sub LB_HWItem_DrawItem(sender As Object, e As DrawItemEventArgs) Handles LB_HWItem.DrawItem
        If e.Index >= 0 Then
            Dim itemText As String = LB_HWItem.Items(e.Index).ToString()
            ' Lines shorter than six characters are not painted.
            If itemText.Length >= 6 Then
                ' Characters four to six of the line are compared with the file suffixes; for
                ' "ab_012 ..." that is "012".
                Dim numericPart As String = itemText.Substring(3, 3)
                Dim isSelected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
                Dim bgBrush As Brush
                Dim fgBrush As Brush

                If isSelected Then
                    bgBrush = SystemBrushes.Highlight
                ElseIf existingNumbers.Contains(numericPart) Then
                    bgBrush = Brushes.LightCyan
                Else
                    bgBrush = Brushes.White
                End If

                e.Graphics.FillRectangle(bgBrush, e.Bounds)
                fgBrush = If(isSelected, SystemBrushes.HighlightText, Brushes.Black)
                Dim textBounds As New Rectangle(e.Bounds.X + 3, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
                Dim sf As StringFormat = New StringFormat() With {.LineAlignment = StringAlignment.Center}
                e.Graphics.DrawString(itemText, e.Font, fgBrush, textBounds, sf)

                e.DrawFocusRectangle()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a line's text to the clipboard on double-click, skipping the first seven characters.
    ''' </summary>
    Private Sub LB_HWItem_DoubleClick(sender As Object, e As EventArgs) Handles LB_HWItem.DoubleClick
        If LB_HWItem.SelectedItem IsNot Nothing AndAlso LB_HWItem.SelectedItem.ToString().Length > 7 Then
            ' Copies the text from the eighth character onward; a shorter line has none.
            Clipboard.SetText(LB_HWItem.SelectedItem.ToString().Substring(7))
        End If
    End Sub
End Class
