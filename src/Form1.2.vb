' Runs a tray-resident window that polls a chat log file on a timer and feeds what it reads to the
' monitor and item-search windows, while also keeping the item list, suffix list, character names
' and settings on disk. On each Timer1 tick, if the log file exists, GetChattext reads it into
' Readbuf, stamps lastChat and deletes or renames the file; on ticks with no file, the CALFO and
' SearchItem windows are asked whether they need updating since lastChat. Readbuf also acts as the
' mailbox for GetHtml downloads, and Readbuf_TextChanged uses the text's first token to drive a
' chain of version checks and updates. Settings live in MeOpt, are loaded in Form1_Load and are
' written back on a real exit; closing the window otherwise only hides it.
Imports System.Net.Http
Imports System.Text.RegularExpressions

Public Class Form1
    ''' <summary>
    ''' Key/value settings store read with GetInt and GetString and written with SetRow, persisted
    ''' to the ini file named after the AppName resource.
    ''' </summary>
    Public MeOpt As New cOpt
    ''' <summary>
    ''' Item table bound to the ItemList grid; it is filled from itemlist.dat by LoadItem and
    ''' replaced when a newer list is downloaded.
    ''' </summary>
    Public RoItems As New cItem
    Public btext As New List(Of String)

    'アプリケーションを終了にするフラグ
    Dim eflg As Boolean = False

    'デバッグモードを管理する
    Dim DebugMode As Boolean = False
    ''' <summary>
    ''' Base folder with a trailing backslash, taken from the current directory in Form1_Load; every
    ''' data file path is built by appending to it, so it must be set before any load or save runs.
    ''' </summary>
    Dim sFpass As String

    'チャットの最終更新日時
    Dim lastChat As Date

    'ウォッチ中か
    Dim isWatch As Boolean = False

    '各種ウィンドウクラス
    Dim wCALFO As New CALFO
    ''' <summary>
    ''' These window instances can be replaced: the CheckedChanged handlers create new ones when
    ''' Show throws, and SearchItem_Close sets wSItem to Nothing.
    ''' </summary>
    Dim wItem As New ItemMan
    Dim wSItem As New SearchItem
    ''' <summary>
    ''' Row index of the last search hit; search continues one row after or before it, and it
    ''' returns to 0 when a search finds nothing.
    ''' </summary>
    Dim sPos As Integer = 0

    ''' <summary>
    ''' Anchored at the start of the text, and "." does not cross line breaks, so it reads the
    ''' digits after the last "=" on the first line, e.g. "VER_ITEM=14" gives 14 and "#itemlist=5"
    ''' gives 5.
    ''' </summary>
    Private rVer As New Regex("^.+=([0-9]+)", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Greedy capture of everything before the last " : " on a line, e.g. "Name : hi" gives "Name";
    ''' searchCharname treats this as the speaker.
    ''' </summary>
    Private rCname As New Regex("^(.+) : ", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Lines that start with any of these system-message prefixes are skipped by searchCharname
    ''' before rCname is tried.
    ''' </summary>
    Private rNoCname As New Regex("^パーティー設定|^コマンドリスト|^獲得経験値|^アイテムドロップ|^デスペナルティ", RegexOptions.IgnoreCase)

    Dim cal As New DorlelinCalc

    ''' <summary>
    ''' Fire-and-forget download whose result goes into Readbuf.Text rather than being returned, so
    ''' Readbuf_TextChanged receives either the body or an error text.
    ''' </summary>
    Private Async Sub GetHtml(t As String)
        Dim target As New Uri(t)
        Dim data As String
        Dim response As HttpResponseMessage
        Using myClient As New HttpClient
            myClient.DefaultRequestHeaders.Add("User-Agent", "RO ChatAnalyzer")
            myClient.DefaultRequestHeaders.Add("Accept-Language", "ja-JP")
            ' A request that runs past this limit surfaces as the TaskCanceledException caught
            ' below.
            myClient.Timeout = TimeSpan.FromSeconds(10)

            Try
                ' An error status, such as 404, is a failure too.
                response = (Await myClient.GetAsync(target)).EnsureSuccessStatusCode()
            Catch ex As HttpRequestException
                ' The "#err" prefix is what Readbuf_TextChanged looks for to report failure and
                ' re-enable the version-check button.
                data = "#err" & vbCr & "例外発生!"
                Dim inner As Exception = ex
                ' Walks the inner-exception chain, adding each message on its own line, so the
                ' root cause is kept alongside the outer message.
                While inner IsNot Nothing
                    data = data & vbCr & "例外メッセージ: {" & inner.Message & "}"
                    inner = inner.InnerException
                End While
            Catch ex As TaskCanceledException
                data = "#err" & vbCr & "タイムアウト!"
                data = data & vbCr & "例外メッセージ: {" & ex.Message & "}"
            End Try

        End Using
        'responseから結果を取り出す
        If response IsNot Nothing Then
            Dim encode As System.Text.Encoding
            ' The body is decoded as Shift_JIS, the encoding the data files are saved in.
            encode = System.Text.Encoding.GetEncoding("shift_jis")

            Using stream As System.IO.Stream = Await response.Content.ReadAsStreamAsync()
                ' With BOM detection on, a byte-order mark in the body takes precedence over
                ' Shift_JIS.
                Using reader As System.IO.TextReader = New System.IO.StreamReader(stream, encode, True)
                    data = Await reader.ReadToEndAsync()
                End Using
            End Using
        End If
        ' After an Await the code resumes on the UI thread, so setting the control here is
        ' allowed; this assignment starts the update chain.
        Readbuf.Text = data
        Return
    End Sub

    Public Sub SaveOpt()
        MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".ini")
    End Sub
    Public Sub SaveItem()
        RoItems.SaveNewOpt(sFpass & "itemlist.dat")
    End Sub
    ''' <summary>
    ''' On first run, itemlist.dat is seeded from the embedded resource; a load failure only shows a
    ''' message, and RoItems keeps whatever it held before.
    ''' </summary>
    Public Sub LoadItem()
        Dim itmp As String = My.Resources.itemlist
        If Not IO.File.Exists(sFpass & "itemlist.dat") Then
            Dim sr As System.IO.StreamWriter
            sr = New System.IO.StreamWriter(sFpass & "itemlist.dat", False, System.Text.Encoding.GetEncoding(932))
            'テキストを書き込む
            sr.Write(itmp)
            '閉じる
            sr.Close()
        End If
        Try
            RoItems.LoadOpt(sFpass & "itemlist.dat")
        Catch
            MsgBox("アイテムファイル異常(102)")
        End Try
    End Sub

    ''' <summary>
    ''' Fills BottomList from btext.dat, writing the embedded default to disk first if the file is
    ''' absent.
    ''' </summary>
    Public Sub loadBText()
        Dim sr As System.IO.StreamReader
        Dim tmp As String
        Dim datatxt(10) As String
        Dim encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
        Dim encUtf16 As System.Text.Encoding = System.Text.Encoding.Unicode
        Dim byteSjisStrings() As Byte = New Byte() {}
        '出力用(SJIS) から 入力用(UTF-16) へ
        Dim byteUtf16Strings As Byte()
        Dim res16 As String
        Dim resStrs As String

        Dim FPN As String = sFpass & "btext.dat"
        Dim defText As String = My.Resources.btext

        If Not IO.File.Exists(FPN) Then
            Dim sw As System.IO.StreamWriter
            sw = New System.IO.StreamWriter(FPN, False, System.Text.Encoding.GetEncoding(932))
            'テキストを書き込む
            sw.Write(defText)
            '閉じる
            sw.Close()
        End If

        'ファイルを開く
        sr = New System.IO.StreamReader(FPN, System.Text.Encoding.GetEncoding("shift_jis"))
        BottomList.ResetText()

        '1行ずつ読み込む
        While sr.Peek() <> -1
            tmp = sr.ReadLine()
            '読み込んだものをSJISに変換
            byteSjisStrings = encSjis.GetBytes(tmp)
            'さらにUTF-16に変換
            byteUtf16Strings = System.Text.Encoding.Convert(encSjis, encUtf16, byteSjisStrings)

            '変換されたbyte[]をStringに変換
            res16 = encUtf16.GetString(byteUtf16Strings)

            'ディスプレイに表示する文字列(resStrs)作成
            resStrs = res16
            ' AndAlso guards the Substring against an empty line; lines starting with "#" (such as
            ' a version header) are not added.
            If resStrs <> "" AndAlso (resStrs.Substring(0, 1) <> "#" And resStrs <> vbCrLf) Then
                BottomList.Items.Add(resStrs)
            End If
        End While

        '閉じる
        sr.Close()

    End Sub

    ''' <summary>
    ''' Overwrites btext.dat with one line per entry, leaving out entries that are empty or a single
    ''' space; this is the only place the list is saved, apart from the downloaded-update path.
    ''' </summary>
    Public Sub saveBText()
        Dim FPN As String = sFpass & "btext.dat"
        Dim tmp As String = ""
        For Each item As String In BottomList.Items
            If Not (item = "" Or item = " ") Then
                tmp &= item & vbCrLf
            End If
        Next

        Dim sw As System.IO.StreamWriter
        sw = New System.IO.StreamWriter(FPN, False, System.Text.Encoding.GetEncoding(932))
        'テキストを書き込む
        sw.Write(tmp)
        '閉じる
        sw.Close()

    End Sub
    ''' <summary>
    ''' Same read pattern as loadBText for userlist.dat, except that no default is seeded, so a
    ''' missing file leaves LB_Charname as it is.
    ''' </summary>
    Public Sub loadUserName()
        Dim sr As System.IO.StreamReader
        Dim tmp As String
        Dim datatxt(10) As String
        Dim encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
        Dim encUtf16 As System.Text.Encoding = System.Text.Encoding.Unicode
        Dim byteSjisStrings() As Byte = New Byte() {}
        '出力用(SJIS) から 入力用(UTF-16) へ
        Dim byteUtf16Strings As Byte()
        Dim res16 As String
        Dim resStrs As String

        Dim FPN As String = sFpass & "userlist.dat"

        If IO.File.Exists(FPN) Then
            'ファイルを開く
            sr = New System.IO.StreamReader(FPN, System.Text.Encoding.GetEncoding("shift_jis"))
            LB_Charname.ResetText()

            '1行ずつ読み込む
            While sr.Peek() <> -1
                tmp = sr.ReadLine()
                '読み込んだものをSJISに変換
                byteSjisStrings = encSjis.GetBytes(tmp)
                'さらにUTF-16に変換
                byteUtf16Strings = System.Text.Encoding.Convert(encSjis, encUtf16, byteSjisStrings)

                '変換されたbyte[]をStringに変換
                res16 = encUtf16.GetString(byteUtf16Strings)

                'ディスプレイに表示する文字列(resStrs)作成
                resStrs = res16
                If resStrs <> "" AndAlso (resStrs.Substring(0, 1) <> "#" And resStrs <> vbCrLf) Then
                    LB_Charname.Items.Add(resStrs)
                End If
            End While

            '閉じる
            sr.Close()
        End If

    End Sub

    ''' <summary>
    ''' Overwrites userlist.dat with every non-empty name; it runs on a real exit from FormClosing.
    ''' </summary>
    Public Sub saveUserName()
        Dim FPN As String = sFpass & "userlist.dat"
        Dim tmp As String = ""
        For Each item As String In LB_Charname.Items
            If item <> "" Then
                tmp &= item & vbCrLf
            End If
        Next

        Dim sw As System.IO.StreamWriter
        sw = New System.IO.StreamWriter(FPN, False, System.Text.Encoding.GetEncoding(932))
        'テキストを書き込む
        sw.Write(tmp)
        '閉じる
        sw.Close()

    End Sub

    ''' <summary>
    ''' The order matters here: sFpass must be set before LoadMyOpt, CheckWinPos must clamp
    ''' positions before Location is applied, and LoadItem must fill RoItems before the grid is
    ''' bound and before GetName resolves the saved cut item.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = My.Resources.AppName
        PB1.Image = My.Resources.CAnalyze_Grn24.ToBitmap()

        ' Uses the process's current directory, not the executable's, so all data files follow
        ' whatever directory the app was started from.
        sFpass = IO.Directory.GetCurrentDirectory() & "\"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        '起動時にファイル監視を初期化
        Timer1.Enabled = isWatch

        For Each arg In My.Application.CommandLineArgs
            checkArgs(arg)
        Next
        LCredit.Text = getVertext()

        Try
            'CObjectの設定読み込み
            LoadMyOpt()
        Catch
            ' End stops the application at once; each load failure below is treated as fatal in
            ' the same way.
            MsgBox("iniファイル異常(101)")
            End
        End Try

        '設定からウィンドウ計算
        CheckWinPos()

        Me.Location = New Point(MeOpt.GetInt("MY_X"), MeOpt.GetInt("MY_Y"))
        CB_Server.SelectedIndex = MeOpt.GetInt("SERVER_ID")

        'Label設定
        LChat.Text = MeOpt.GetString("T_PATH")

        ' Any nonzero LOG_RENAME turns renaming on; only zero turns it off.
        CB_Rename.Checked = IIf(MeOpt.GetInt("LOG_RENAME") <> 0, True, False)
        L_DataVer.Text = "アイテムリスト: Ver " & MeOpt.GetString("VER_ITEM") & vbCrLf & vbCrLf & "接尾語リスト：Ver " & MeOpt.GetString("VER_BOTTOM")
        '切り取り設定
        RB_Wear.Checked = (MeOpt.GetString("CUT_MODE") = "0")
        RB_4char.Checked = (MeOpt.GetString("CUT_MODE") = "1")
        RB_cuttext.Checked = (MeOpt.GetString("CUT_MODE") = "2")
        CB_cut_save.Checked = (MeOpt.GetString("CUT_SAVE") = "1")
        LoadItem()

        ItemList.RowHeadersWidth = 20
        'DataSourceリストとのデータバインド
        ItemList.DataSource = RoItems

        'GridViewの列幅とかの設定
        'Item List
        ItemList.Columns("id").Width = 50
        ItemList.Columns("id").HeaderText = "ID"
        ItemList.Columns("id").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ItemList.Columns("name").Width = 120
        ItemList.Columns("name").HeaderText = "名称"
        ItemList.Columns("weight").Width = 40
        ItemList.Columns("weight").HeaderText = "重量"
        ItemList.Columns("sale").Width = 60
        ItemList.Columns("sale").HeaderText = "売価 (OC:0)"
        ItemList.Columns("sale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ItemList.Columns("OC10").Width = 60
        ItemList.Columns("OC10").HeaderText = "売価 (OC:10)"
        ItemList.Columns("OC10").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ItemList.Columns("text").Width = 130
        ItemList.Columns("text").HeaderText = "任意入力"

        '接尾語リスト
        Try
            loadBText()
        Catch
            MsgBox("接尾ファイル異常(103)")
            End
        End Try

        ' Turns the saved item ID back into a name; an ID of 0, as written for an unknown name,
        ' goes through the same lookup.
        TB_cutText.Text = RoItems.GetName(MeOpt.GetInt("CUT_ITEMID"))


        'ユーザー名読み込み
        Try
            loadUserName()
        Catch
            MsgBox("ユーザ名ファイル異常(104)")
            End
        End Try

        '履歴用ディレクトリ
        If Not System.IO.Directory.Exists(sFpass & "history") Then
            'ディレクトリが存在しないとき
            'フォルダを作成する
            System.IO.Directory.CreateDirectory("history")
        End If

        ' Requests that the window be hidden at start-up; double-clicking the tray icon shows it
        ' again.
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Unless eflg was set by the End menu item or by a Windows shutdown, closing is cancelled and
    ''' the window is only hidden, so the timer and tray icon keep running.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.WindowsShutDown Then
            eflg = True
        End If
        If eflg = False Then
            Me.Visible = False
            e.Cancel = True
        Else
            '場所保存
            MeOpt.SetRow("MY_X", Me.Location.X.ToString, "")
            MeOpt.SetRow("MY_Y", Me.Location.Y.ToString, "")
            MeOpt.SetRow("SERVER_ID", CB_Server.SelectedIndex.ToString, "")
            'ウィンドウ位置記録
            If CB_CALFO.Checked Then
                'CALFO記録
                MeOpt.SetRow("WC_X", wCALFO.Location.X.ToString, "")
                MeOpt.SetRow("WC_Y", wCALFO.Location.Y.ToString, "")
                MeOpt.SetRow("WC_W", wCALFO.Width.ToString, "")
                MeOpt.SetRow("WC_H", wCALFO.Height.ToString, "")
            End If
            If CB_CheckItem.Checked Then
                'Searchitem記録
                MeOpt.SetRow("IC_X", wSItem.Location.X.ToString, "")
                MeOpt.SetRow("IC_Y", wSItem.Location.Y.ToString, "")
                MeOpt.SetRow("IC_W", wSItem.Width.ToString, "")
                MeOpt.SetRow("IC_H", wSItem.Height.ToString, "")
            End If
            '切り取り記録
            If RB_Wear.Checked Then
                MeOpt.SetRow("CUT_MODE", "0", "")
            End If
            If RB_4char.Checked Then
                MeOpt.SetRow("CUT_MODE", "1", "")
            End If
            If RB_cuttext.Checked Then
                MeOpt.SetRow("CUT_MODE", "2", "")
            End If

            ' An item name RoItems does not recognise is stored as ID "0".
            Dim cutitemid As String = RoItems.GetIdbyName(TB_cutText.Text)
            If cutitemid = "" Then
                cutitemid = "0"
            End If
            MeOpt.SetRow("CUT_ITEMID", cutitemid.ToString, "")
            If CB_cut_save.Checked Then
                '出現時リネームを記録
                MeOpt.SetRow("CUT_SAVE", "1", "")
            Else
                MeOpt.SetRow("CUT_SAVE", "0", "")
            End If
            '終了処理
            Notify.Icon = Nothing
            Notify.Dispose()
            ' Only the settings and character names are saved on exit; the item and suffix lists
            ' are written only by their Save buttons or by the update chain.
            MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".ini")
            saveUserName()
        End If
    End Sub

    Private Function getVertext()
        Dim vertext = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Return "Ver." & vertext.ProductVersion & vbCrLf & "Ixdador Dorlelin " & vertext.LegalCopyright
    End Function

    ''' <summary>
    ''' Makes sure the ini exists and merges in new default keys when the embedded default's
    ''' VER_INIT is higher than the user's.
    ''' </summary>
    Private Sub LoadMyOpt()
        ' Reads VER_INIT from the embedded default, e.g. "VER_INIT = 5" splits at "=" into " 5",
        ' which Integer.Parse accepts despite the space; if there is no match, the index 1 throws
        ' and Form1_Load treats it as a broken ini.
        Dim nVer = Integer.Parse(Split(New Regex("VER_INIT[ ]*=[ ]*[0-9]+", RegexOptions.Singleline).Match(My.Resources.inifile).Groups(0).Value, "=")(1))
        Dim sr As System.IO.StreamWriter
        If Not IO.File.Exists(sFpass & My.Resources.AppName & ".ini") Then
            sr = New System.IO.StreamWriter(sFpass & My.Resources.AppName & ".ini", False, System.Text.Encoding.GetEncoding(932))
            'テキストを書き込む
            sr.Write(My.Resources.inifile)
            '閉じる
            sr.Close()
        End If

        MeOpt.LoadOpt(sFpass & My.Resources.AppName & ".ini")
        ' Example: user file at 3 and default at 5 means the defaults are written to .tmp, loaded
        ' first, and the user's file is applied after them.
        If MeOpt.GetInt("VER_INIT") < nVer Then
            sr = New System.IO.StreamWriter(sFpass & My.Resources.AppName & ".tmp", False, System.Text.Encoding.GetEncoding(932))
            sr.Write(My.Resources.inifile)
            sr.Close()
            '新規Opt(tmp)を設定用Optへ追加
            MeOpt.Clear()
            MeOpt.LoadOpt(sFpass & My.Resources.AppName & ".tmp")
            MeOpt.LoadOpt(sFpass & My.Resources.AppName & ".ini")
            ' Raising VER_INIT to the default's number stops this merge from running again on the
            ' next start.
            MeOpt.SetRow("VER_INIT", nVer, "")
            MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".tmp")

            ' The old ini is removed first because File.Move will not overwrite an existing file.
            IO.File.Delete(sFpass & My.Resources.AppName & ".ini")
            IO.File.Move(sFpass & My.Resources.AppName & ".tmp", sFpass & My.Resources.AppName & ".ini")
        End If
    End Sub

    Private Sub checkArgs(arg As String)
        ' Exact, case-sensitive match; any argument other than "debug" only produces a message.
        Select Case arg
            Case "debug"
                DebugMode = True
                MsgBox("Debug Mode.")
            Case Else
                MsgBox("Unknown Arg[" & arg & "]")
        End Select

    End Sub

    ''' <summary>
    ''' Pulls the saved positions of the main, CALFO and SearchItem windows back inside the working
    ''' area of the screen this form is on, using each window's current size, and rewrites the ini
    ''' only if something moved.
    ''' </summary>
    Private Sub CheckWinPos()
        Dim wHeight As Integer = Screen.GetWorkingArea(Me).Height
        Dim wWidth As Integer = Screen.GetWorkingArea(Me).Width
        Dim cFlg As Boolean = False
        ' The arrays hold maxN + 1 slots but the loop uses only indices 0 to 2.
        Dim maxN As Integer = 3
        Dim tgt(maxN) As String
        Dim sx(maxN) As Integer
        Dim sy(maxN) As Integer

        tgt(0) = "MY_"
        sx(0) = Me.Width
        sy(0) = Me.Height
        tgt(1) = "WC_"
        sx(1) = wCALFO.Width
        sy(1) = wCALFO.Height
        tgt(2) = "IC_"
        sx(2) = wSItem.Width
        sy(2) = wSItem.Height


        For i As Integer = 0 To maxN - 1
            If MeOpt.GetInt(tgt(i) & "X") < 0 Then
                cFlg = True
                MeOpt.SetRow(tgt(i) & "X", "0", "")
            End If
            If MeOpt.GetInt(tgt(i) & "Y") < 0 Then
                cFlg = True
                MeOpt.SetRow(tgt(i) & "Y", "0", "")
            End If
            ' Example: a 1920-pixel-wide area and a 400-pixel-wide window move a saved X of 1800
            ' to 1520; negative values have already become 0.
            If MeOpt.GetInt(tgt(i) & "X") > (wWidth - sx(i)) Then
                cFlg = True
                MeOpt.SetRow(tgt(i) & "X", (wWidth - sx(i)).ToString, "")
            End If
            If MeOpt.GetInt(tgt(i) & "Y") > (wHeight - sy(i)) Then
                cFlg = True
                MeOpt.SetRow(tgt(i) & "Y", (wHeight - sy(i)).ToString, "")
            End If
        Next
        If cFlg Then
            MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".ini")
        End If
    End Sub

    ''' <summary>
    ''' Polling runs only while at least one watcher window is checked; the tray icon turns green or
    ''' red to show the state, and isWatch is the value each tick restores the timer to.
    ''' </summary>
    Private Sub check_watch()
        If isNeedWatch() Then
            isWatch = True
            Timer1.Enabled = True
            Notify.Icon = My.Resources.CAnalyze_Grn24
        Else
            isWatch = False
            Timer1.Enabled = False
            Notify.Icon = My.Resources.CAnalyze_Red24
        End If
    End Sub

    Private Function isNeedWatch()
        Return CB_CheckItem.Checked Or CB_CALFO.Checked
    End Function

    ''' <summary>
    ''' When a log file is present, the tick only reads it and returns, so the windows see the new
    ''' lastChat on a later tick with no file present.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If IO.File.Exists(MeOpt.GetString("T_PATH")) Then
            '監視対象ファイルがある場合は処理する
            GetChattext()
            Return
        End If
        If wCALFO IsNot Nothing AndAlso wCALFO.isNeedUpdate(lastChat) = True Then
            ' The timer is stopped during each update so no tick fires while it runs, then
            ' restored to isWatch rather than True, so it stays off if watching was switched off
            ' meanwhile.
            Timer1.Enabled = False
            wCALFO.execUpdate(lastChat)
            Timer1.Enabled = isWatch
        End If

        ' wSItem can be Nothing after SearchItem_Close, which this check guards against.
        If wSItem IsNot Nothing AndAlso wSItem.isNeedUpdate(lastChat) = True Then
            Timer1.Enabled = False
            wSItem.setData(lastChat)
            Timer1.Enabled = isWatch
        End If

    End Sub

    Sub GetChattext()
        Dim sr As System.IO.StreamReader
        Dim fileinfo As New System.IO.FileInfo(MeOpt.GetString("T_PATH"))

        ' An empty log file is removed or renamed without being read, and lastChat is left
        ' unchanged.
        If fileinfo.Length = 0 Then
            ResetSourcefile(MeOpt.GetString("T_PATH"))
            Return
        End If

        Timer1.Enabled = False

        ' lastChat is stamped before the read; the windows compare it against their own state to
        ' decide whether to refresh.
        lastChat = DateTime.Now
        sr = New System.IO.StreamReader(MeOpt.GetString("T_PATH"), System.Text.Encoding.GetEncoding(932))
        Readbuf.Text = sr.ReadToEnd()
        sr.Close()
        ' Removing or renaming the file after reading means the next tick only sees a log file
        ' written after this one.
        ResetSourcefile(MeOpt.GetString("T_PATH"))
        Timer1.Enabled = isWatch
    End Sub

    ''' <summary>
    ''' With renaming on, "chat.txt" becomes "chat_yyMMdd_hhmmss_fff.txt" filled with the current
    ''' time (hh is the 12-hour clock); the last four characters are always cut as the extension,
    ''' whatever they are.
    ''' </summary>
    Private Sub ResetSourcefile(tgt As String)
        Dim newname As String
        If CB_Rename.Checked Then
            newname = DateTime.Now.ToString("yyMMdd_hhmmss_fff")
            IO.File.Move(tgt, tgt.Substring(0, tgt.Length - 4) & "_" & newname & ".txt")
        Else
            IO.File.Delete(tgt)
        End If
    End Sub

    ''' <summary>
    ''' If setData or Show throws, for example on a window already disposed, a new ItemMan is
    ''' created and shown instead.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If sender.Checked Then
            Try
                wItem.setData()
                wItem.Show()
            Catch
                wItem = New ItemMan
                wItem.setData()
                wItem.Show()
            End Try
        Else
            wItem.Hide()
        End If
    End Sub

    Private Sub CB_Rename_CheckedChanged(sender As Object, e As EventArgs) Handles CB_Rename.CheckedChanged
        Dim tmp As Integer = 0
        If CB_Rename.Checked Then
            tmp = 1
        End If
        MeOpt.SetRow("LOG_RENAME", tmp.ToString, "")

        ' The ini is saved immediately instead of waiting for exit.
        MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".ini")
    End Sub

    Private Sub BTN_SetChat_Click(sender As Object, e As EventArgs) Handles BTN_SetChat.Click
        Dim dlg As PathDialog = New PathDialog(MeOpt.GetString("T_PATH"))
        dlg.StartPosition = FormStartPosition.CenterParent
        If dlg.ShowDialog() = DialogResult.OK Then
            LChat.Text = dlg.tgtpath
            MeOpt.SetRow("T_PATH", LChat.Text, "")
            MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".ini")
        End If
        ' ShowDialog does not dispose the dialog, so it is disposed here once tgtpath has been
        ' read.
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Watching is re-evaluated after every change, so this checkbox also starts and stops Timer1.
    ''' </summary>
    Private Sub CB_CALFO_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CB_CALFO.CheckedChanged
        If sender.Checked Then
            Try
                wCALFO.Show()
            Catch
                wCALFO = New CALFO
                wCALFO.Show()
            End Try
        Else
            wCALFO.Hide()
        End If
        check_watch()
    End Sub

    ''' <summary>
    ''' Unchecking the box raises CB_CALFO_CheckedChanged, which hides the window and updates
    ''' watching; the menu item is kept in step.
    ''' </summary>
    Public Sub CALFO_Close()
        CB_CALFO.Checked = False
        M_CALFO.Checked = False
    End Sub
    Private Sub CB_CheckItem_CheckedChanged(sender As Object, e As EventArgs) Handles CB_CheckItem.CheckedChanged
        If sender.Checked Then
            Try
                wSItem.setData(lastChat)
                wSItem.Show()
            Catch
                wSItem = New SearchItem
                wSItem.setData(lastChat)
                wSItem.Show()
            End Try
        Else
            wSItem.Hide()
        End If
        check_watch()
    End Sub

    ''' <summary>
    ''' The box is unchecked before wSItem is cleared, so the CheckedChanged handler can still call
    ''' Hide on it; on the next check, the Nothing reference throws inside the Try and a new
    ''' SearchItem is created.
    ''' </summary>
    Public Sub SearchItem_Close()
        CB_CheckItem.Checked = False
        M_Item.Checked = False
        wSItem = Nothing
    End Sub

    Private Sub Notify_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Notify.MouseDoubleClick
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Only flips the checkbox and menu check; the checkbox's CheckedChanged handler does the real
    ''' showing and hiding.
    ''' </summary>
    Private Sub M_CALFO_Click(sender As Object, e As EventArgs) Handles M_CALFO.Click
        If CB_CALFO.Checked Then
            CB_CALFO.Checked = False
            M_CALFO.Checked = False
        Else
            CB_CALFO.Checked = True
            M_CALFO.Checked = True
        End If
    End Sub

    Private Sub M_Item_Click(sender As Object, e As EventArgs) Handles M_Item.Click
        If CB_CheckItem.Checked Then
            CB_CheckItem.Checked = False
            M_Item.Checked = False
        Else
            CB_CheckItem.Checked = True
            M_Item.Checked = True
        End If
    End Sub

    Private Sub M_End_Click(sender As Object, e As EventArgs) Handles M_End.Click
        '終了
        eflg = True
        Close()
    End Sub

    Private Sub BTN_SItem_Click(sender As Object, e As EventArgs) Handles BTN_SItem.Click
        'Saveボタン
        SaveItem()
    End Sub

    ''' <summary>
    ''' Searches the ID column when the text is numeric and the name column otherwise, treating the
    ''' text as a regular expression, from the row after sPos down to the second-to-last row or from
    ''' the row before sPos up to 0.
    ''' </summary>
    Private Sub search(down As Boolean)
        Dim i As Integer
        Dim tt As Integer = 1
        Dim sFlg = False

        If IsNumeric(TB_Starget.Text) Then
            tt = 0
        End If

        Try
            ' IIf evaluates both branches and returns Object; the bounds and step are fixed once
            ' when the loop starts.
            For i = IIf(down, sPos + 1, sPos - 1) To IIf(down, ItemList.Rows.Count - 2, 0) Step IIf(down, 1, -1)
                If Regex.IsMatch(ItemList.Rows(i).Cells(tt).Value.ToString, TB_Starget.Text) Then
                    sFlg = True
                    Exit For
                End If
            Next
        Catch ex As ArgumentException
            ' A text that is no regular expression, such as "[", matches nothing.
        End Try

        If sFlg Then
            ItemList.ClearSelection()
            ItemList.Rows(i).Selected = True
            sPos = i
            ' Example: a hit at row 10 scrolls so row 7 is on top, leaving the hit three rows
            ' down; hits at rows 0 to 4 are put at the top.
            If i > 4 Then
                ItemList.FirstDisplayedScrollingRowIndex = i - 3
            Else
                ItemList.FirstDisplayedScrollingRowIndex = i
            End If

        Else
            MsgBox("リストの最後まで検索しました。")
            ' The next downward search then resumes from row 1.
            sPos = 0
        End If

    End Sub
    Private Sub BTN_SearchItem_Click(sender As Object, e As EventArgs) Handles BTN_SearchItem.Click
        search(True)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        search(False)
    End Sub

    Private Sub TB_Starget_KeyDown(sender As Object, e As KeyEventArgs) Handles TB_Starget.KeyDown
        ' Shift with Enter or F3 searches upward and plain Enter or F3 searches downward;
        ' SuppressKeyPress stops the key from reaching the text box.
        If (e.Shift And e.KeyCode = Keys.Return) Or (e.Shift And e.KeyCode = Keys.F3) Then
            search(False)
            e.SuppressKeyPress = True
        ElseIf (e.KeyCode = Keys.Return) Or (e.KeyCode = Keys.F3) Then
            search(True)
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the files the update chain downloads: itemlist.txt is itemlist.dat with its first
    ''' line replaced by a "#itemlist=N" header, and ver_item.txt holds "VER_ITEM=N", where N is the
    ''' stored VER_ITEM plus one, e.g. 12 gives 13.
    ''' </summary>
    Public Sub createServerItemlist()
        Dim src As System.IO.StreamWriter
        Dim sr As System.IO.StreamReader = New System.IO.StreamReader(sFpass & "itemlist.dat", System.Text.Encoding.GetEncoding("shift_jis"))
        Dim strLine As String = ""

        src = New System.IO.StreamWriter(sFpass & "itemlist.txt", False, System.Text.Encoding.GetEncoding(932))
        strLine = sr.ReadLine()
        src.Write("#itemlist=" & (MeOpt.GetInt("VER_ITEM") + 1).ToString & vbCrLf)
        While sr.Peek > -1
            strLine = sr.ReadLine()
            src.Write(strLine & vbCrLf)
        End While
        src.Close()
        sr.Close()

        '更新番号も作成
        src = New System.IO.StreamWriter(sFpass & "ver_item.txt", False, System.Text.Encoding.GetEncoding(932))
        'テキストを書き込みる
        src.Write("VER_ITEM=" & (MeOpt.GetInt("VER_ITEM") + 1).ToString)
        '閉じる
        src.Close()

    End Sub

    Private Sub BTN_VerCheck_Click(sender As Object, e As EventArgs) Handles BTN_VerCheck.Click
        ' The button stays disabled until Readbuf_TextChanged ends the chain with success or
        ' "#err".
        BTN_VerCheck.Enabled = False
        'data取得
        GetHtml("http://updates.example/RO/canalyze/ver_item.txt")
    End Sub

    ''' <summary>
    ''' Dispatches on the text's prefix to step the update chain: VER_ITEM, then #itemlist if newer,
    ''' then VER_BOTTOM, then #btext if newer; text matching no prefix, such as chat read by
    ''' GetChattext, is ignored here.
    ''' </summary>
    Private Sub Readbuf_TextChanged(sender As Object, e As EventArgs) Handles Readbuf.TextChanged
        Dim verItem As Integer
        If Readbuf.Text.StartsWith("VER_ITEM") Then
            ' Example: "VER_ITEM=14" against a stored 13 fetches the item list, while a stored 14
            ' skips straight to the suffix version check.
            verItem = Integer.Parse(rVer.Match(Readbuf.Text).Groups(1).Value)
            'アイテムリストバージョンを比較する
            If Integer.Parse(MeOpt.GetInt("VER_ITEM")) < verItem Then
                'アイテムリストがバージョンアップしていたら更新
                GetHtml("http://updates.example/RO/canalyze/itemlist.txt")

                Return
            Else
                'バージョンアップしていない場合は接尾語をチェック
                GetHtml("http://updates.example/RO/canalyze/ver_bottom.txt")
                Return
            End If
        End If

        If Readbuf.Text.StartsWith("VER_BOTTOM") Then
            verItem = Integer.Parse(rVer.Match(Readbuf.Text).Groups(1).Value)
            '接尾語リストバージョンを比較する
            If Integer.Parse(MeOpt.GetInt("VER_BOTTOM")) < verItem Then
                '接尾語リストがバージョンアップしていたら更新
                GetHtml("http://updates.example/RO/canalyze/btext.txt")
                Return
            Else
                Dim tst As New TMsgBox("更新終了しました。再起動してください。", MsgBoxStyle.OkOnly)

                BTN_VerCheck.Enabled = True
                Return
            End If
        End If

        If Readbuf.Text.StartsWith("#itemlist") Then
            Dim rStream As System.IO.StreamWriter

            ' The download goes through a temporary file because RoItems loads only from a path;
            ' it is re-saved as itemlist.dat and the temporary file is deleted.
            rStream = New System.IO.StreamWriter(sFpass & "itemlist_.txt", False, System.Text.Encoding.GetEncoding(932))
            rStream.Write(Readbuf.Text)
            rStream.Close()
            verItem = Integer.Parse(rVer.Match(Readbuf.Text).Groups(1).Value)
            RoItems.LoadOpt(sFpass & "itemlist_.txt")
            RoItems.SaveNewOpt(sFpass & "itemlist.dat")
            System.IO.File.Delete(sFpass & "itemlist_.txt")
            ' The new version is recorded only after the list is saved, and then the chain moves
            ' on to the suffix version.
            MeOpt.SetRow("VER_ITEM", verItem.ToString, "")
            SaveOpt()
            GetHtml("http://updates.example/RO/canalyze/ver_bottom.txt")
            Return
        End If

        If Readbuf.Text.StartsWith("#btext") Then
            Dim rStringReader As System.IO.StringReader
            Dim rStream As System.IO.StreamWriter
            Dim tmpline As String
            rStringReader = New System.IO.StringReader(Readbuf.Text)
            ' The first line is the "#btext=N" header; the lines after it are merged into
            ' BottomList, adding only those not already present.
            tmpline = rStringReader.ReadLine

            verItem = Integer.Parse(rVer.Match(tmpline).Groups(1).Value)

            While (rStringReader.Peek > -1)
                tmpline = rStringReader.ReadLine
                If BottomList.FindStringExact(tmpline) = -1 Then
                    '接尾が見つからない
                    BottomList.Items.Add(tmpline)
                End If
            End While

            ' The whole merged list, including entries the user added, is rewritten to btext.dat,
            ' leaving out single-space entries.
            rStream = New System.IO.StreamWriter(sFpass & "btext.dat", False, System.Text.Encoding.GetEncoding(932))

            For Each data As String In BottomList.Items
                If data <> " " Then
                    rStream.Write(data.ToString & vbCrLf)
                End If
            Next

            rStream.Close()

            ' Matches the same first-line number as the header parse above, because rVer reads
            ' only the first line.
            verItem = Integer.Parse(rVer.Match(Readbuf.Text).Groups(1).Value)
            MeOpt.SetRow("VER_BOTTOM", verItem.ToString, "")
            SaveOpt()
            Dim tst As New TMsgBox("更新終了しました。", MsgBoxStyle.OkOnly)
            BTN_VerCheck.Enabled = True
            Return
        End If

        ' Any download failure ends the chain here, whichever step it happened at.
        If Readbuf.Text.StartsWith("#err") Then
            Dim tst As New TMsgBox("更新失敗。", MsgBoxStyle.OkOnly)
            BTN_VerCheck.Enabled = True
            Return

        End If
    End Sub

    ''' <summary>
    ''' Keeps CUT_ITEMID current in memory on every keystroke, with unknown names stored as "0"; it
    ''' reaches disk only when the ini is next saved.
    ''' </summary>
    Private Sub TB_cutText_TextChanged(sender As Object, e As EventArgs) Handles TB_cutText.TextChanged
        Dim cutitemid As String = RoItems.GetIdbyName(TB_cutText.Text)
        If cutitemid = "" Then
            cutitemid = "0"
        End If
        MeOpt.SetRow("CUT_ITEMID", cutitemid.ToString, "")
    End Sub

    ''' <summary>
    ''' Column 1 holds the item name; header clicks and rows whose name RoItems cannot resolve are
    ''' ignored.
    ''' </summary>
    Private Sub ItemList_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles ItemList.CellContentClick
        Dim url As String
        Dim itemName As String
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        itemName = ItemList.Item(1, e.RowIndex).Value.ToString
        url = RoItems.GetIdbyName(itemName)

        If url = "" Then
            Exit Sub
        End If

        If ItemList.Columns(e.ColumnIndex).Name = "name" Then
            itemName = ItemList.Item(e.ColumnIndex, e.RowIndex).Value.ToString
            url = RoItems.GetIdbyName(itemName)

            If url = "" Then
                Exit Sub
            End If
            ' Opens the item's page by its ID in the default handler for web addresses.
            Process.Start("http://roween.lies.jp/" & url & ".html")
        ElseIf ItemList.Columns(e.ColumnIndex).Name = "sale" Or ItemList.Columns(e.ColumnIndex).Name = "OC10" Then
            ' Server index 0 skips the price lookup; otherwise the server's display text and the
            ' item name are sent, e.g. "Red Potion" becomes "RedPotion" before URL escaping.
            If CB_Server.SelectedIndex = 0 Then
                Exit Sub
            End If
            itemName = ItemList.Item(1, e.RowIndex).Value.ToString
            itemName = itemName.Replace(" ", "")
            itemName = Uri.EscapeDataString(itemName)
            Process.Start("http://unitrix.net?w=" + CB_Server.SelectedItem + "&i=" + itemName)
        End If

    End Sub

    ''' <summary>
    ''' FindStringExact ignores case, so a name differing only in case from an existing entry is not
    ''' added.
    ''' </summary>
    Private Sub BTN_SetChar_Click(sender As Object, e As EventArgs) Handles BTN_SetChar.Click
        If TB_NewChar.Text <> "" Then
            If LB_Charname.FindStringExact(TB_NewChar.Text) = -1 Then
                LB_Charname.Items.Add(TB_NewChar.Text)
            End If
        End If
    End Sub

    Private Sub BTN_DelChar_Click(sender As Object, e As EventArgs) Handles BTN_DelChar.Click
        If LB_Charname.SelectedIndex >= 0 Then
            LB_Charname.Items.RemoveAt(LB_Charname.SelectedIndex)
        End If
    End Sub

    Private Sub BTN_CAuto_Click(sender As Object, e As EventArgs) Handles BTN_CAuto.Click
        searchCharname()
    End Sub

    ''' <summary>
    ''' Scans the text last loaded into Readbuf line by line, skips system-message lines, and adds
    ''' each new speaker name found before " : " to LB_Charname.
    ''' </summary>
    Private Sub searchCharname()
        Dim rStringReader = New System.IO.StringReader(Readbuf.Text)
        Dim matchobj As Match
        Dim tmpline As String

        While (rStringReader.Peek > -1)
            tmpline = rStringReader.ReadLine
            matchobj = rNoCname.Match(tmpline)

            If Not matchobj.Success Then
                matchobj = rCname.Match(tmpline)
                If matchobj.Success = True Then
                    If LB_Charname.FindStringExact(matchobj.Groups(1).ToString) = -1 Then
                        LB_Charname.Items.Add(matchobj.Groups(1).ToString)

                    End If
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' New suffixes reach btext.dat only when the Save button calls saveBText.
    ''' </summary>
    Private Sub BTN_AddBtm_Click(sender As Object, e As EventArgs) Handles BTN_AddBtm.Click
        If TB_BtmItem.Text <> "" Then
            If BottomList.FindStringExact(TB_BtmItem.Text) = -1 Then
                BottomList.Items.Add(TB_BtmItem.Text)
            End If
        End If
    End Sub

    Private Sub BTN_DelBtm_Click(sender As Object, e As EventArgs) Handles BTN_DelBtm.Click
        If BottomList.SelectedIndex >= 0 Then
            BottomList.Items.RemoveAt(BottomList.SelectedIndex)
        End If
    End Sub

    Private Sub BTN_SaveBtm_Click(sender As Object, e As EventArgs) Handles BTN_SaveBtm.Click
        saveBText()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TB_Calc.Text = cal.CalcString(TB_Calc.Text)
    End Sub

    ''' <summary>
    ''' Double-clicking the picture is the only way this file shows or hides the item-manager
    ''' checkbox.
    ''' </summary>
    Private Sub PB1_DoubleClick(sender As Object, e As EventArgs) Handles PB1.DoubleClick
        CheckBox1.Visible = Not CheckBox1.Visible
    End Sub

    ''' <summary>
    ''' Appends one line to a per-day file history\logyyyyMMdd.txt in Shift_JIS, creating the file
    ''' on the first write of the day; the history folder comes from Form1_Load.
    ''' </summary>
    Public Sub AddHistory(data As String)
        Dim fname As String = DateTime.Now.ToString("yyyyMMdd")
        Dim sr As New System.IO.StreamWriter(sFpass & "history\log" & fname & ".txt", True, System.Text.Encoding.GetEncoding(932))
        sr.WriteLine(data)
        sr.Close()
    End Sub
End Class
