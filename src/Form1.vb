' Watches a game chat log at the path stored under T_PATH, reads it into the Readbuf text box and
' then deletes or renames it, so each log is processed once. A timer drives the work: one tick
' reads the file and stamps lastChat, and later ticks hand lastChat to each open subwindow (trap,
' item search, map, kill count, quest), which decides for itself whether to update. Settings live
' in MeOpt, an ini file named after AppName in the working directory, and several list files are
' seeded from embedded resources on first run. Readbuf also receives downloaded update files:
' GetHtml writes each reply into it, and Readbuf_TextChanged reads the reply's first word, applies
' it and starts the next download. Form1_Load must run first, because it sets sFpass, which every
' file path starts with.
Imports System.Reflection

Public Class Form1
    ''' <summary>
    ''' Key/value settings read from and written to the AppName ini; window positions, the log path,
    ''' cut options and list version numbers are all looked up by key.
    ''' </summary>
    Public MeOpt As New cOpt
    ''' <summary>
    ''' Item table bound to the ItemList grid at load; name-to-ID lookups for the cut text and grid
    ''' clicks go through it.
    ''' </summary>
    Public RoItems As New cItem
    Public Quests As New cQuest
    ''' <summary>
    ''' Stays Nothing until Form1_Load creates it and fills it from mvplist.dat; the update handler
    ''' later loads the downloaded MVP list into it.
    ''' </summary>
    Public MVPlist As cOpt

    Public btext As New List(Of String)
    ''' <summary>
    ''' While False, closing the form only hides it to the tray; the end menu item and a Windows
    ''' shutdown set it so FormClosing really saves and exits.
    ''' </summary>
    Public eflg As Boolean = False
    Private DebugMode As Boolean = False

    ''' <summary>
    ''' Working directory plus a trailing backslash, set in Form1_Load and put in front of every
    ''' data file name.
    ''' </summary>
    Private sFpass As String

    ''' <summary>
    ''' Time of the last log read in GetChattext; every subwindow gets it in isNeedUpdate and in its
    ''' update call, so they can tell whether new text has arrived since their last update.
    ''' </summary>
    Private lastChat As DateTime
    ''' <summary>
    ''' True while at least one watching window is open; after each pause the timer is switched back
    ''' to this value rather than simply to True.
    ''' </summary>
    Private isWatch As Boolean = False
    ''' <summary>
    ''' Set to 1 when any list is replaced during an update check; the last step of the chain uses
    ''' it to choose between the "restart" and the "up to date" message.
    ''' </summary>
    Private updateResult As Integer = 0

    ''' <summary>
    ''' Subwindows are created once here; when Show fails on one that is no longer usable, its
    ''' checkbox handler builds a new instance.
    ''' </summary>
    Dim wCALFO As New CALFO()
    Dim wKCount As New KillCount
    Dim wItem As New ItemMan
    Dim wSItem As New SearchItem
    ''' <summary>
    ''' Nothing until the map checkbox is first turned on; MapMan_Close sets it back to Nothing.
    ''' </summary>
    Dim wMapManager As MapMan = Nothing
    Private wQuest As Questlimit = New Questlimit
    Public wMap As MapWin = New MapWin

    ''' <summary>
    ''' Two-step flag for the quest reset: it is set during hour 4 (hour 11 on Tuesday) and cleared,
    ''' with a quest list refresh, during the following hour 5 (hour 12 on Tuesday).
    ''' </summary>
    Dim questresetcheck As Boolean


    Dim bExistNewver As Boolean = False

    ''' <summary>
    ''' Row index of the last search hit; the next search starts one row after or before it, and a
    ''' search that reaches the end sets it back to 0.
    ''' </summary>
    Private sPos As Integer = 0

    ''' <summary>
    ''' Without Multiline, ^ and . keep the match on the first line; the greedy .+ picks the last
    ''' "=" there that is followed by digits, so "VER_ITEM=12" yields 12 in group 1 and
    ''' "#itemlist=35" yields 35.
    ''' </summary>
    Private ReadOnly rVer As Text.RegularExpressions.Regex = 
        New Text.RegularExpressions.Regex("^.+=([0-9]+)",
            System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Group 1 is the text before " : CA" at the line start; SearchCharname takes it as a character
    ''' name.
    ''' </summary>
    Private ReadOnly rCname As Text.RegularExpressions.Regex = 
        New Text.RegularExpressions.Regex("^(.+) : CA",
            System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    ''' <summary>
    ''' The greedy charname group takes everything before the last " : " on the line, so "Knight :
    ''' hi : there" yields "Knight : hi".
    ''' </summary>
    Private ReadOnly rCurChara As Text.RegularExpressions.Regex =
        New Text.RegularExpressions.Regex("^(?<charname>.+) : (.+)",
            System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Lines that start with any of these five fixed headings are skipped by SearchCharname, so
    ''' their text before " : CA" is not taken for a name.
    ''' </summary>
    Private ReadOnly rNoCname As Text.RegularExpressions.Regex = 
        New Text.RegularExpressions.Regex(
        "^パーティー設定|^コマンドリスト|^獲得経験値|^アイテムドロップ|^デスペナルティ",
            System.Text.RegularExpressions.RegexOptions.IgnoreCase)

    Dim cal As New DorlelinCalc

    Public curCharaname As String

    ''' <summary>
    ''' Writes every setting back to the AppName ini.
    ''' </summary>
    Public Sub SaveOpt()
        MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".ini")
    End Sub

    Public Sub SaveItem()
        RoItems.SaveNewOpt(sFpass & "itemlist.dat")
    End Sub

    ''' <summary>
    ''' Replaces the kill count target list with the nonblank lines of counttgt.dat; when the file
    ''' does not exist the list is left as it is.
    ''' </summary>
    Public Sub LoadCtarget()
        Dim data As String

        If IO.File.Exists(sFpass & "counttgt.dat") Then

            wKCount.LB_ctarget.Items.Clear()

            Dim cReader As New IO.StreamReader(sFpass & "counttgt.dat",
                System.Text.Encoding.GetEncoding("shift_jis"))

            Do While cReader.Peek <> -1
                data = cReader.ReadLine
                If data <> "" Then wKCount.LB_ctarget.Items.Add(data)

            Loop
            cReader.Close()

        End If

    End Sub



    ''' <summary>
    ''' Overwrites counttgt.dat with one target per line in list order; an empty list leaves an
    ''' empty file.
    ''' </summary>
    Public Sub SaveCtarget()
        Dim cWriter As New IO.StreamWriter(sFpass & "counttgt.dat", False,
            System.Text.Encoding.GetEncoding("shift_jis"))

        For Each item As String In wKCount.LB_ctarget.Items
            cWriter.Write(item & vbCrLf)

        Next

        cWriter.Close()
    End Sub

    ''' <summary>
    ''' Writes the item list to itemlist.txt with version v, and writes ver_item.txt as "VER_ITEM="
    ''' plus v, the form rVer reads back during an update check.
    ''' </summary>
    Public Sub SaveServeItem(v As String)
        RoItems.SaveNewOpt2(sFpass & "itemlist.txt", v)

        Dim cWriter As New IO.StreamWriter(sFpass & "ver_item.txt", False,
            System.Text.Encoding.GetEncoding("shift_jis"))
        cWriter.Write("VER_ITEM=" + v)
        cWriter.Close()
    End Sub

    ''' <summary>
    ''' Copies the embedded item list to itemlist.dat on first run; a load failure only shows a
    ''' message, whereas the ini, suffix, user name and trap loaders end the program.
    ''' </summary>
    Public Sub LoadItem()
        Dim itemtxt As String = My.Resources.itemlist
        If Not IO.File.Exists(sFpass & "itemlist.dat") Then
            Dim cWriter2 As New IO.StreamWriter(sFpass & "itemlist.dat", False,
                System.Text.Encoding.GetEncoding("shift_jis"))
            cWriter2.Write(itemtxt)
            cWriter2.Close()
        End If
        Try
            RoItems.LoadOpt(sFpass & "itemlist.dat")
        Catch
            MsgBox("アイテムファイル異常(102)")

        End Try
    End Sub

    ''' <summary>
    ''' Copies the embedded suffix list to btext.dat on first run, then adds each nonblank line that
    ''' does not start with "#" to BottomList.
    ''' </summary>
    Public Sub loadBText()
        Dim cReader As IO.StreamReader
        Dim data As String
        Dim sjis As System.Text.Encoding =
            System.Text.Encoding.GetEncoding("shift_jis")
        Dim UniCode As System.Text.Encoding = System.Text.Encoding.Unicode
        Dim wBin() As Byte = {}
        Dim wStr As String
        Dim wFPass = sFpass & "btext.dat"
        Dim btextTXT = My.Resources.btext
        If Not IO.File.Exists(wFPass) Then
            Dim cWriter2 As New IO.StreamWriter(wFPass, False,
                System.Text.Encoding.GetEncoding("shift_jis"))
            cWriter2.Write(btextTXT)
            cWriter2.Close()
        End If
        cReader = New IO.StreamReader(wFPass,
            System.Text.Encoding.GetEncoding("shift_jis"))
        Me.BottomList.ResetText()
        Do While cReader.Peek <> -1
            wStr = cReader.ReadLine
            ' The line goes back to Shift_JIS bytes and is converted to UTF-16 and decoded again,
            ' which gives back the same text for characters Shift_JIS can represent.
            wBin = sjis.GetBytes(wStr)
            data = UniCode.GetString(System.Text.Encoding.Convert(sjis, UniCode, wBin))
            ' AndAlso makes sure data is not empty before Substring(0, 1) reads its first
            ' character.
            If data <> "" AndAlso (data.Substring(0, 1) <> "#" And data <> vbCrLf) Then
                Me.BottomList.Items.Add(data)
            End If
        Loop
        cReader.Close()
    End Sub


    ''' <summary>
    ''' Rebuilds btext.dat from BottomList, one entry per line, skipping empty and single-space
    ''' entries; the whole text is built first and then written over the old file.
    ''' </summary>
    Public Sub saveBText()
        Dim wFPass As String = sFpass & "btext.dat"
        Dim Nstr As String = ""
        For Each wStr As String In Me.BottomList.Items
            If wStr = "" Or wStr = " " Then Continue For
            Nstr = Nstr & wStr & vbCrLf
        Next

        Dim cWriter As New IO.StreamWriter(wFPass, False,
            System.Text.Encoding.GetEncoding("shift_jis"))
        cWriter.Write(Nstr)
        cWriter.Close()

    End Sub

    ''' <summary>
    ''' Adds one CharacterInfo per nonblank, non-"#" line of userlist.dat; without the file the list
    ''' stays unchanged.
    ''' </summary>
    Public Sub loadUserName()
        Dim cReader As IO.StreamReader
        Dim data As String
        Dim sjis As System.Text.Encoding =
            System.Text.Encoding.GetEncoding("shift_jis")
        Dim UniCode As System.Text.Encoding = System.Text.Encoding.Unicode
        Dim wBin() As Byte = {}
        Dim wStr As String
        Dim wFPass = sFpass & "userlist.dat"
        If IO.File.Exists(wFPass) Then
            cReader = New IO.StreamReader(wFPass, System.Text.Encoding.GetEncoding("shift_jis"))
            Me.LB_Charname.ResetText()
            Do While cReader.Peek <> -1
                wStr = cReader.ReadLine
                wBin = sjis.GetBytes(wStr)
                data = UniCode.GetString(System.Text.Encoding.Convert(sjis, UniCode, wBin))
                If data <> "" AndAlso (data.Substring(0, 1) <> "#" And data <> vbCrLf) Then
                    Me.LB_Charname.Items.Add(New CharacterInfo(data))
                End If
            Loop
            cReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes each character as group, tab, name on its own line, overwriting userlist.dat; entries
    ''' with an empty name are dropped.
    ''' </summary>
    Public Sub saveUserName()
        Dim wFPass As String = sFpass & "userlist.dat"
        Dim Nstr As String = ""
        For Each charInfo As CharacterInfo In Me.LB_Charname.Items
            If charInfo.CharacterName = "" Then Continue For
            Nstr = Nstr & charInfo.GroupName & vbTab & charInfo.CharacterName & vbCrLf
        Next

        Dim cWriter As New IO.StreamWriter(wFPass, False,
            System.Text.Encoding.GetEncoding("shift_jis"))
        cWriter.Write(Nstr)
        cWriter.Close()

    End Sub


    ''' <summary>
    ''' Loads traplist.txt into a Hashtable and passes it to the trap window; any failure shows a
    ''' message and ends the program.
    ''' </summary>
    Private Sub loadTraps()
        Dim traplist As New Hashtable()
        Try
            Call hashtable_extend.Load(traplist, sFpass & "traplist.txt")
            wCALFO.SetTraps(traplist)
        Catch
            MsgBox("Trap ファイル異常(101)")
            End
        End Try
    End Sub

    ''' <summary>
    ''' Load order matters: sFpass is set first, the ini is loaded before anything reads MeOpt,
    ''' positions are clamped before they are applied, and the item list is bound to the grid before
    ''' its columns are styled by name.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.AppName

        PB1.Image = My.Resources.CAnalyze_Grn24.ToBitmap()

        sFpass = System.IO.Directory.GetCurrentDirectory() & "\"
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ' isWatch is still False here, so the timer starts off; check_watch turns it on once a
        ' watching window is opened.
        Timer1.Enabled = isWatch


        ' Only "debug" is known; any other argument shows a message and is otherwise ignored.
        For Each arg As String In My.Application.CommandLineArgs
            'コマンドライン引数を判定、格納
            checkArgs(arg)
        Next arg
        Me.LCredit.Text = getVertext()

        LBL_ExistNewver.Text = ""

        ' A broken ini, or a template without VER_INIT, throws inside LoadMyOpt; the program then
        ' shows a message and ends.
        Try
            Call LoadMyOpt()
        Catch
            MsgBox("iniファイル異常(101)")
            End
        End Try

        ' Must run before Location is set, so an off-screen MY_X or MY_Y is pulled back into the
        ' working area first.
        CheckWinPos()
        Me.Location = New System.Drawing.Point(MeOpt.GetInt("MY_X"), MeOpt.GetInt("MY_Y"))

        Me.CB_Server.SelectedIndex = MeOpt.GetInt("SERVER_ID")

        Me.LChat.Text = MeOpt.GetString("T_PATH")
        ' Setting Checked raises CB_Rename_CheckedChanged when the value changes, which stores and
        ' saves LOG_RENAME at once.
        Me.CB_Rename.Checked = (MeOpt.GetInt("LOG_RENAME") <> 0)
        Me.L_DataVer.Text = "アイテムリスト：Ver." & MeOpt.GetString("VER_ITEM") & vbCrLf &
            vbCrLf & "接尾語リスト：Ver." & MeOpt.GetString("VER_BOTTOM")

        Me.L_DataVer2.Text = "クエストリスト：Ver." & MeOpt.GetString("VER_QUESTLIST") & vbCrLf &
            vbCrLf & "MVPリスト：Ver. " & MeOpt.GetString("VER_MVPLIST")

        ' CUT_MODE "0", "1" and "2" each select one radio button; any other value leaves all three
        ' cleared.
        Me.RB_Wear.Checked = (MeOpt.GetString("CUT_MODE") = "0")
        Me.RB_4char.Checked = (MeOpt.GetString("CUT_MODE") = "1")
        Me.RB_cuttext.Checked = (MeOpt.GetString("CUT_MODE") = "2")
        Me.CB_cut_save.Checked = (MeOpt.GetString("CUT_SAVE") = "1")

        Call LoadItem()

        Me.ItemList.RowHeadersWidth = 20

        ' Binding builds the grid columns from the RoItems data, so the column names used below
        ' must match it.
        Me.ItemList.DataSource = RoItems

        Me.ItemList.Columns.Item("id").Width = 50
        Me.ItemList.Columns.Item("id").HeaderText = "ID"
        Me.ItemList.Columns.Item("id").DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight

        Me.ItemList.Columns.Item("name").Width = 120
        Me.ItemList.Columns.Item("name").HeaderText = "名称"

        Me.ItemList.Columns.Item("weight").Width = 40
        Me.ItemList.Columns.Item("weight").HeaderText = "重量"

        Me.ItemList.Columns.Item("sale").Width = 60
        Me.ItemList.Columns.Item("sale").HeaderText = "売価 (OC:0)"
        Me.ItemList.Columns.Item("sale").DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight


        ItemList.Columns("OC10").Width = 60
        ItemList.Columns("OC10").HeaderText = "売価 (OC:10)"
        ItemList.Columns("OC10").DefaultCellStyle.Alignment =
            DataGridViewContentAlignment.MiddleRight

        Me.ItemList.Columns.Item("text").Width = 130
        Me.ItemList.Columns.Item("text").HeaderText = "任意入力"

        Try
            Call loadBText()
        Catch
            MsgBox("接尾ファイル異常(103)")
            End
        End Try


        ' Setting the text raises TB_cutText_TextChanged, which maps the name back to an ID and
        ' stores it under CUT_ITEMID.
        Me.TB_cutText.Text = RoItems.GetName(MeOpt.GetInt("CUT_ITEMID"))

        Try
            Call loadUserName()
        Catch
            MsgBox("ユーザ名ファイル異常(104)")
            End
        End Try

        Call loadTraps()


        ' These folders hold the daily history logs, map data with its halloween subfolder, and
        ' quest counts that the logging methods below write into.
        If Not IO.Directory.Exists(sFpass & "history") Then
            IO.Directory.CreateDirectory("history")
        End If

        If Not IO.Directory.Exists(sFpass & "mapinfo") Then
            IO.Directory.CreateDirectory("mapinfo")
        End If
        If Not IO.Directory.Exists(sFpass & "mapinfo\halloween") Then
            IO.Directory.CreateDirectory(sFpass & "mapinfo\halloween")
        End If

        If Not IO.Directory.Exists(sFpass & "questcount") Then
            IO.Directory.CreateDirectory("questcount")
        End If


        'MVP情報
        Me.MVPlist = New cOpt
        ' Seeds mvplist.dat from the embedded resource on first run, the same way the other list
        ' files are seeded.
        If Not IO.File.Exists(sFpass & "mvplist.dat") Then
            Dim MvpTxt As String = My.Resources.mvplist
            Dim cWriter2 As New IO.StreamWriter(sFpass & "mvplist.dat", False,
                System.Text.Encoding.GetEncoding("shift_jis"))
            cWriter2.Write(MvpTxt)
            cWriter2.Close()
        End If
        Me.MVPlist.LoadOpt(sFpass & "mvplist.dat")

        ' The main window starts hidden; the tray icon's double-click and the settings menu show
        ' it again.
        Me.Visible = False

        ' The map overlay is shown at once as a borderless, half-transparent window with its saved
        ' size and position.
        wMap.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        wMap.Opacity = 0.5
        wMap.showmode(True)
        wMap.Show()
        wMap.Width = MeOpt.GetInt("MW_W")
        wMap.Height = MeOpt.GetInt("MW_H")
        wMap.Location = New System.Drawing.Point(MeOpt.GetInt("MW_X"), MeOpt.GetInt("MW_Y"))

        wMap.ShowInTaskbar = False
        
        ' The kill count options are restored before its target list is loaded from counttgt.dat.
        If MeOpt.GetBoolean("KCW_AUTOLOG") Then
            Me.wKCount.CB_Autolog.Checked = True
        Else
            Me.wKCount.CB_Autolog.Checked = False
        End If
        Call LoadCtarget()
        ' KCW_AUTOLOG_ALL "0", "1" and "2" each select one of the three kill count radio buttons.
        Me.wKCount.RB_Listed.Checked = (MeOpt.GetString("KCW_AUTOLOG_ALL") = "0")
        Me.wKCount.RB_countAll.Checked = (MeOpt.GetString("KCW_AUTOLOG_ALL") = "1")
        Me.wKCount.RB_Count1.Checked = (MeOpt.GetString("KCW_AUTOLOG_ALL") = "2")
        Me.wQuest.CB_ShiftDayly.Checked = (MeOpt.GetString("QC_SHIFT_DAILY") = "1")
        Me.wQuest.CB_shiftWeekly.Checked = (MeOpt.GetString("QC_SHIFT_WEEKLY") = "1")

        curCharaname = ""

    End Sub

    ''' <summary>
    ''' Unless eflg is set, closing is cancelled and the window only hides; otherwise the timer
    ''' stops and every setting is saved before the form goes away.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' A Windows shutdown must not be cancelled, so it is treated like the end menu.
        If e.CloseReason = CloseReason.WindowsShutDown Then
            eflg = True
        End If

        If Not eflg Then
            Me.Visible = False
            e.Cancel = True
            Exit Sub
        End If

        Me.Timer1.Stop()
        Me.Timer1.Enabled = False

        Me.Timer1.Dispose()

        Me.questresetcheck = False

        MeOpt.SetRow("MY_X", Me.Location.X.ToString)
        MeOpt.SetRow("MY_Y", Me.Location.Y.ToString)

        MeOpt.SetRow("SERVER_ID", Me.CB_Server.SelectedIndex.ToString)

        ' Each subwindow's position and size are saved only while its checkbox is on; otherwise
        ' the earlier values in the ini stay.
        If Me.CB_CALFO.Checked Then
            Me.MeOpt.SetRow("WC_X", Me.wCALFO.Location.X.ToString)
            Me.MeOpt.SetRow("WC_Y", Me.wCALFO.Location.Y.ToString)
            Me.MeOpt.SetRow("WC_W", Me.wCALFO.Width.ToString)
            Me.MeOpt.SetRow("WC_H", Me.wCALFO.Height.ToString)
        End If

        If Me.CB_CheckItem.Checked Then
            Me.MeOpt.SetRow("IC_X", Me.wSItem.Location.X.ToString)
            Me.MeOpt.SetRow("IC_Y", Me.wSItem.Location.Y.ToString)
            Me.MeOpt.SetRow("IC_W", Me.wSItem.Width.ToString)
            Me.MeOpt.SetRow("IC_H", Me.wSItem.Height.ToString)
        End If

        If Me.CB_KCount.Checked Then
            Me.MeOpt.SetRow("KCW_X", Me.wKCount.Location.X.ToString)
            Me.MeOpt.SetRow("KCW_Y", Me.wKCount.Location.Y.ToString)
            Me.MeOpt.SetRow("KCW_W", Me.wKCount.Width.ToString)
            Me.MeOpt.SetRow("KCW_H", Me.wKCount.Height.ToString)

        End If

        If Me.CB_Quest.Checked Then
            Me.MeOpt.SetRow("WQ_X", Me.wQuest.Location.X.ToString)
            Me.MeOpt.SetRow("WQ_Y", Me.wQuest.Location.Y.ToString)
            Me.MeOpt.SetRow("WQ_W", Me.wQuest.Width.ToString)
            Me.MeOpt.SetRow("WQ_H", Me.wQuest.Height.ToString)
        End If

        If RB_Wear.Checked Then MeOpt.SetRow("CUT_MODE", "0")
        If RB_4char.Checked Then MeOpt.SetRow("CUT_MODE", "1")
        If RB_cuttext.Checked Then MeOpt.SetRow("CUT_MODE", "2")

        ' An item name that is not in the list gives an empty ID, which is stored as "0".
        Dim itemID = RoItems.GetIdbyName(Me.TB_cutText.Text)
        If itemID = "" Then itemID = "0"
        MeOpt.SetRow("CUT_ITEMID", itemID)

        If CB_cut_save.Checked Then
            MeOpt.SetRow("CUT_SAVE", "1")
        Else
            MeOpt.SetRow("CUT_SAVE", "0")
        End If

        ' Clearing the icon before Dispose takes it out of the tray at once.
        Notify.Icon = Nothing
        Notify.Dispose()

        ' The map's position and size are read while the window is still open, before Close.
        MeOpt.SetRow("MW_X", Me.wMap.Location.X.ToString)
        MeOpt.SetRow("MW_Y", Me.wMap.Location.Y.ToString)
        MeOpt.SetRow("MW_W", Me.wMap.Width.ToString)
        MeOpt.SetRow("MW_H", Me.wMap.Height.ToString)

        wMap.Close()

        MeOpt.SetRow("MW_W", Me.wMap.Width.ToString)

        If Me.wKCount.CB_Autolog.Checked Then
            MeOpt.SetRow("KCW_AUTOLOG", "1")
        Else
            MeOpt.SetRow("KCW_AUTOLOG", "0")
        End If

        If wKCount.RB_Listed.Checked Then MeOpt.SetRow("KCW_AUTOLOG_ALL", "0")
        If wKCount.RB_countAll.Checked Then MeOpt.SetRow("KCW_AUTOLOG_ALL", "1")
        If wKCount.RB_Count1.Checked Then MeOpt.SetRow("KCW_AUTOLOG_ALL", "2")


        If Me.wQuest.CB_ShiftDayly.Checked Then
            MeOpt.SetRow("QC_SHIFT_DAILY", "1")
        Else
            MeOpt.SetRow("QC_SHIFT_DAILY", "0")
        End If

        If Me.wQuest.CB_shiftWeekly.Checked Then
            MeOpt.SetRow("QC_SHIFT_WEEKLY", "1")
        Else
            MeOpt.SetRow("QC_SHIFT_WEEKLY", "0")
        End If

        ' Every SetRow above only changes MeOpt in memory; this single write puts them all in the
        ' ini.
        MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".ini")

        Call saveUserName()

        Call SaveCtarget()


    End Sub

    Private Function getVertext()
        Dim verInfo As System.Diagnostics.FileVersionInfo _
            = System.Diagnostics.FileVersionInfo.GetVersionInfo _
                (System.Reflection.Assembly.GetExecutingAssembly _
                    ().Location)

        Return "Ver." & verInfo.ProductVersion & vbCrLf &
            "Taro Yamada " &
            verInfo.LegalCopyright
    End Function

    ''' <summary>
    ''' Copies the embedded ini template on first run; when the user's VER_INIT is lower than the
    ''' template's, the template is loaded first and the user's ini after it into cleared settings,
    ''' VER_INIT is raised and the result replaces the ini.
    ''' </summary>
    Private Sub LoadMyOpt()
        Dim rIniVer As Text.RegularExpressions.Regex =
            New Text.RegularExpressions.Regex(
                "VER_INIT[ ]*=[ ]*[0-9]+",
                System.Text.RegularExpressions.RegexOptions.Singleline)

        Dim IniTxt = My.Resources.inifile
        ' Groups(0) is the whole match, such as "VER_INIT = 5"; splitting at "=" gives " 5", which
        ' Integer.Parse reads as 5. With no VER_INIT in the template, the split has no second
        ' element and the exception reaches Form1_Load.
        Dim curVer As Integer = Integer.Parse(Split(rIniVer.Match(IniTxt).Groups(0).Value, "=")(1))
        If Not IO.File.Exists(sFpass & My.Resources.AppName & ".ini") Then
            Dim cWriter2 As New IO.StreamWriter(sFpass & My.Resources.AppName & ".ini", False,
                System.Text.Encoding.GetEncoding("shift_jis"))
            cWriter2.Write(IniTxt)
            cWriter2.Close()
        End If


        MeOpt.LoadOpt(sFpass & My.Resources.AppName & ".ini")
        If MeOpt.GetInt("VER_INIT") < curVer Then
            Dim cWriter2 As New IO.StreamWriter(sFpass & My.Resources.AppName & ".tmp", False,
                System.Text.Encoding.GetEncoding("shift_jis"))

            cWriter2.Write(IniTxt)
            cWriter2.Close()

            MeOpt.Clear()
            MeOpt.LoadOpt(sFpass & My.Resources.AppName & ".tmp")
            MeOpt.LoadOpt(sFpass & My.Resources.AppName & ".ini")
            MeOpt.SetRow("VER_INIT", curVer)
            MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".tmp")
            ' File.Move does not overwrite an existing file, so the old ini is deleted first.
            IO.File.Delete(sFpass & My.Resources.AppName & ".ini")
            IO.File.Move(sFpass & My.Resources.AppName & ".tmp", sFpass & My.Resources.AppName & ".ini")

        End If
    End Sub

    ''' <summary>
    ''' Handles one command-line argument: "debug" sets debug mode and shows the debug checkbox.
    ''' </summary>
    Private Sub checkArgs(arg As String)
        Select Case arg
            Case "debug"
                DebugMode = True
                MsgBox("Debug Mode.")
                Me.CheckBox1.Visible = True
            Case Else
                MsgBox("Unknown Arg[" & arg & "]")
        End Select
    End Sub

    ''' <summary>
    ''' Clamps the saved X and Y of the main, trap and item search windows to the working area, from
    ''' 0 up to its size minus the window's size; for example, with a width of 1920 and a 300-wide
    ''' window, a saved X of 1800 becomes 1620.
    ''' </summary>
    Private Sub CheckWinPos()
        Dim h As Integer = System.Windows.Forms.Screen.GetWorkingArea(Me).Height
        Dim w As Integer = System.Windows.Forms.Screen.GetWorkingArea(Me).Width
        Dim SP As Boolean = False


        'Each Windows
        Const WinNum As Integer = 3
        Dim wPrefix(WinNum) As String
        Dim wW(WinNum) As Integer
        Dim wH(WinNum) As Integer

        'MainWindow
        wPrefix(0) = "MY_"
        wW(0) = Me.Width
        wH(0) = Me.Height

        'CALFO
        wPrefix(1) = "WC_"
        wW(1) = wCALFO.Width
        wH(1) = wCALFO.Height

        'CheckItem
        wPrefix(2) = "IC_"
        wW(2) = wSItem.Width
        wH(2) = wSItem.Height

        ' The loop covers indices 0 to 2, the three windows filled in above.
        For i = 0 To (WinNum - 1)
            If MeOpt.GetInt(wPrefix(i) & "X") < 0 Then
                SP = True
                MeOpt.SetRow(wPrefix(i) & "X", "0")
            End If

            If MeOpt.GetInt(wPrefix(i) & "Y") < 0 Then
                SP = True
                MeOpt.SetRow(wPrefix(i) & "Y", "0")
            End If

            If MeOpt.GetInt(wPrefix(i) & "X") > (w - wW(i)) Then
                SP = True
                MeOpt.SetRow(wPrefix(i) & "X", (w - wW(i)).ToString)
            End If
            If MeOpt.GetInt(wPrefix(i) & "Y") > (h - wH(i)) Then
                SP = True
                MeOpt.SetRow(wPrefix(i) & "Y", (h - wH(i)).ToString)
            End If
        Next

        ' The ini is rewritten only when at least one value was moved.
        If SP Then MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".ini")

    End Sub

    ''' <summary>
    ''' Starts or stops the timer and switches the tray icon between green and red, depending on
    ''' whether any watching window is open.
    ''' </summary>
    Private Sub check_watch()
        If Me.isNeedWatch() Then
            Me.isWatch = True
            Me.Timer1.Enabled = True
            Me.Notify.Icon() = My.Resources.CAnalyze_Grn24
        Else
            Me.isWatch = False
            Me.Timer1.Enabled = False
            Me.Notify.Icon() = My.Resources.CAnalyze_Red24
        End If

    End Sub

    ''' <summary>
    ''' True when at least one of the five watch checkboxes is on.
    ''' </summary>
    Private Function isNeedWatch()
        Return Me.CB_CheckItem.Checked Or
            CB_CALFO.Checked Or
            CB_Map.Checked Or
            CB_KCount.Checked Or
            CB_Quest.Checked
    End Function

    ''' <summary>
    ''' A tick either reads the log, when the file exists, or hands out updates, when it does not;
    ''' because reading removes the file, reads and updates take turns on successive ticks. Each
    ''' update pauses the timer, so a slow update is not run again by the next tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If IO.File.Exists(MeOpt.GetString("T_PATH")) Then
            Me.GetChattext()
        Else
            ' The trap and item search windows are asked on every tick; the map is asked only
            ' while its box is on, and kill count and quest ask their boxes only after
            ' isNeedUpdate.
            If wCALFO IsNot Nothing Then
                If wCALFO.isNeedUpdate(lastChat) Then
                    Me.Timer1.Enabled = False
                    wCALFO.execUpdate(lastChat)
                    Me.Timer1.Enabled = isWatch
                End If
            End If

            ' wSItem is Nothing after SearchItem_Close, hence the check.
            If wSItem IsNot Nothing Then
                If wSItem.isNeedUpdate(lastChat) Then
                    Me.Timer1.Enabled = False
                    wSItem.setData(lastChat)
                    Me.Timer1.Enabled = isWatch
                End If
            End If

            If Me.CB_Map.Checked Then
                If wMap.isNeedUpdate(lastChat) Then
                    Me.Timer1.Enabled = False
                    wMap.setData(lastChat)
                    Me.Timer1.Enabled = isWatch
                End If
            End If

            If wKCount IsNot Nothing Then
                If wKCount.isNeedUpdate(lastChat) Then
                    If Me.CB_KCount.Checked Then
                        Me.Timer1.Enabled = False
                        wKCount.execUpdate(lastChat)
                        Me.Timer1.Enabled = isWatch
                    End If
                End If
            End If

            ' The quest reset check runs only on ticks with no quest update due. For example, a
            ' tick at 4:30 sets the flag and one at 5:10 refreshes the list; on Tuesday, 11:xx
            ' sets it and 12:xx refreshes.
            If wQuest IsNot Nothing Then
                If wQuest.isNeedUpdate(lastChat) Then
                    If Me.CB_Quest.Checked Then
                        Me.Timer1.Enabled = False
                        wQuest.execUpdate(lastChat)
                        Me.Timer1.Enabled = isWatch
                    End If
                Else
                    'クエストを開放する。
                    If Me.questresetcheck Then
                        'クエストを開放フラグあり
                        If Today.DayOfWeek = DayOfWeek.Tuesday And Now.Hour() = 12 Then
                            Me.questresetcheck = False
                            wQuest.refreshQuestlist()
                        ElseIf Now.Hour() = 5 Then
                            Me.questresetcheck = False
                            wQuest.refreshQuestlist()
                        End If
                    Else
                        'クエストを開放待機中
                        If Today.DayOfWeek = DayOfWeek.Tuesday And Now.Hour() = 11 Then
                            Me.questresetcheck = True
                        ElseIf Now.Hour() = 4 Then
                            Me.questresetcheck = True
                        End If
                    End If

                End If
            End If

            ' Runs a full collection on every tick that finds no log file.
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
        End If

    End Sub

    ''' <summary>
    ''' Reads the whole log into Readbuf, which also raises Readbuf_TextChanged, then finds the
    ''' first line whose sender is a registered character and takes that as the current character.
    ''' An empty file is just removed without being read.
    ''' </summary>
    Public Sub GetChattext()
        Dim data = ""
        Dim cf As New System.IO.FileInfo(MeOpt.GetString("T_PATH"))

        If cf.Length = 0 Then
            Me.ResetSourcefile(MeOpt.GetString("T_PATH"))
            Exit Sub
        End If

        Me.Timer1.Enabled = False
        ' lastChat is stamped before reading, so it is set even if the read below fails.
        lastChat = DateTime.Now

        Try
            ' Cleared on each read, so it names only a character found in this log and stays empty
            ' when none is found.
            curCharaname = ""

            Dim cReader As New System.IO.StreamReader(
                MeOpt.GetString("T_PATH"),
                System.Text.Encoding.GetEncoding("shift_jis"))
            Me.Readbuf.Text = cReader.ReadToEnd()

            cReader.Close()

            Dim sReader As New System.IO.StringReader(Me.Readbuf.Text)

            Dim m As System.Text.RegularExpressions.Match

            Do While sReader.Peek > -1
                data = sReader.ReadLine()

                'キャラ名を入れる
                If curCharaname = "" Then
                    m = rCurChara.Match(data)
                    If m.Success = True Then
                        If CharacterInfo.ContainsName(LB_Charname, m.Groups("charname").Value) Then
                            curCharaname = m.Groups("charname").Value
                            Exit Do
                        End If
                    End If
                End If
            Loop

            ' Removing the file lets the next tick take the update branch instead of reading
            ' again.
            Me.ResetSourcefile(MeOpt.GetString("T_PATH"))
            Me.Timer1.Enabled = isWatch

        Catch ex As Exception
            ' The next tick tries again, for example once the game has let go of the file.
            Me.Timer1.Enabled = isWatch
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the log, or, when renaming is on, moves it to the same name with "_" and a time
    ''' stamp before the extension, such as "log.txt" to "log_&lt;yyMMdd_hhmmss_fff&gt;.txt".
    ''' </summary>
    Private Sub ResetSourcefile(tgt As String)
        Dim bflg As Boolean = True
        Dim cnt As Integer = 0
        Dim timestr As String

        If Me.CB_Rename.Checked Then
            ' "hh" is the 12-hour clock, so morning and evening times give the same digits.
            timestr = DateTime.Now().ToString("yyMMdd_hhmmss_fff")

            Do While bflg
                Try
                    ' Cutting four characters assumes a three-letter extension after the dot.
                    IO.File.Move(tgt, tgt.Substring(0, tgt.Length - 4) & "_" & timestr & ".txt")
                    bflg = False
                Catch ex As Exception
                    System.Threading.Thread.Sleep(100)
                    cnt = cnt + 1
                    ' A failed move waits 100 ms and tries again; after the eleventh failure cnt
                    ' is 11 and the loop stops, leaving the file in place.
                    If cnt > 10 Then
                        bflg = False
                    End If
                End Try
            Loop

        Else
            IO.File.Delete(tgt)

        End If

    End Sub

    ''' <summary>
    ''' Moves every file directly inside the "Chat" folder of T_PATH into a dated backup folder
    ''' below it, replacing files of the same name; without "Chat\" in the path nothing happens.
    ''' </summary>
    Private Sub BackupChatfile()
        Dim backupDir As String
        Dim basedirectory As String = MeOpt.GetString("T_PATH")

        Dim pi As Integer = basedirectory.IndexOf("Chat\")
        If pi < 0 Then Exit Sub
        ' pi + 4 keeps "Chat" but not the backslash; for example, "D:\Game\Chat\log.txt" gives
        ' "D:\Game\Chat" and the backup folder "D:\Game\Chat\backup" plus yyyyMMdd.
        basedirectory = basedirectory.Substring(0, pi + 4)
        backupDir = basedirectory & "\backup" & DateTime.Now().ToString("yyyyMMdd")

        If Not IO.Directory.Exists(backupDir) Then IO.Directory.CreateDirectory(backupDir)

        For Each tgt As String In IO.Directory.EnumerateFiles(basedirectory)
            Dim dist As String = tgt.Replace(basedirectory, backupDir)
            If IO.File.Exists(dist) Then IO.File.Delete(dist)

            IO.File.Move(tgt, dist)

        Next

    End Sub
    ''' <summary>
    ''' Shows the debug item window, building a new one when the old one can no longer be shown.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If sender.Checked Then
            Try
                Me.wItem.setData()
                Me.wItem.Show()
            Catch ex As Exception
                wItem = New ItemMan
                Me.wItem.setData()
                Me.wItem.Show()
            End Try
        Else
            Me.wItem.Hide()
        End If
    End Sub

    ''' <summary>
    ''' LOG_RENAME is saved as soon as the box changes, not only at exit.
    ''' </summary>
    Private Sub CB_Rename_CheckedChanged(sender As Object, e As EventArgs) Handles CB_Rename.CheckedChanged
        Dim Rename As Integer = 0
        If CB_Rename.Checked Then Rename = 1
        MeOpt.SetRow("LOG_RENAME", Rename.ToString)
        MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".ini")
    End Sub

    ''' <summary>
    ''' Stores and saves the path only when the dialog returns OK.
    ''' </summary>
    Private Sub BTN_SetChat_Click(sender As Object, e As EventArgs) Handles BTN_SetChat.Click
        Dim path = New PathDialog(MeOpt.GetString("T_PATH"))
        path.StartPosition =
            System.Windows.Forms.FormStartPosition.CenterParent
        If path.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.LChat.Text = path.tgtpath
            MeOpt.SetRow("T_PATH", Me.LChat.Text)
            MeOpt.SaveOpt(sFpass & My.Resources.AppName & ".ini")
        End If
        path.Dispose()
    End Sub

    ''' <summary>
    ''' Showing the map manager creates it when it does not exist yet, then ties the map overlay to
    ''' it.
    ''' </summary>
    Private Sub CB_Map_CheckedChanged(sender As Object, e As EventArgs) Handles CB_Map.CheckedChanged
        If sender.Checked Then

            Try
                wMapManager.Show()
            Catch ex As Exception
                wMapManager = New MapMan
                wMapManager.Show()
            End Try

            wMap.setParent(wMapManager)
            M_Map.Checked = True
        Else
            ' Without a manager the box is turned back on; that runs this handler again, which
            ' creates one, so the box cannot be cleared while no manager exists.
            If wMapManager Is Nothing Then
                sender.checked() = True
                wMap.setParent(wMapManager)
            Else
                wMapManager.Hide()
                M_Map.Checked = False
            End If
        End If

        Call check_watch()

    End Sub

    ''' <summary>
    ''' Clears the box while wMapManager is still set, so the handler hides the manager instead of
    ''' turning the box back on, and only then drops the field.
    ''' </summary>
    Public Sub MapMan_Close()
        Me.CB_Map.Checked = False
        wMapManager = Nothing
    End Sub

    ''' <summary>
    ''' Shows the kill count window, creating a new one when Show fails on the old one.
    ''' </summary>
    Private Sub CB_KCount_CheckedChanged(sender As Object, e As EventArgs) Handles CB_KCount.CheckedChanged
        If sender.Checked Then
            Try
                Me.wKCount.Show()
            Catch ex As Exception
                wKCount = New KillCount()
                Me.wKCount.Show()
            End Try
            M_KCount.Checked = True
        Else
            Me.wKCount.Hide()
            M_KCount.Checked = False
        End If
        Call check_watch()

    End Sub

    ''' <summary>
    ''' Clearing the box runs CB_KCount_CheckedChanged, which hides the window and updates the watch
    ''' state.
    ''' </summary>
    Public Sub KillCount_Close()
        Me.CB_KCount.Checked = False
        Me.M_KCount.Checked = False
    End Sub

    ''' <summary>
    ''' A newly created trap window has no traps yet, so loadTraps fills it before it is shown.
    ''' </summary>
    Private Sub CB_CALFO_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CB_CALFO.CheckedChanged
        If sender.Checked Then
            Try
                wCALFO.Show()
            Catch ex As Exception
                wCALFO = New CALFO()
                loadTraps()
                wCALFO.Show()
            End Try

            M_CALFO.Checked = True
        Else
            wCALFO.Hide()
            M_CALFO.Checked = False
        End If
        Call check_watch()

    End Sub

    Public Sub CALFO_Close()
        Me.CB_CALFO.Checked = False
        Me.M_CALFO.Checked = False
    End Sub

    ''' <summary>
    ''' setData with lastChat runs before Show, so the window opens with the current log data.
    ''' </summary>
    Private Sub CB_CheckItem_CheckedChanged(sender As Object, e As EventArgs) Handles CB_CheckItem.CheckedChanged
        If sender.Checked Then
            Try
                wSItem.setData(lastChat)
                wSItem.Show()
            Catch ex As Exception
                wSItem = New SearchItem()
                wSItem.setData(lastChat)
                wSItem.Show()
            End Try

            M_Item.Checked = True
        Else
            wSItem.Hide()
            M_Item.Checked = False
        End If
        Call check_watch()

    End Sub

    ''' <summary>
    ''' The box is cleared before the field is set to Nothing, so its handler can still hide the
    ''' window.
    ''' </summary>
    Public Sub SearchItem_Close()
        Me.CB_CheckItem.Checked = False
        Me.M_Item.Checked = False
        wSItem = Nothing

    End Sub


    ''' <summary>
    ''' Shows the quest window, creating a new one when Show fails on the old one.
    ''' </summary>
    Private Sub CB_Quest_CheckedChanged(sender As Object, e As EventArgs) Handles CB_Quest.CheckedChanged
        If sender.Checked Then
            Try
                wQuest.Show()
            Catch ex As Exception
                wQuest = New Questlimit()
                wQuest.Show()

            End Try
            M_Quest.Checked = True
        Else
            wQuest.Hide()
            M_Quest.Checked = False
        End If
        Call check_watch()

    End Sub

    Public Sub Questlimit_Close()
        Me.CB_Quest.Checked = False
        Me.M_Quest.Checked = False

    End Sub

    ''' <summary>
    ''' Double-clicking the tray icon shows the hidden main window.
    ''' </summary>
    Private Sub Notify_MouseDoubleClick(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Notify.MouseDoubleClick
        Me.Visible = True

    End Sub

    ''' <summary>
    ''' Each menu item toggles its matching checkbox; the checkbox handler opens or hides the window
    ''' and runs check_watch.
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

    Private Sub M_KCount_Click(sender As Object, e As EventArgs) Handles M_KCount.Click
        If CB_KCount.Checked Then
            CB_KCount.Checked = False
            M_KCount.Checked = False
        Else
            CB_KCount.Checked = True
            M_KCount.Checked = True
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

    Private Sub M_Map_Click(sender As Object, e As EventArgs) Handles M_Map.Click
        If CB_Map.Checked Then
            CB_Map.Checked = False
            M_Map.Checked = False
        Else
            CB_Map.Checked = True
            M_Map.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Setting eflg first makes FormClosing save and really close instead of hiding.
    ''' </summary>
    Private Sub M_End_Click(sender As Object, e As EventArgs) Handles M_End.Click
        eflg = True
        Me.Close()
    End Sub

    Private Sub M_Quest_Click(sender As Object, e As EventArgs) Handles M_Quest.Click
        If CB_Quest.Checked Then
            CB_Quest.Checked = False
            M_Quest.Checked = False
        Else
            CB_Quest.Checked = True
            M_Quest.Checked = True
        End If
    End Sub

    Private Sub BTN_SItem_Click(sender As Object, e As EventArgs) Handles BTN_SItem.Click
        SaveItem()
    End Sub
    ''' <summary>
    ''' Finds the next (d True) or previous grid row whose ID (numeric search text) or name (any
    ''' other text) matches the search text as a regular expression, selects it and scrolls to it.
    ''' </summary>
    Private Sub search(d As Boolean)
        Dim i As Integer
        Dim iCol As Integer = 1
        Dim bflg As Boolean = False

        If IsNumeric(TB_Starget.Text) Then iCol = 0


        bflg = False
        Try
            ' Forward runs from sPos + 1 to the second-to-last row, backward from sPos - 1 to 0;
            ' for example, sPos 5 forward in 100 rows checks rows 6 to 98.
            For i = If(d, sPos + 1, sPos - 1) To _
                If(d, Me.ItemList.Rows.Count - 2, 0) Step _
                If(d, 1, -1)

                If System.Text.RegularExpressions.Regex.IsMatch(
                    Me.ItemList.Rows(i).Cells(iCol).Value.ToString,
                    Me.TB_Starget.Text) Then

                    bflg = True
                    Exit For

                End If

            Next i
        Catch ex As ArgumentException
            ' A text that is no regular expression, such as "[", matches nothing.
        End Try

        If bflg Then
            Me.ItemList.ClearSelection()
            Me.ItemList.Rows(i).Selected = True
            sPos = i

            ' A hit past row 4 is shown with three rows above it, such as row 10 with row 7 at the
            ' top.
            If i > 4 Then
                Me.ItemList.FirstDisplayedScrollingRowIndex = i - 3
            Else
                Me.ItemList.FirstDisplayedScrollingRowIndex = i
            End If
        Else
            ' No hit ends the search and sets sPos to 0, so the next forward search starts at row
            ' 1.
            MsgBox("リストの最後まで検索しました。")
            sPos = 0
        End If


    End Sub


    Private Sub BTN_SearchItem_Click(sender As Object, e As EventArgs) Handles BTN_SearchItem.Click
        Call search(True)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call search(False)
    End Sub

    ''' <summary>
    ''' Shift with Enter or F3 searches backward, Enter or F3 alone forward; SuppressKeyPress keeps
    ''' the key from reaching the text box.
    ''' </summary>
    Private Sub TB_Starget_KeyDown(sender As Object, e As KeyEventArgs) Handles TB_Starget.KeyDown
        If (e.Shift And e.KeyCode = Keys.Enter) Or (e.Shift And e.KeyCode = Keys.F3) Then
            search(False)
            e.SuppressKeyPress = True
        Else
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.F3 Then
                search(True)
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies itemlist.dat to itemlist.txt with its first line replaced by "#itemlist=" and
    ''' VER_ITEM + 1, and writes the same number to ver_item.txt; VER_ITEM 7 gives 8 in both. MeOpt
    ''' itself is not changed.
    ''' </summary>
    Public Sub createServerItemlist()
        Dim sReader As New IO.StreamReader(sFpass & "itemlist.dat",
            System.Text.Encoding.GetEncoding("shift_jis"))
        Dim sWriter As New IO.StreamWriter(sFpass & "itemlist.txt", False,
            System.Text.Encoding.GetEncoding("shift_jis"))

        Dim sStr As String = ""
        sStr = sReader.ReadLine
        sWriter.Write("#itemlist=" & (MeOpt.GetInt("VER_ITEM") + 1).ToString & vbCrLf)

        Do While sReader.Peek > -1
            sStr = sReader.ReadLine
            sWriter.Write(sStr & vbCrLf)
        Loop

        sWriter.Close()
        sReader.Close()

        sWriter = New IO.StreamWriter(sFpass & "ver_item.txt", False,
            System.Text.Encoding.GetEncoding("shift_jis"))
        sWriter.Write("VER_ITEM=" & (MeOpt.GetInt("VER_ITEM") + 1).ToString)
        sWriter.Close()

    End Sub

    ''' <summary>
    ''' Appends one line to log.txt.
    ''' </summary>
    Public Sub Logging(s As String)
        Dim sWriter As New IO.StreamWriter(sFpass & "log.txt", True,
            System.Text.Encoding.GetEncoding("shift_jis"))
        sWriter.WriteLine(s)
        sWriter.Close()
    End Sub

    ''' <summary>
    ''' Overwrites a text file in mapinfo\halloween, named from the owner's group (or "A" for an
    ''' unregistered name), "_", a kind word chosen by mode (1, 0 or any other) and tgt; group B,
    ''' mode 1 and tgt "02_300" give "B_bear02_300.txt".
    ''' </summary>
    Public Sub LoggingHalloween(tgt As String, mode As Integer, otxt As String, oName As String)
        Dim wFpass = sFpass & "mapinfo\halloween\"
        Dim cl As String

        If mode = 1 Then
            cl = "bear"
        ElseIf mode = 0 Then
            cl = "rntn"
        Else
            cl = "what"
        End If

        If CharacterInfo.ContainsName(LB_Charname, oName) Then
            cl = CharacterInfo.GetGroupNameByName(LB_Charname, oName) & "_" & cl & tgt & ".txt"
        Else
            cl = "A_" & cl & tgt & ".txt"
        End If

        'キャラ名＋月＋日.txt
        'bear02_300.txt
        Dim sWriter As New IO.StreamWriter(wFpass & cl, False,
            System.Text.Encoding.GetEncoding("shift_jis"))
        sWriter.Write(otxt)
        sWriter.Close()

    End Sub

    ''' <summary>
    ''' Lists the halloween files that start with prefix, after GetMatchedFileNames has removed the
    ''' old ones.
    ''' </summary>
    Public Function GetFilelistHalloween(prefix As String) As List(Of String)
        Return GetMatchedFileNames(sFpass & "mapinfo\halloween\", prefix)
    End Function

    ''' <summary>
    ''' Returns the file names, without folders, of files named prefix, up to seven more characters
    ''' and ".txt"; files last written more than six months ago are deleted instead. A missing
    ''' folder or empty prefix gives an empty list, and an error returns the names gathered so far.
    ''' </summary>
    Public Function GetMatchedFileNames(folderPath As String, prefix As String) As List(Of String)
        Dim result As New List(Of String)

        If Not IO.Directory.Exists(folderPath) OrElse String.IsNullOrEmpty(prefix) Then
            Return result
        End If

        Dim pattern As String = $"{prefix}???????.txt"

        Try
            Dim files As String() = IO.Directory.GetFiles(folderPath, pattern)

            Dim sixMonthsAgo As DateTime = DateTime.Now.AddMonths(-6)

            For Each file As String In files
                If IO.File.GetLastWriteTime(file) < sixMonthsAgo Then
                    Try
                        IO.File.Delete(file)
                    Catch ex As Exception
                    End Try
                Else
                    result.Add(IO.Path.GetFileName(file))
                End If
            Next

        Catch ex As Exception
        End Try

        Return result
    End Function


    ''' <summary>
    ''' Starts the update chain with the application version file; the button stays disabled until
    ''' one of the chain's end points in Readbuf_TextChanged turns it back on.
    ''' </summary>
    Private Sub BTN_VerCheck_Click(sender As Object, e As EventArgs) Handles BTN_VerCheck.Click
        Me.BTN_VerCheck.Enabled = False
        updateResult = 0
        GetHtml("http://canalyze-updates.example/RO/canalyze/appver.txt")
    End Sub

    ''' <summary>
    ''' Each downloaded reply is recognised by how it starts, and each branch starts the next
    ''' download: app version, item version (item list), suffix version (suffix list, which ends the
    ''' chain), quest version (quest list), MVP version (MVP list). "#questlistver" and
    ''' "#mvplistver" must be tested before "#questlist" and "#mvplist", which are their prefixes.
    ''' </summary>
    Private Sub Readbuf_TextChanged(sender As Object, e As EventArgs) Handles Readbuf.TextChanged
        Dim serverVer As Integer
        Dim wStr As String
        If Me.Readbuf.Text.StartsWith("#appver") Then
            Dim m As Text.RegularExpressions.Match
            m = Me.rVer.Match(Me.Readbuf.Text)

            Dim verInfo As FileVersionInfo _
                = FileVersionInfo.GetVersionInfo _
                    (Assembly.GetExecutingAssembly _
                        ().Location)

            serverVer = verInfo.ProductMajorPart * 1000
            serverVer = serverVer + (verInfo.ProductMinorPart * 100)
            serverVer = serverVer + (verInfo.ProductBuildPart * 10)
            serverVer = serverVer + verInfo.ProductPrivatePart

            serverVer = Integer.Parse(m.Groups(1).Value) - serverVer
            If serverVer > 0 Then
                Me.LBL_ExistNewver.Text = "新Versionアプリ あり：Ver" & m.Groups(1).Value
            Else
                Me.LBL_ExistNewver.Text = ""
            End If

            GetHtml("http://canalyze-updates.example/RO/canalyze/ver_item.txt")

        ElseIf Me.Readbuf.Text.StartsWith("VER_ITEM") Then
            Dim m As Text.RegularExpressions.Match
            m = Me.rVer.Match(Me.Readbuf.Text)
            serverVer = Integer.Parse(m.Groups(1).Value)
            ' A newer server item list is downloaded; otherwise the chain goes straight to the
            ' suffix version check.
            If MeOpt.GetInt("VER_ITEM") < serverVer Then
                Call GetHtml("http://canalyze-updates.example/RO/canalyze/itemlist.txt")
            Else
                Call GetHtml("http://canalyze-updates.example/RO/canalyze/ver_bottom.txt")
            End If
        ElseIf Me.Readbuf.Text.StartsWith("VER_BOTTOM") Then
            Dim m As Text.RegularExpressions.Match
            m = Me.rVer.Match(Me.Readbuf.Text)
            serverVer = Integer.Parse(m.Groups(1).Value)
            If MeOpt.GetInt("VER_BOTTOM") < serverVer Then
                Call GetHtml("http://canalyze-updates.example/RO/canalyze/btext.txt")
            Else
                Call GetHtml("http://canalyze-updates.example/RO/canalyze/questlist_ver.txt")
            End If
        ElseIf Me.Readbuf.Text.StartsWith("#questlistver") Then
            Dim m As Text.RegularExpressions.Match
            m = Me.rVer.Match(Me.Readbuf.Text)
            serverVer = Integer.Parse(m.Groups(1).Value)
            If MeOpt.GetInt("VER_QUESTLIST") < serverVer Then
                Call GetHtml("http://canalyze-updates.example/RO/canalyze/questlist.txt")
            Else
                Call GetHtml("http://canalyze-updates.example/RO/canalyze/mvplist_ver.txt")
            End If
        ElseIf Me.Readbuf.Text.StartsWith("#mvplistver") Then
            Dim m As Text.RegularExpressions.Match
            m = Me.rVer.Match(Me.Readbuf.Text)
            serverVer = Integer.Parse(m.Groups(1).Value)
            If MeOpt.GetInt("VER_MVPLIST") < serverVer Then
                Call GetHtml("http://canalyze-updates.example/RO/canalyze/mvplist.txt")
            Else
                If updateResult = 1 Then
                    Dim tmsg As New TMsgBox("更新終了しました。再起動してください。", MsgBoxStyle.OkOnly)
                Else
                    Dim tmsg As New TMsgBox("最新バージョンです。", MsgBoxStyle.OkOnly)
                End If
                Me.BTN_VerCheck.Enabled = True

            End If

        ElseIf Me.Readbuf.Text.StartsWith("#itemlist") Then
            ' The reply goes to a temporary file that RoItems loads and saves as itemlist.dat;
            ' VER_ITEM is then saved, and the chain goes on to the suffix version.
            Dim tw As New IO.StreamWriter(sFpass & "itemlist_.txt", False,
                System.Text.Encoding.GetEncoding("shift_jis"))
            tw.Write(Me.Readbuf.Text)
            tw.Close()

            Dim m As Text.RegularExpressions.Match
            m = Me.rVer.Match(Me.Readbuf.Text)
            serverVer = Integer.Parse(m.Groups(1).Value)

            Me.RoItems.LoadOpt(sFpass & "itemlist_.txt")
            Me.RoItems.SaveNewOpt(sFpass & "itemlist.dat")
            IO.File.Delete(sFpass & "itemlist_.txt")
            MeOpt.SetRow("VER_ITEM", serverVer.ToString)
            SaveOpt()
            updateResult = 1

            Call GetHtml("http://canalyze-updates.example/RO/canalyze/ver_bottom.txt")

        ElseIf Me.Readbuf.Text.StartsWith("#btext") Then
            ' Adds each line after the first that is not in BottomList yet (exact match) and
            ' rewrites btext.dat; the chain stops here, so the quest and MVP checks wait for the
            ' next check.
            Dim sReader As New IO.StringReader(Me.Readbuf.Text)

            wStr = sReader.ReadLine()
            Dim m As Text.RegularExpressions.Match
            m = Me.rVer.Match(wStr)
            serverVer = Integer.Parse(m.Groups(1).Value)

            Do While sReader.Peek > -1
                wStr = sReader.ReadLine()
                If Me.BottomList.FindStringExact(wStr) = -1 Then
                    Me.BottomList.Items.Add(wStr)
                End If
            Loop

            Dim tw As New IO.StreamWriter(sFpass & "btext.dat", False,
                System.Text.Encoding.GetEncoding("shift_jis"))
            For Each bstr As String In Me.BottomList.Items
                If bstr = " " Then Continue For
                tw.Write(bstr & vbCrLf)
            Next
            tw.Close()

            ' rVer stops at the first line, so reading the whole text again gives the same version
            ' as the first line did.
            m = Me.rVer.Match(Me.Readbuf.Text)
            serverVer = Integer.Parse(m.Groups(1).Value)

            MeOpt.SetRow("VER_BOTTOM", serverVer.ToString)
            SaveOpt()
            updateResult = 1

            Dim tmsg As New TMsgBox("更新終了しました。再起動してください。", MsgBoxStyle.OkOnly)
            Me.BTN_VerCheck.Enabled = True

        ElseIf Me.Readbuf.Text.StartsWith("#questlist") Then
            ' MotherList loads the downloaded list first and the existing questlist.dat second,
            ' then saves the result to questlist.dat.
            Dim tw As New IO.StreamWriter(sFpass & "questlist_.txt", False,
                System.Text.Encoding.GetEncoding("shift_jis"))
            tw.Write(Me.Readbuf.Text)
            tw.Close()

            Dim m As Text.RegularExpressions.Match
            m = Me.rVer.Match(Me.Readbuf.Text)
            serverVer = Integer.Parse(m.Groups(1).Value)

            wQuest.MotherList.LoadOpt(sFpass & "questlist_.txt")
            wQuest.MotherList.LoadOpt(sFpass & "questlist.dat")
            wQuest.MotherList.SaveNewOpt(sFpass & "questlist.dat")
            IO.File.Delete(sFpass & "questlist_.txt")
            MeOpt.SetRow("VER_QUESTLIST", serverVer.ToString)
            SaveOpt()
            updateResult = 1

            Call GetHtml("http://canalyze-updates.example/RO/canalyze/mvplist_ver.txt")

        ElseIf Me.Readbuf.Text.StartsWith("#mvplist") Then
            ' The MVP list is merged like the quest list: downloaded file first, then mvplist.dat,
            ' saved back to mvplist.dat.
            Dim tw As New IO.StreamWriter(sFpass & "mvplist_.dat", False,
                System.Text.Encoding.GetEncoding("shift_jis"))
            tw.Write(Me.Readbuf.Text)
            tw.Close()

            Dim m As Text.RegularExpressions.Match
            m = Me.rVer.Match(Me.Readbuf.Text)
            serverVer = Integer.Parse(m.Groups(1).Value)

            Me.MVPlist.LoadOpt(sFpass & "mvplist_.dat")
            Me.MVPlist.LoadOpt(sFpass & "mvplist.dat")
            Me.MVPlist.SaveNewOpt(sFpass & "mvplist.dat")
            IO.File.Delete(sFpass & "mvplist_.dat")
            MeOpt.SetRow("VER_MVPLIST", serverVer.ToString)
            SaveOpt()
            updateResult = 1

            Dim tmsg As New TMsgBox("更新終了しました。再起動してください。", MsgBoxStyle.OkOnly)
            Me.BTN_VerCheck.Enabled = True

        ElseIf Me.Readbuf.Text.StartsWith("#err") Then
            Dim tmsg As New TMsgBox("更新失敗。", MsgBoxStyle.OkOnly)
            Me.BTN_VerCheck.Enabled = True
        End If


    End Sub


    ''' <summary>
    ''' Stores the ID of the typed item name on each change, or "0" when the name is unknown; the
    ''' ini is written at exit.
    ''' </summary>
    Private Sub TB_cutText_TextChanged(sender As Object, e As EventArgs) Handles TB_cutText.TextChanged
        Dim itemID = RoItems.GetIdbyName(Me.TB_cutText.Text)
        If itemID = "" Then itemID = "0"
        MeOpt.SetRow("CUT_ITEMID", itemID)
    End Sub

    ''' <summary>
    ''' Header clicks and rows whose name has no ID are ignored; a click on a price column, with a
    ''' server other than index 0 chosen, opens a price search in the browser for that server and
    ''' the item name.
    ''' </summary>
    Private Sub ItemList_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles ItemList.CellContentClick
        If e.RowIndex = -1 Then Exit Sub

        Dim itemName = Me.ItemList.Item(1, e.RowIndex).Value.ToString
        Dim itemID As String
        itemID = Me.RoItems.GetIdbyName(itemName)
        If itemID = "" Then Exit Sub

        If Me.ItemList.Columns(e.ColumnIndex).Name = "name" Then
            itemName = Me.ItemList.Item(e.ColumnIndex, e.RowIndex).Value.ToString
            itemID = Me.RoItems.GetIdbyName(itemName)
            If itemID = "" Then Exit Sub

            Dim url_ As String = "http://roitemdb.example/" & itemID & ".html"

        ElseIf Me.ItemList.Columns(e.ColumnIndex).Name = "sale" Or
            Me.ItemList.Columns(e.ColumnIndex).Name = "OC10" Then

            If (CB_Server.SelectedIndex = 0) Then Exit Sub
            itemName = Me.ItemList.Item(1, e.RowIndex).Value.ToString
            ' Spaces are removed and the rest is percent-escaped, so the name fits into the query
            ' string.
            itemName = itemName.Replace(" ", "")
            itemName = System.Uri.EscapeDataString(itemName)
            System.Diagnostics.Process.Start("http://unitrix.net?w=" + CType(Me.CB_Server.SelectedItem, String) + "&i=" + itemName)

        End If

    End Sub

    ''' <summary>
    ''' Adds the typed name unless it is empty or already listed, saves the list and refreshes the
    ''' quest window's characters.
    ''' </summary>
    Private Sub BTN_SetChar_Click(sender As Object, e As EventArgs) Handles BTN_SetChar.Click
        If TB_NewChar.Text = "" Then Exit Sub
        If Not CharacterInfo.ContainsName(LB_Charname, TB_NewChar.Text) Then
            Me.LB_Charname.Items.Add(New CharacterInfo(TB_NewChar.Text))
        End If
        saveUserName()
        Me.wQuest.UpdateCharalist()
    End Sub

    ''' <summary>
    ''' Removes the selected character and saves the list; with nothing selected nothing happens.
    ''' </summary>
    Private Sub BTN_DelChar_Click(sender As Object, e As EventArgs) Handles BTN_DelChar.Click
        If Me.LB_Charname.SelectedIndex = -1 Then Exit Sub
        Me.LB_Charname.Items.RemoveAt(LB_Charname.SelectedIndex)
        saveUserName()
    End Sub

    ''' <summary>
    ''' Collects names from the last read log, saves them and refreshes the quest window.
    ''' </summary>
    Private Sub BTN_CAuto_Click(sender As Object, e As EventArgs) Handles BTN_CAuto.Click
        Call SearchCharname()
        Call saveUserName()
        Me.wQuest.UpdateCharalist()
    End Sub

    ''' <summary>
    ''' Adds the name before " : CA" from each line of Readbuf that does not start with a fixed
    ''' heading, such as "Knight01" from "Knight01 : CA...", unless it is already listed.
    ''' </summary>
    Private Sub SearchCharname()
        Dim sd As New System.IO.StringReader(Readbuf.Text)
        Dim data As String
        Dim m As System.Text.RegularExpressions.Match
        Do While (sd.Peek > -1)
            data = sd.ReadLine()
            m = rNoCname.Match(data)
            If Not m.Success Then

                m = rCname.Match(data)
                If m.Success Then

                    If Not CharacterInfo.ContainsName(LB_Charname, m.Groups(1).ToString) Then
                        LB_Charname.Items.Add(New CharacterInfo(m.Groups(1).ToString))
                    End If
                End If
            End If
        Loop
    End Sub

    Private Sub Btn_SaveChar_Click(sender As Object, e As EventArgs) Handles Btn_SaveChar.Click
        Call saveUserName()

        Me.wQuest.UpdateCharalist()

    End Sub

    ''' <summary>
    ''' Builds one alternation, such as "^A : (.)|^B : (.)|^&lt;fixed sender&gt; : (.)", from the
    ''' registered names plus one fixed extra sender. Names are escaped, so a name matches only
    ''' itself. With no names registered, the result is False before any pattern is built.
    ''' </summary>
    Public Function isPermitedChar(txt As String) As Boolean
        Dim bflg As Boolean = False
        Dim mtxt As String = ""
        If LB_Charname.Items.Count = 0 Then Return False

        For Each item As CharacterInfo In LB_Charname.Items
            mtxt = mtxt & "|^" & System.Text.RegularExpressions.Regex.Escape(item.CharacterName) & " : (.)"
        Next
        mtxt = mtxt & "|^ROTR連携 : (.)"

        ' Each part was added with a leading "|", so the first character is cut to make a valid
        ' alternation.
        If mtxt <> "" Then mtxt = mtxt.Substring(1)

        Dim w As New System.Text.RegularExpressions.Regex(mtxt,
            System.Text.RegularExpressions.RegexOptions.IgnoreCase)

        If w.Match(txt).Success Then
            bflg = True
        End If
        Return bflg
    End Function

    ''' <summary>
    ''' Adds the typed suffix unless it is empty or already listed; btext.dat is written only by the
    ''' save button.
    ''' </summary>
    Private Sub BTN_AddBtm_Click(sender As Object, e As EventArgs) Handles BTN_AddBtm.Click
        If TB_BtmItem.Text = "" Then Exit Sub
        If Me.BottomList.FindStringExact(TB_BtmItem.Text) <> -1 Then Exit Sub

        Me.BottomList.Items.Add(TB_BtmItem.Text)
    End Sub

    Private Sub BTN_DelBtm_Click(sender As Object, e As EventArgs) Handles BTN_DelBtm.Click
        If Me.BottomList.SelectedIndex = -1 Then Exit Sub
        Me.BottomList.Items.RemoveAt(Me.BottomList.SelectedIndex)
    End Sub

    Private Sub BTN_SaveBtm_Click(sender As Object, e As EventArgs) Handles BTN_SaveBtm.Click
        saveBText()
    End Sub

    ''' <summary>
    ''' Replaces the calculator text with the result cal returns for it.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TB_Calc.Text = cal.CalcString(TB_Calc.Text)
    End Sub

    ''' <summary>
    ''' Double-clicking the picture shows or hides the debug checkbox.
    ''' </summary>
    Private Sub PB1_DoubleClick(sender As Object, e As EventArgs) Handles PB1.DoubleClick
        CheckBox1.Visible = Not CheckBox1.Visible

    End Sub

    ''' <summary>
    ''' Appends one line to the current day's file in the history folder.
    ''' </summary>
    Public Sub AddHistory(l As String)
        Dim timestr As String = DateTime.Now().ToString("yyyyMMdd")

        Dim sWriter As New IO.StreamWriter(sFpass & "history\log" & timestr & ".txt", True,
            System.Text.Encoding.GetEncoding("shift_jis"))
        sWriter.WriteLine(l)
        sWriter.Close()
    End Sub

    ''' <summary>
    ''' Appends the current date and time, in DateString and TimeString form, as one line to
    ''' questcount\ plus tgt plus ".txt".
    ''' </summary>
    Public Sub saveQuestcount(tgt As String, count As Integer)
        Dim wFpass As String = sFpass & "questcount\" & tgt & ".txt"
        Dim sData As String = DateString & " " & TimeString

        Dim cWriter As New IO.StreamWriter(wFpass, True,
            System.Text.Encoding.GetEncoding("shift_jis"))
        cWriter.WriteLine(sData)
        cWriter.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://canalyze-updates.example/RO/index.php?ChatAnalyzer")
    End Sub

    ''' <summary>
    ''' Shows the main window and moves it to 0 on any axis where it sits off screen or within 30
    ''' pixels of the far edge; with a width of 1920, X 1900 is at least 1890 and becomes 0.
    ''' </summary>
    Private Sub M_setting_Click(sender As Object, e As EventArgs) Handles M_setting.Click
        Visible = True

        Dim h As Integer = System.Windows.Forms.Screen.GetWorkingArea(Me).Height
        Dim w As Integer = System.Windows.Forms.Screen.GetWorkingArea(Me).Width
        Dim fx = Me.Location.X
        Dim fy = Me.Location.Y
        If fx < 0 Then fx = 0
        If fx >= w - 30 Then fx = 0

        If fy < 0 Then fy = 0
        If fy >= h - 30 Then fy = 0
        Location = New System.Drawing.Point(fx, fy)

        BringToFront()


    End Sub

    Private Sub BTN_Savequest_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Moves all chat log files into the dated backup folder.
    ''' </summary>
    Private Sub BTN_BackupChat_Click(sender As Object, e As EventArgs) Handles BTN_BackupChat.Click
        BackupChatfile()
    End Sub

    ''' <summary>
    ''' Keeps every open watch window above other windows.
    ''' </summary>
    Private Sub TSMI_ToForward_Click(sender As Object, e As EventArgs) Handles TSMI_ToForward.Click
        If CB_CALFO.Checked Then
            wCALFO.TopMost = True
        End If
        If CB_CheckItem.Checked Then
            wSItem.TopMost = True
        End If
        If CB_KCount.Checked Then
            wKCount.TopMost = True
        End If
        If CB_Quest.Checked Then
            wQuest.TopMost = True
        End If
        If CB_Map.Checked Then
            wMapManager.TopMost = True
        End If

    End Sub
    ''' <summary>
    ''' The text is written to T_PATH plus "_" and then moved into place, so the watcher never reads
    ''' a half-written log. Nothing is done if the temporary file already exists. When T_PATH
    ''' already holds a log that is not read yet, the text is added to its end.
    ''' </summary>
    Public Sub CreateChatfile(txt As String)
        ' The temporary name is T_PATH with "_" added.
        Dim targetfile As String = MeOpt.GetString("T_PATH") & "_"
        If Not IO.File.Exists(targetfile) Then
            If IO.File.Exists(MeOpt.GetString("T_PATH")) Then
                IO.File.AppendAllText(MeOpt.GetString("T_PATH"), txt & vbCrLf, System.Text.Encoding.GetEncoding("shift_jis"))
                Exit Sub
            End If
            Dim ctmp As New IO.StreamWriter(targetfile, False,
                System.Text.Encoding.GetEncoding("shift_jis"))
            ctmp.Write(txt & vbCrLf)
            ctmp.Close()

            IO.File.Move(targetfile, MeOpt.GetString("T_PATH"))
        End If
    End Sub

    ''' <summary>
    ''' Opens a small dialog with groups A to G for the double-clicked character; the current group
    ''' is preselected, or A when it is not one of them, and only OK with a different group changes
    ''' it. The change is written to the file by the save buttons or at exit.
    ''' </summary>
    Private Sub LB_Charname_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LB_Charname.DoubleClick
        If LB_Charname.SelectedItem IsNot Nothing Then
            Dim selectedCharInfo As CharacterInfo = CType(LB_Charname.SelectedItem, CharacterInfo)
            Dim charName As String = selectedCharInfo.CharacterName
            Dim currentGroup As String = selectedCharInfo.GroupName

            ' 新しいフォーム（ダイアログ）を生成してコンボボックスを実装
            Using inputForm As New Form()
                inputForm.Width = 280
                inputForm.Height = 160
                inputForm.Text = "グループの変更"
                inputForm.FormBorderStyle = FormBorderStyle.FixedDialog
                inputForm.StartPosition = FormStartPosition.CenterParent
                inputForm.MaximizeBox = False
                inputForm.MinimizeBox = False

                ' ラベル、コンボボックス、OKボタン、キャンセルボタンの設定
                Dim lblGroup As New Label() With {.Text = $"{charName} のグループを選択:", .Left = 20, .Top = 20, .Width = 220}
                Dim cmbGroup As New ComboBox() With {.Left = 20, .Top = 45, .Width = 220, .DropDownStyle = ComboBoxStyle.DropDownList}
                cmbGroup.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G"})
                If cmbGroup.Items.Contains(currentGroup) Then
                    cmbGroup.SelectedItem = currentGroup
                Else
                    cmbGroup.SelectedIndex = 0
                End If

                Dim okButton As New Button() With {.Text = "OK", .DialogResult = DialogResult.OK, .Left = 60, .Top = 85, .Width = 75}
                Dim btnCancel As New Button() With {.Text = "キャンセル", .DialogResult = DialogResult.Cancel, .Left = 145, .Top = 85, .Width = 75}

                inputForm.Controls.AddRange(New Control() {lblGroup, cmbGroup, okButton, btnCancel})
                inputForm.AcceptButton = okButton
                inputForm.CancelButton = btnCancel

                If inputForm.ShowDialog(Me) = DialogResult.OK Then
                    Dim selectedGroup As String = cmbGroup.SelectedItem.ToString()
                    If selectedGroup <> currentGroup Then
                        ' 変更があった場合、関数を呼んでグループを更新
                        CharacterInfo.UpdateGroupName(LB_Charname, charName, selectedGroup)
                    End If
                End If
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Swaps the selected character with the one above and keeps it selected; no selection or the
    ''' top row does nothing, and BeginUpdate and EndUpdate redraw the list once.
    ''' </summary>
    Private Sub BTN_CItemUp_Click(sender As Object, e As EventArgs) Handles BTN_CItemUp.Click
        Dim sIndex As Integer = LB_Charname.SelectedIndex
        If sIndex <= 0 Then Exit Sub

        LB_Charname.BeginUpdate()

        Dim tmp = LB_Charname.Items(sIndex)
        Dim CItm = sIndex - 1
        Dim Witem = LB_Charname.Items(CItm)


        ' 1つ上の項目を下に移動して、選択されている項目を上に移動する
        LB_Charname.Items(CItm) = tmp
        LB_Charname.Items(sIndex) = Witem

        ' 新しい位置に選択インデックスを設定
        LB_Charname.SelectedIndex = CItm
        LB_Charname.EndUpdate()
    End Sub

    ''' <summary>
    ''' Swaps the selected character with the one below; no selection or the last row does nothing.
    ''' </summary>
    Private Sub BTN_CItemDown_Click(sender As Object, e As EventArgs) Handles BTN_CItemDown.Click
        Dim sIndex As Integer = Me.LB_Charname.SelectedIndex
        If sIndex = -1 OrElse sIndex >= LB_Charname.Items.Count - 1 Then Exit Sub

        Me.LB_Charname.BeginUpdate()

        Dim tmp = Me.LB_Charname.Items(sIndex)
        Dim CItm = sIndex + 1
        Dim Witem = Me.LB_Charname.Items(CItm)


        ' 1つ下の項目を上に移動して、選択されている項目を下に移動する
        Me.LB_Charname.Items(CItm) = tmp
        Me.LB_Charname.Items(sIndex) = Witem

        ' 新しい位置に選択インデックスを設定
        Me.LB_Charname.SelectedIndex = CItm
        Me.LB_Charname.EndUpdate()
    End Sub

    ''' <summary>
    ''' 指定されたKeyに一致する最初の行を探し、そのデータ部分を返します。
    ''' </summary>
    ''' <param name="sourceName">
    ''' 検索対象のリソース名または文字列。
    ''' 例: "inifile", "btext", "to" (userobjposdata.txtをロード)
    ''' </param>
    ''' <param name="searchKey">
    ''' 検索するID（1列目の文字列）。前後の半角スペースは無視されます。
    ''' </param>
    ''' <returns>
    ''' 見つかった行から、IDと全角スペースを除いたデータ部分。
    ''' 見つからない場合やエラー時は <see cref="String.Empty"/> を返します。
    ''' </returns>
    ''' <remarks>
    ''' <para>
    ''' このメソッドは、以下の2つのモードで動作します。
    ''' </para>
    ''' <para>
    ''' 1. 'to' モード:
    ''' sourceName に "to" を指定した場合、実行フォルダにある "userobjposdata.txt" という
    ''' 外部ファイルをシフトJIS（CP932）でロードし、その内容を検索対象とします。
    ''' </para>
    ''' <para>
    ''' 2. リソースモード:
    ''' "to" 以外の文字列が指定された場合、My.Resources から sourceName と一致する名前の
    ''' 文字列リソースをロードし、その内容を検索対象とします。
    ''' </para>
    ''' <para>
    ''' 検索時の動作:
    ''' ・行頭のスペース等は無視し、1行ごとに検索します。
    ''' ・列の区切り文字は「全角スペース（　）」です。
    ''' ・1列目の文字列の **前後の半角スペース** は無視します。
    ''' </para>
    ''' </remarks>
    Public Function GetResourceDataByKey(sourceName As String, searchKey As String) As String
        If String.IsNullOrWhiteSpace(searchKey) Then
            Return String.Empty
        End If

        Dim trimmedKey As String = searchKey.Trim()
        Dim content As String = ""

        Try
            ' "to" in any case reads userobjposdata.txt from the executable's folder, not from
            ' sFpass.
            If sourceName.Equals("to", StringComparison.OrdinalIgnoreCase) Then
                Dim FNAME As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "userobjposdata.txt")
                If IO.File.Exists(FNAME) Then
                    Dim cp932 As Text.Encoding = System.Text.Encoding.GetEncoding(932)
                    content = IO.File.ReadAllText(FNAME, cp932)
                Else
                    Return String.Empty
                End If
            Else
                ' An unknown resource name gives no text, which the next check turns into an empty
                ' result.
                content = My.Resources.ResourceManager.GetString(sourceName)
            End If

            If String.IsNullOrEmpty(content) Then
                Return String.Empty
            End If

            Dim lineDelimiters() As String = {System.Environment.NewLine, vbLf}
            ' Splitting on both NewLine and LF copes with CRLF and LF text, and RemoveEmptyEntries
            ' drops blank lines.
            Dim lines As String() = content.Split(lineDelimiters, StringSplitOptions.RemoveEmptyEntries)

            ' 「IDと全角スペース」を結合したものをマッチ対象とする
            Dim targetMatchPrefix As String = trimmedKey & "　"

            For Each line As String In lines
                Dim trimmedLine As String = line.Trim()

                If trimmedLine.StartsWith(targetMatchPrefix) Then
                    ' マッチした場合、その行からIDと全角スペースを除いたデータ部分を返す
                    Return trimmedLine.Substring(targetMatchPrefix.Length)
                End If
            Next

            Return String.Empty

        Catch
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Async Sub returns to the caller at the first Await; the result arrives later by setting
    ''' Readbuf.Text on the UI thread, which raises Readbuf_TextChanged and carries the update chain
    ''' on.
    ''' </summary>
    Private Async Sub GetHtml(t As String)
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.SystemDefault
        Dim result As String = ""
        Dim response As System.Net.Http.HttpResponseMessage = Nothing
        Dim uri As New Uri(t)

        Using client As New System.Net.Http.HttpClient()
            client.DefaultRequestHeaders.Add("User-Agent", "RO ChatAnalyzer")
            client.DefaultRequestHeaders.Add("Accept-Language", "ja-JP")
            ' A request that takes longer than 10 seconds ends with TaskCanceledException, which
            ' is reported as a timeout.
            client.Timeout = TimeSpan.FromSeconds(10)

            Try
                ' GetAsync buffers the whole body by default, so the content can still be read
                ' below after the client has been disposed.
                ' An error status, such as 404, is a failure too.
                response = (Await client.GetAsync(uri)).EnsureSuccessStatusCode()
            Catch ex As System.Net.Http.HttpRequestException
                ' "#err" at the start makes Readbuf_TextChanged report the failure; each inner
                ' exception's message is added on its own line.
                result = "#err" & vbCr & "例外発生!"
                Dim inner As Exception = ex
                Do While inner IsNot Nothing
                    result = result & vbCr & "例外メッセージ: {" & inner.Message & "}"
                    inner = inner.InnerException
                Loop
            Catch ex As System.Threading.Tasks.TaskCanceledException
                result = "#err" & vbCr & "タイムアウト!"
                result = result & vbCr & "例外メッセージ: {" & ex.Message & "}"
            End Try
        End Using

        If response IsNot Nothing Then
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
            Using stream As IO.Stream = Await response.Content.ReadAsStreamAsync()
                ' The body is decoded as Shift_JIS unless it starts with a byte order mark, which
                ' then chooses the encoding.
                Using reader As IO.TextReader = New IO.StreamReader(stream, enc, True)
                    result = Await reader.ReadToEndAsync()
                End Using
            End Using
        End If

        ' On failure this is the "#err" text, so every call ends with one Readbuf change.
        Me.Readbuf.Text = result
    End Sub

End Class
