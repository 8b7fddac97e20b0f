Imports System.IO
Imports System.Text.RegularExpressions

Public Class MapWin
    ''' <summary>
    ''' Point of the last left-button press, in client coordinates of whichever control got it. The
    ''' drag and resize handlers measure their movement from it, and CalcMapsize treats it as the
    ''' pixel where the current position lies.
    ''' </summary>
    Private mousePoint As Point
    ''' <summary>
    ''' Markers that setItem paints straight onto MapArea; they are separate from cObjList and
    ''' ObjControls.
    ''' </summary>
    Private items As New List(Of MapItem)
    Private par As MapMan
    ''' <summary>
    ''' Timestamp of the input last processed; setData acts only on a strictly later one.
    ''' MapWin_Load sets it to the load time, so older input is ignored.
    ''' </summary>
    Private lastUpdate As DateTime
    Private Mapname As String

    ''' <summary>
    ''' mw and mh are the map's size in map units (500 by 500 after resetMap); px and py are the
    ''' current position. convertPos divides by mw and mh, so a zero size is handled there.
    ''' </summary>
    Private mw, mh, px, py As Integer
    ''' <summary>
    ''' One PictureBox per drawn object row, keyed by the row's id text; the blink timer finds the
    ''' selected row's marker here.
    ''' </summary>
    Private ObjControls As New Dictionary(Of String, PictureBox)
    Private BBsw As Boolean = False

    ' Regex
    Dim rMap As New Regex("^.*\((.*)\) : ([0-9]+), ([0-9]+)", RegexOptions.IgnoreCase)

    ''' <summary>
    ''' Line of the form "label : x , y extra"; group 4 holds trailing words such as " style=2
    ''' size=8", parsed in setData.
    ''' </summary>
    Dim rPos As New Regex("^(.+) : ([0-9]+) *, *([0-9]+)(.*)", RegexOptions.IgnoreCase)
    Dim rHrantan As New Regex("No.(\d+) のランタン", RegexOptions.IgnoreCase)
    Dim rHJBear As New Regex("No.(\d+) のジャッキーベア", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Named groups carry the type word and id, which setData turns into a resource lookup.
    ''' </summary>
    Dim rGetPos As New Regex("^(.+) : 位置情報 (?<type>\S+) (?<id>\S+)$", RegexOptions.IgnoreCase)

    Public cObjList As New cMObj

    ''' <summary>
    ''' Puts the map back to its defaults and empties the object list. Each marker's image is
    ''' disposed before its control because drawMark created those bitmaps for the marker alone.
    ''' </summary>
    Public Sub resetMap()
        Mapname = "<<不明>>"
        mw = 500
        mh = 500
        px = 0
        py = 0
        cObjList.clean()

        For Each k In ObjControls.Keys
            If ObjControls(k).Image IsNot Nothing Then
                ObjControls(k).Image.Dispose()
            End If
            ObjControls(k).Dispose()
        Next
        ObjControls.Clear()
    End Sub

    ''' <summary>
    ''' Copies name, position and size into the owner's text boxes, then selects the first cell of
    ''' the second-to-last grid row; the count check keeps that index at zero or more, e.g. 3 rows
    ''' select row 1.
    ''' </summary>
    Public Sub UpdateMM()
        If par IsNot Nothing Then
            par.TB_MName.Text = Mapname
            par.TB_Px.Text = px.ToString
            par.TB_Py.Text = py.ToString
            par.TB_W.Text = mw.ToString
            par.TB_H.Text = mh.ToString

            If par.DGV.Rows.Count >= 2 Then
                par.DGV.Rows(par.DGV.Rows.Count() - 2).Cells(0).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every marker from cObjList on each call, rather than updating existing ones.
    ''' </summary>
    Public Sub UpdateMap()
        Dim p As PictureBox
        For Each k In ObjControls.Keys
            ' Its drawn mark goes too, as in resetMap.
            If ObjControls(k).Image IsNot Nothing Then
                ObjControls(k).Image.Dispose()
            End If
            ObjControls(k).Dispose()
        Next
        ObjControls.Clear()

        For Each rw As DataRow In cObjList.Rows
            ' Rows whose isShown value is 1 get no marker.
            If rw.Item("isShown") <> 1 Then
                p = New PictureBox
                p.Parent = Me
                p.Width = Integer.Parse(rw.Item("size"))
                p.Height = Integer.Parse(rw.Item("size"))
                ' Centres the square on the converted point: with size 5, x 100, mw 500 and a
                ' 250-pixel-wide form, Left = floor(100*250/500) - floor(2.5) = 48.
                p.Top = convertPos(Integer.Parse(rw.Item("y")), False) - Math.Floor(Integer.Parse(rw.Item("size")) / 2)
                p.Left = convertPos(Integer.Parse(rw.Item("x")), True) - Math.Floor(Integer.Parse(rw.Item("size")) / 2)
                p.BackColor = convertColor(Integer.Parse(rw.Item("type")))

                p.Visible = True
                setObjAppearance(p, Integer.Parse(rw.Item("type")))

                ' A later row with the same id replaces the earlier entry in the dictionary.
                ObjControls(rw.Item("id").ToString) = p

                Me.Controls.Add(p)
                Tip.SetToolTip(p, rw.Item("id").ToString)
                ' Keeps the marker above MapArea and the other controls.
                p.BringToFront()
            End If
        Next
        ' The background is repainted last, after the markers, so the grid matches the current
        ' size.
        drawBB()
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Maps a map coordinate to a pixel: True gives x = floor(p*Width/mw); False gives y measured
    ''' up from the bottom, Height - floor(p*Height/mh). For example, Height 300, mh 500 and p 100
    ''' give 240. A zero size returns the left edge or the bottom edge.
    ''' </summary>
    Private Function convertPos(p As Integer, mode As Boolean) As Integer
        If mode = True Then
            If mw = 0 Then
                convertPos = 0
            Else
                convertPos = Math.Floor(p * Me.Width / mw)
            End If
        Else
            If mh = 0 Then
                convertPos = Me.Height
            Else
                convertPos = Me.Height - Math.Floor(p * Me.Height / mh)
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads 0 to 7 as fixed colours; every other value gives gray. In display mode gray is the
    ''' form's transparency key, so gray areas show through.
    ''' </summary>
    Private Function convertColor(sw As Integer) As Color
        convertColor = Color.Red
        Select Case sw
            Case 0
                convertColor = Color.Black
            Case 1
                convertColor = Color.Blue
            Case 2
                convertColor = Color.Red
            Case 3
                convertColor = Color.Purple
            Case 4
                convertColor = Color.Green
            Case 5
                convertColor = Color.SkyBlue
            Case 6
                convertColor = Color.Yellow
            Case 7
                convertColor = Color.White
            Case Else
                convertColor = Color.Gray

        End Select

    End Function

    ''' <summary>
    ''' Types 0 to 9 are plain coloured squares. Larger types get a gray background from
    ''' convertColor and a drawn mark, e.g. 23 draws a filled purple circle on a see-through square.
    ''' </summary>
    Private Sub setObjAppearance(ByRef p As PictureBox, type As Integer)
        p.BackColor = convertColor(type)
        If type > 9 Then
            drawMark(p, type)
        End If
    End Sub

    Private Sub drawMark(ByRef p As PictureBox, type As Integer)

        p.Image = New Bitmap(p.Width, p.Height)
        ' The "/" operator gives a Double, so Floor is needed to get the tens digit: 35 gives 3.
        Dim t As Integer = Math.Floor((type / 10))
        Dim fg As Graphics = Graphics.FromImage(p.Image)
        Dim cp As New Pen(convertColor(type Mod 10), 2.0)
        Dim cb As New SolidBrush(convertColor(type Mod 10))

        ' Tens digit 1 is an outlined circle, 2 a filled circle and 3 an X; any other digit (4 and
        ' up) is a full-size outline.
        Select Case t
            Case 1
                fg.DrawEllipse(cp, 1, 1, p.Width - 2, p.Height - 2)
            Case 2
                fg.FillEllipse(cb, 1, 1, p.Width - 2, p.Height - 2)
            Case 3
                fg.DrawLine(cp, 0, 0, p.Width - 1, p.Height - 1)
                fg.DrawLine(cp, 0, p.Height - 1, p.Width - 1, 0)
            Case Else
                fg.DrawEllipse(cp, 0, 0, p.Width - 1, p.Height - 1)
        End Select

        fg.Dispose()
        cp.Dispose()
        cb.Dispose()
    End Sub

    Public Sub setBBsw(sw As Boolean)
        BBsw = sw
    End Sub

    ''' <summary>
    ''' Fills the background bitmap with gray, then adds grid lines every 40 map units if the grid
    ''' is on and neither size is zero. It needs BackgroundImage, which MapWin_Load or
    ''' showmode(True) creates.
    ''' </summary>
    Private Sub drawBB()
        Dim i As Integer = 0
        Dim g As Graphics = Graphics.FromImage(Me.BackgroundImage)
        Dim b As New SolidBrush(Color.Gray)
        g.FillRectangle(b, 0, 0, Me.Width, Me.Height)
        g.Dispose()
        b.Dispose()

        If BBsw AndAlso Not (mh = 0 Or mw = 0) Then
            ' Keeps going until drawLine reports that both lines of a step fall outside the form.
            While drawLine(i)
                i += 40
            End While
        End If

    End Sub

    ''' <summary>
    ''' Draws a vertical line at map x = v and a horizontal line at map y = v, one pixel higher. It
    ''' returns False only when the vertical line is past the right edge and the horizontal one is
    ''' above the top. For example, width and height 300 with a 500 by 500 map stop at v = 520: px
    ''' is 312 and py is -12.
    ''' </summary>
    Private Function drawLine(v) As Object
        Dim g As Graphics = Graphics.FromImage(Me.BackgroundImage)
        Dim p As New Pen(Color.Red, 1)
        Dim px, py As Integer
        Dim bsw As Boolean = True


        px = convertPos(v, True)
        py = convertPos(v, False)


        g.PageUnit = GraphicsUnit.Pixel
        g.DrawLine(p, px, 0, px, Me.Height)
        If py >= 0 Then
            g.DrawLine(p, 0, py - 1, Me.Width - 1, py - 1)
        End If

        g.Dispose()
        p.Dispose()

        If px > Me.Width And py < 0 Then
            bsw = False
        End If

        Return bsw
    End Function

    ''' <summary>
    ''' Re-reads the whole of Form1.Readbuf when dt is newer than the last update. Each map line
    ''' sets the pending map and position, and the line after it can name an object placed there.
    ''' Otherwise an rPos line names an object with its own coordinates. Only the last map and the
    ''' last object found are applied after the loop.
    ''' </summary>
    Public Sub setData(dt As DateTime)
        Dim sr As New StringReader(Form1.Readbuf.Text)
        Dim m, m2 As Match

        Dim pos, b, s(10), r() As String
        Dim mapn As String
        Dim xw, yw As Integer
        Dim bf As Boolean = False
        Dim t As String = ""
        Dim msg As String = ""

        Dim tx As Integer = -1
        Dim ty As Integer = -1
        ' Defaults for rPos lines (style 4, size 5), kept unless that line overrides them; lines
        ' that follow a map line always use style 3 and size 5.
        Dim ts As Integer = 4
        Dim tsize As Integer = 5

        If isNeedUpdate(dt) Then
            lastUpdate = dt

            mapn = ""
            xw = 0
            yw = 0
            ' The where-list is rebuilt from every map line in the buffer on each update.
            par.ClearWherelist()

            While sr.Peek() > -1
                b = sr.ReadLine

                ' When allowed, a position-request line looks up resource text and copies it to
                ' the clipboard. The same line then goes on through the map and object parsing
                ' below.
                If (par.CB_AllowGetPos.Checked) Then
                    m2 = rGetPos.Match(b)
                    If m2.Success Then
                        If Form1.isPermitedChar(b) Then
                            Dim _type As String = m2.Groups("type").ToString
                            Dim _id As String = m2.Groups("id").ToString

                            ' Only the two type words listed map to resource keys; any other word
                            ' gives an empty key and no lookup.
                            Select Case _type
                                Case "熊"
                                    _type = "h_bear_all"
                                Case "ランタン"
                                    _type = "h_tntn_all"
                                Case Else
                                    _type = ""
                            End Select

                            If _type <> "" Then
                                ' The resource ids carry a "No." prefix, so id 12 becomes "No.12".
                                _id = "No." & _id
                                _type = Form1.GetResourceDataByKey(_type, _id)

                                If Not String.IsNullOrEmpty(_type) Then
                                    ' Clipboard.SetText rejects an empty string, hence the check.
                                    Clipboard.SetText(_type)
                                End If
                            End If
                        End If
                    End If
                End If

                m = rMap.Match(b)
                If m.Success Then
                    mapn = m.Groups(1).ToString
                    ' Keeps the name from the "@" onward, with the "@": "abc@def" becomes "@def".
                    If mapn.Contains("@") Then
                        mapn = mapn.Substring(mapn.IndexOf("@"))
                    End If
                    ' The groups hold digits only, so Parse can fail only on values beyond the
                    ' Integer range.
                    xw = Integer.Parse(m.Groups(2).ToString)
                    yw = Integer.Parse(m.Groups(3).ToString)
                    t = ""
                    ' bf means the next line is read as the line that follows this map line.
                    bf = True
                    par.AddWherelistItem(m.Groups(0).ToString)
                ElseIf bf Then
                    ' This fixed line leaves bf set, so the line after it is read as the follow-up
                    ' instead.
                    If StrComp(b, "HappyHalloween!!!") = 0 Then
                        'nop
                    Else
                        If Form1.isPermitedChar(b) Then
                            ' The third space-separated word is the object name; the padding turns
                            ' a two-word line "A B" into {"A","B",""}.
                            s = (b + " ").Split(" ")
                            t = s(2)
                            tx = xw
                            ty = yw
                            ts = 3
                            tsize = 5
                            msg = "自動登録"

                            ' Numbered items replace the name and are logged with kind 1 or 0, the
                            ' map position text and the line's first word.
                            m2 = rHJBear.Match(b)
                            If m2.Success Then
                                t = "ジャッキーベア No." + m2.Groups(1).ToString
                                pos = "map:" + mapn + " x:" + xw.ToString + " y:" + yw.ToString
                                Form1.LoggingHalloween(m2.Groups(1).ToString, 1, pos, s(0))
                            End If

                            m2 = rHrantan.Match(b)
                            If m2.Success Then
                                t = "ランタン No." + m2.Groups(1).ToString
                                pos = "map:" + mapn + " x:" + xw.ToString + " y:" + yw.ToString
                                Form1.LoggingHalloween(m2.Groups(1).ToString, 0, pos, s(0))
                            End If
                        End If
                        ' The pending state ends here even when the character check fails.
                        bf = False
                    End If
                Else
                    m = rPos.Match(b)
                    If m.Success Then
                        If Form1.isPermitedChar(b) Then
                            t = m.Groups(1).ToString
                            tx = Integer.Parse(m.Groups(2).ToString)
                            ty = Integer.Parse(m.Groups(3).ToString)
                            msg = "一時登録"
                            ' Group 4 always exists after a match and is empty when nothing
                            ' trails; the empty pieces from Split fail the length test below.
                            If m.Groups(4) IsNot Nothing Then
                                For Each sw As String In m.Groups(4).ToString.Split(" ")
                                    r = sw.Split("=")
                                    ' Only "style=n" and "size=n" with a whole number n count; other words are text.
                                    If r.Length = 2 AndAlso Integer.TryParse(r(1), Nothing) Then
                                        Select Case r(0)
                                            Case "style"
                                                ts = Integer.Parse(r(1))
                                            Case "size"
                                                tsize = Integer.Parse(r(1))
                                        End Select
                                    End If
                                Next

                            End If

                        End If

                    End If

                End If

            End While

            ' LoadMapobj replaces cObjList from the map's file, so the new object row below is
            ' added to the freshly loaded list.
            If mapn <> "" Then
                Mapname = mapn
                px = xw
                py = yw
                LoadMapobj(mapn)
                UpdateMM()
            End If

            ' One row per update at most, and it is saved at once under the current map name.
            If t <> "" Then
                cObjList.SetRow(t, tx, ty, ts, tsize, msg)
                saveMapdata(Mapname)
            End If

            UpdateMap()
            par.DGV.ClearSelection()
            UpdateMM()
        End If

    End Sub

    ''' <summary>
    ''' Reads "mapinfo\_&lt;name&gt;.dat" under the current directory as Shift_JIS, after emptying
    ''' the list. A missing file is logged and leaves the list empty and Mapname unchanged. Lines
    ''' that are empty, start with "#" or have no comma are skipped. "size,w,h" sets the map size;
    ''' every other line is a name, x, y, style, size and text row.
    ''' </summary>
    Public Sub LoadMapobj(name As String)
        Dim fname As String
        Dim s(10) As String
        Dim sr As StreamReader
        Dim sb As String

        fname = Directory.GetCurrentDirectory & "\mapinfo\_" + name + ".dat"
        cObjList.clean()
        If Not File.Exists(fname) Then
            Form1.Logging("Not found[" + (fname) + "].")
            Exit Sub
        End If

        sr = New StreamReader(fname, System.Text.Encoding.GetEncoding("shift_jis"))
        Mapname = name
        sb = ""
        While sr.Peek() <> -1
            sb = sr.ReadLine()
            If sb <> "" Then
                If sb.Substring(0, 1) <> "#" Then
                    If sb.IndexOf(",") <> -1 Then
                        ' The padding adds fields, so "a,1,2,3,4" splits into six fields with s(5)
                        ' empty.
                        sb += ",,,"
                        s = (sb).Split(",")
                        If s(0) = "size" Then
                            mw = Integer.Parse(s(1))
                            mh = Integer.Parse(s(2))
                        Else
                            cObjList.SetRow(s(0), CInt(s(1)), CInt(s(2)), CInt(s(3)), CInt(s(4)), s(5))
                        End If

                    End If
                End If
            End If
        End While

        sr.Close()
    End Sub


    Public Function isNeedUpdate(dt As Date) As Boolean
        Return (Date.Compare(dt, lastUpdate) > 0)
    End Function

    Public Sub setParent(p As MapMan)
        par = p
    End Sub

    ''' <summary>
    ''' True is display mode: gray becomes transparent, MapArea collapses, and a new background
    ''' bitmap the size of the form replaces the old one for drawBB. False is setup mode: half
    ''' opacity and a white MapArea inset by 5 pixels.
    ''' </summary>
    Public Sub showmode(sw As Boolean)
        If (sw) Then
            Me.TransparencyKey = Color.Gray
            'border area,background,opacity
            Me.BackColor = Color.Gray
            Me.Opacity = 1
            'hide square
            MapArea.Visible = False
            MapArea.Top = 0
            MapArea.Left = 0
            MapArea.Width = 0
            MapArea.Height = 0
            'delete background
            If Me.BackgroundImage IsNot Nothing Then
                Me.BackgroundImage.Dispose()
            End If
            Me.BackgroundImage = New Bitmap(Me.Width, Me.Height)
        Else
            'setting mode
            'border area,background,opacity,transparentkey=not set
            Me.TransparencyKey = New Color
            Me.Opacity = 0.5

            'show square
            MapArea.Visible = True
            MapArea.BackColor = Color.White
            MapArea.Top = 5
            MapArea.Left = 5
            MapArea.Width = Me.Width - 10
            MapArea.Height = Me.Height - 10
        End If
    End Sub

    ''' <summary>
    ''' Uses the same path pattern as LoadMapobj. Width and height come from the owner's text boxes,
    ''' not mw and mh, so edits made there are what gets saved. Non-numeric text makes Parse throw.
    ''' </summary>
    Public Sub saveMapdata(fname As String)
        fname = Directory.GetCurrentDirectory & "\mapinfo\_" + fname + ".dat"
        cObjList.SaveMapdata(fname, Integer.Parse(par.TB_W.Text), Integer.Parse(par.TB_H.Text))
        UpdateMap()
    End Sub

    Private Sub MapWin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        resetMap()
        lastUpdate = Date.Now
        ' drawBB needs this bitmap to exist.
        If Me.BackgroundImage Is Nothing Then
            Me.BackgroundImage = New Bitmap(Me.Width, Me.Height)
        End If
        Timer_blink.Enabled = True
    End Sub

    ''' <summary>
    ''' A left press records the point and may run the calibration in CalcMapsize; in display mode
    ''' the cursor shows that the window can be moved.
    ''' </summary>
    Private Sub MapBorder_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)
            CalcMapsize()
        End If

        If MapArea.Visible = False Then
            Me.Cursor = Cursors.SizeAll
        End If
    End Sub

    Private Sub map_mouseup() Handles Me.MouseUp
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub MapArea_MouseDown(sender As Object, e As MouseEventArgs) Handles MapArea.MouseDown
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            mousePoint = New Point(e.X, e.Y)
            CalcMapsize()
        End If
    End Sub

    ''' <summary>
    ''' In move mode the window shifts by the cursor's offset from the press point. mousePoint stays
    ''' fixed because the window moves under the cursor.
    ''' </summary>
    Private Sub MapArea_MouseMove(sender As Object, e As MouseEventArgs) Handles MapArea.MouseMove
        If par IsNot Nothing Then
            If par.RB2.Checked Then
                If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
                    Me.Left += e.X - mousePoint.X
                    Me.Top += e.Y - mousePoint.Y
                    par.showMWinfo()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' In resize mode, a drag within 10 pixels of the right or bottom edge grows the form by the
    ''' movement. A drag elsewhere moves the top-left corner: dragging 5 pixels right makes the form
    ''' 5 narrower and 5 further right.
    ''' </summary>
    Private Sub Me_MouseEdgeMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

        If par IsNot Nothing Then
            If par.RB3.Checked Then
                If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
                    If (e.X > (Me.Width - 10)) Or (e.Y > (Me.Height - 10)) Then
                        Me.Width += e.X - mousePoint.X
                        Me.Height += e.Y - mousePoint.Y
                        mousePoint = New Point(e.X, e.Y)
                    Else
                        Me.Width -= e.X - mousePoint.X
                        Me.Height -= e.Y - mousePoint.Y
                        Me.Left += e.X - mousePoint.X
                        Me.Top += e.Y - mousePoint.Y
                    End If
                    par.showMWinfo()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the visibility of the marker whose id is in the first cell of the selected row, so
    ''' it blinks on each tick; every other control is kept visible. With no selection, all controls
    ''' are shown.
    ''' </summary>
    Private Sub Timer_blink_Tick(sender As Object, e As EventArgs) Handles Timer_blink.Tick
        Dim ic, ir As Integer
        Dim setname As String

        If par IsNot Nothing Then
            ic = par.DGV.SelectedCells.Count
            ir = par.DGV.SelectedRows.Count
            setname = ""

            If ObjControls.Count = 0 Then
                Return
            End If


            If ic > 0 Then
                setname = par.DGV.Rows(par.DGV.SelectedCells(0).RowIndex).Cells(0).Value.ToString

                If setname <> "" Then
                    For Each cnt As PictureBox In Me.Controls
                        If Not ObjControls.ContainsKey(setname) Then
                            cnt.Visible = True
                        Else
                            'check flag equality
                            'blinking flag is enabled.
                            If ObjControls(setname).Equals(cnt) Then
                                ObjControls(setname).Visible = Not ObjControls(setname).Visible
                            Else
                                cnt.Visible = True
                            End If

                        End If
                    Next

                End If

            Else
                For Each cnt As PictureBox In Me.Controls
                    cnt.Visible = True
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calibration in RB4 mode: the click marks where the current position appears, and the map
    ''' size is solved so convertPos puts it there. Px 100, width 300 and click X 60 give w = 500; y
    ''' is measured from the bottom, so Py 50, height 300 and click Y 270 give 15000/30 = 500. A
    ''' zero divisor falls back to a plain product. The result is then saved and display mode turned
    ''' on.
    ''' </summary>
    Private Sub CalcMapsize()
        If par IsNot Nothing Then
            If par.RB4.Checked Then
                Dim w, h As Integer

                If mousePoint.X <> 0 Then
                    ' The quotient is a Double and is rounded to a whole number when stored in w.
                    w = (Integer.Parse(par.TB_Px.Text) * Me.Width) / mousePoint.X
                Else
                    w = Integer.Parse(par.TB_Px.Text) * Me.Width
                End If

                If Me.Height - mousePoint.Y <> 0 Then
                    h = (Integer.Parse(par.TB_Py.Text) * Me.Height) / (Me.Height - mousePoint.Y)
                Else
                    h = Integer.Parse(par.TB_Py.Text) * Me.Height
                End If

                par.TB_W.Text = w.ToString
                par.TB_H.Text = h.ToString
                par.RB1.Checked = True
                saveMapdata(par.TB_MName.Text)
                UpdateMap()
                MapArea.Visible = True
                showmode(True)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the marker with this id, or adds it if none matches; the match is an exact text
    ''' compare and every match is moved. Then it clears MapArea and repaints all markers through a
    ''' temporary Graphics.
    ''' </summary>
    Public Sub setItem(id As String, px As Integer, py As Integer)
        Dim f As Boolean = False
        For Each i As MapItem In items
            If StrComp(i.id, id) = 0 Then
                i.reset(px, py)
                f = True
            End If
        Next

        If f = False Then
            items.Add(New MapItem(id, px, py))
        End If

        Dim g As Graphics = MapArea.CreateGraphics
        g.Clear(MapArea.BackColor)
        For Each i As MapItem In items
            i.draw(g)
        Next
        g.Dispose()
    End Sub
End Class


''' <summary>
''' A named point in raw MapArea pixels, without convertPos scaling; draw puts a 10-pixel blue
''' circle with its top-left corner at that point.
''' </summary>
Public Class MapItem
    Private _id As String
    Private _px As Integer
    Private _py As Integer

    ReadOnly Property x() As Integer
        Get
            Return _px
        End Get
    End Property
    ReadOnly Property y() As Integer
        Get
            Return _py
        End Get
    End Property
    ReadOnly Property id() As String
        Get
            Return _id
        End Get
    End Property

    Sub New(id As String, px As Integer, py As Integer)
        _id = id
        _px = px
        _py = py
    End Sub

    Public Sub reset(px As Integer, py As Integer)
        _px = px
        _py = py
    End Sub

    Public Sub draw(d As Graphics)
        Dim p As New Pen(Color.Blue, 2)

        d.DrawEllipse(p, _px, _py, 10, 10)
        p.Dispose()

    End Sub
End Class
