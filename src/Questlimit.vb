' Keeps, per character, when each repeatable quest or memorial dungeon was last done and whether
' it can be done again. execUpdate reads the chat text in Form1.Readbuf and matches dungeon-entry
' and quest-deleted messages against the regex fields. It queues the matched names in dtt until
' the end of the scan, and a cut line clears that queue. updateQuestItem then writes dates and
' progress into CurrentCharaQuest, using the type and interval looked up in MotherList.
' refreshQuestlist compares those dates with today to mark waiting rows, and each character's
' table is saved under charaquest\ by the name selected in CB_QCharaList.
Imports System.Text
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Globalization

Public Class Questlimit
    ''' <summary>
    ''' Captures a quest name, a monster name and a kill count written as current/target in
    ''' parentheses.
    ''' </summary>
    Dim rItem As New Regex("\[(?<Qname>.+?)\].+\[(?<Mname>.+)\]モンスターを倒しました。\((?<curNum>\d+)/(?<tgtNum>\d+)\)", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Matches a solo dungeon entry. The colon may be half-width or full-width, with any mix of
    ''' half-width and full-width spaces around it, and the character name is the last parenthesised
    ''' part.
    ''' </summary>
    Dim rMdungeon As New Regex("^メモリアルダンジョン\[(?<mdname>.+)\] に入場しました( |　)*(:|：)( |　)*(?<ptname>.+)\((?<charname>.+)\)", RegexOptions.IgnoreCase)
    Dim rQuestEnd As New Regex("^(?<qname>.+) クエストが削除されました。", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Matches a party member's entry message in either tense. Lines that wrap are joined before
    ''' matching.
    ''' </summary>
    Dim rMdungeon2 As New Regex("^(?<ptname>.+)パーティーの(?<charname>.+)パーティー員が(?<mdname>.+)に入場(します|した)", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Matches a shorter party entry form. It is tried only after rMdungeon2 fails.
    ''' </summary>
    Dim rMdungeon3 As New Regex("^(?<ptname>.+)パーティーの(?<charname>.+)が(?<mdname>.+)に入場した", RegexOptions.IgnoreCase)
    Dim rUserQuest As New Regex("^(?<charname>.+) : (.+)", RegexOptions.IgnoreCase)
    Dim rQ_sanctuaries As New Regex("^セキュリティ番号は(?<tgttxt>\d+)番です", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Built in Load from the text of Form1.LChat and escaped, so it matches that text literally. A
    ''' matching chat line ends the current group of found quests.
    ''' </summary>
    Dim rCutline As Regex

    Dim QList As Hashtable
    ''' <summary>
    ''' Starts at Date's default minimum, so the first execUpdate call always passes isNeedUpdate.
    ''' </summary>
    Dim lastUpdate As Date
    ''' <summary>
    ''' Master list of known quests, giving each quest's display name, type (0 day-based, 1 weekly
    ''' reset) and interval. Both the editor grid and the update logic read it.
    ''' </summary>
    Public MotherList As New cQuest
    ''' <summary>
    ''' Rows of the selected character, bound to TDGV_QList. It is cleared and reloaded whenever the
    ''' character changes.
    ''' </summary>
    Dim CurrentCharaQuest As cCharaQuest
    ''' <summary>
    ''' Created once in Load and reused by the add and edit buttons. Its fields are reset before
    ''' each ShowDialog.
    ''' </summary>
    Dim wQuestinfo As AddQuestinfo
    Dim tMsg As TMsgBox

    'ダブってクエストの場合破棄するためのリスト
    Dim dtt As List(Of String)

    ''' <summary>
    ''' The order matters here. The character list and CurrentCharaQuest must exist before the grids
    ''' are bound, and the master list must be loaded before the character list so that type and
    ''' interval lookups work.
    ''' </summary>
    Private Sub Questlimit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The window's position and size come from the stored options WQ_X, WQ_Y, WQ_W and WQ_H in
        ' Form1.MeOpt.
        Me.Location = New Point(Form1.MeOpt.GetInt("WQ_X"), Form1.MeOpt.GetInt("WQ_Y"))

        Me.Width = Form1.MeOpt.GetInt("WQ_W")
        Me.Height = Form1.MeOpt.GetInt("WQ_H")

        '子ウィンドウのインスタンス生成
        wQuestinfo = New AddQuestinfo

        '先に登録キャラ一覧を更新し、
        UpdateCharalist()

        'クエストリスト本体インスタンス生成
        CurrentCharaQuest = New cCharaQuest

        '重複防止用リスト初期化
        dtt = New List(Of String)

        '区切り線表示用正規表現
        rCutline = New Regex(Regex.Escape(Form1.LChat.Text), RegexOptions.IgnoreCase)

        ' Binding to the DataTable creates the columns by name, so the Columns("...") lookups
        ' below depend on the names cCharaQuest defines.
        Me.TDGV_QList.DataSource = CurrentCharaQuest
        Me.TDGV_QList.Columns("name").Width = 205
        Me.TDGV_QList.Columns("name").HeaderText = "名称"

        Me.TDGV_QList.Columns("date").Width = 70
        Me.TDGV_QList.Columns("date").HeaderText = "最終" & vbCrLf & "実施日"
        Me.TDGV_QList.Columns("date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Me.TDGV_QList.Columns("state").Width = 40
        Me.TDGV_QList.Columns("state").HeaderText = "補足"
        Me.TDGV_QList.Columns("state").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Me.TDGV_QList.Columns("sortkey").Width = 40
        Me.TDGV_QList.Columns("sortkey").HeaderText = "状態"
        Me.TDGV_QList.Columns("sortkey").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Me.TDGV_QList.Columns("fav").Width = 27
        Me.TDGV_QList.Columns("fav").HeaderText = "★"
        Me.TDGV_QList.Columns("fav").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.TDGV_QList.Columns("fav").ToolTipText = "任意の値を入れてください。入力値でソートします。"

        ''Newly setting QuestList Viewer
        QuestList.DataSource = MotherList
        ' Columns of the master-quest editor grid. Edits there go straight into MotherList and are
        ' written to disk only by BTN_Savequest.
        QuestList.Columns("name").Width = 120
        QuestList.Columns("name").HeaderText = "名称"
        QuestList.Columns("name").ToolTipText = "ROクライアント上で利用されるクエスト/MDの名称"

        QuestList.Columns("type").Width = 30
        QuestList.Columns("type").HeaderText = "種別"
        QuestList.Columns("type").ToolTipText = "クエスト/MDの再利用タイミングの区別。" & vbCrLf & "　0：日数基準（翌日、3日後など）" & vbCrLf & "　1：メンテ時初期化"
        QuestList.Columns("type").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        QuestList.Columns("interval").Width = 30
        QuestList.Columns("interval").HeaderText = "周期"
        QuestList.Columns("interval").ToolTipText = "クエスト/MD利用に付随する条件です。種別によって意味が異なります。" & vbCrLf & "　種別0：実施後何日後に再利用可能か。翌日であれば「1」です。" & vbCrLf & "　種別1：『シミュレーション戦闘』のように週複数回実施可能な場合、その回数を指定。"
        QuestList.Columns("interval").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        QuestList.Columns("gamename").Width = 200
        QuestList.Columns("gamename").HeaderText = "表示名"
        QuestList.Columns("gamename").ToolTipText = "このアプリ上で表示されるクエスト/MDの名称"
        QuestList.Columns("text").Width = 80
        QuestList.Columns("text").HeaderText = "任意入力"

        QuestList.Columns("enable").Width = 30
        QuestList.Columns("enable").HeaderText = "有効"
        QuestList.Columns("enable").ToolTipText = "チェックを外すとこのアプリでのチェック対象から外します。" & vbCrLf & "テラーダンジョンの納品のように、一度に複数のクエストを表示すると煩雑になる場合に省略できるようにしています。"

        ''''''''''''
        '' Setting Initial
        CB_shiftWeekly.Checked = (Form1.MeOpt.GetString("QC_SHIFT_WEEKLY") = "1")
        ' An option stored as the string "1" turns on the date shift that updateQuestItem applies
        ' to early-morning daily runs and Tuesday-morning weekly runs.
        CB_ShiftDayly.Checked = (Form1.MeOpt.GetString("QC_SHIFT_DAILY") = "1")

        'マスターリスト読み込み
        LoadMotherQuestlist()

        'キャラ毎リストをマスターリストをもとに読み込む
        loadCharaQuestlist()

        ' Added after the data sources are set. Its sender is therefore the form, and its width
        ' drives the first column of TDGV_QList.
        AddHandler Me.Resize, AddressOf QuestList_Resize
    End Sub

    Private Sub Questlimit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Tells the main form the window is closing. Nothing is saved here.
        Form1.Questlimit_Close()
    End Sub

    ''' <summary>
    ''' Scans the whole chat buffer each time, once per timestamp that is newer than the last one
    ''' handled. Only quest names found after the last cut line are recorded, because a cut line
    ''' clears dtt.
    ''' </summary>
    Public Sub execUpdate(dt As DateTime)
        'すでに処理済みならSkip
        If isNeedUpdate(dt) Then
            Dim tgtQuest As String = ""
            Dim tgtCharacter As String = ""
            Dim ptname As String = ""

            ' Records which pattern matched (1 solo entry, 2 quest deleted, 3 and 4 party entry).
            ' setQuestItem does not use it.
            Dim ResultState As Integer

            '最終処理日時を更新
            lastUpdate = dt

            Dim [cstr] As String = ""
            Dim tstr As String = ""
            Dim curstr As String = ""

            ResultState = 0


            Dim cci As StringReader

            'キャラ名のセット
            If CB_QCharaList.SelectedItem = "" Then
                ' An empty or missing selection is forced to the blank first entry so that
                ' SelectedItem.ToString below does not fail.
                CB_QCharaList.SelectedIndex = 0
            End If

            ' The character is chosen in this order: the combo selection, then Form1.curCharaname
            ' if it is set, then the character of the last permitted dungeon-entry match.
            tgtCharacter = CB_QCharaList.SelectedItem.ToString

            If Not Form1.curCharaname = "" Then
                tgtCharacter = Form1.curCharaname
            End If


            ' Cleared at the start so names left from the previous scan are not counted again.
            dtt.Clear()

            '拡張をCurLineに、オリジナルをtmpにセット、行終端サーチする
            [cstr] = ""
            tstr = ""
            curstr = ""

            'rCutLineがマッチするものを削除し、その後のメモリアルダンジョンのキャラ登録を行う
            cci = New StringReader(Form1.Readbuf.Text)

            ' A line still held in tstr when the text ends is handled too.
            While cci.Peek > -1 OrElse tstr <> ""
                ' A line read ahead in the previous pass, but not joined, is processed here before
                ' reading on.
                If tstr <> "" Then
                    [cstr] = tstr
                    curstr = [cstr]
                    tstr = ""
                Else
                    [cstr] = cci.ReadLine
                    curstr = [cstr]
                    tstr = ""
                End If

                'クエスト区切り線なら今まで探してきた要素をクリア
                Dim rCut As Match = rCutline.Match([cstr])
                ' A cut line resets the queue. Only quest events after the last cut line in the
                ' buffer reach updateQuestItem.
                If rCut.Success Then
                    '区切り線なのでクエスト情報リストを一旦クリアする
                    dtt.Clear()
                    Continue While
                End If

                ' Dungeon entry messages can wrap onto a second line. The next line is appended
                ' only if it ends with ")"; otherwise the read-ahead line is kept in tstr and
                ' handled on its own in the next pass.
                If (curstr.StartsWith("メモリアルダンジョン") And Not curstr.EndsWith(")")) Then
                    tstr = cci.ReadLine
                    If tstr IsNot Nothing AndAlso tstr.EndsWith(")") Then
                        [cstr] = curstr & tstr
                    Else
                        Continue While
                    End If
                ElseIf (curstr.StartsWith("メモリアルダンジョン")) Then
                    ' These self-assignments only let the line fall through to the regex matching
                    ' below.
                    [cstr] = [cstr]
                ElseIf curstr.Contains("パーティーの") Then
                    ' Party entry messages can also wrap. A line with パーティーの but no 入場し is joined
                    ' with the next line only if that line contains 入場し.
                    If curstr.Contains("入場し") Then
                        [cstr] = [cstr]
                    Else
                        tstr = cci.ReadLine
                        If tstr IsNot Nothing AndAlso tstr.Contains("入場し") Then
                            [cstr] = curstr & tstr
                        Else
                            Continue While
                        End If
                    End If
                ElseIf curstr.Contains("クエストが削除されました。") Then
                    ' Quest-deleted lines go straight to matching without joining.
                    [cstr] = [cstr]
                Else
                    'クエスト進展捕捉
                    GetQuestSpecialStrings(curstr)

                    '他の処理をスルー
                    Continue While
                End If

                'メモリアルダンジョンに入場しました。...parse処理
                Dim rMdMatch As Match = rMdungeon.Match([cstr])
                ' isPermitedChar receives the name in the "name : text" form of a chat line, so
                ' only registered characters' entries are counted.
                If rMdMatch.Success AndAlso Form1.isPermitedChar(rMdMatch.Groups("charname").Value & " : xxx") Then
                    ResultState = 1
                    tgtQuest = rMdMatch.Groups("mdname").Value
                    ptname = rMdMatch.Groups("ptname").Value
                    tgtCharacter = rMdMatch.Groups("charname").Value

                    ' Each successful match is queued and the loop moves on, so each line is
                    ' recorded at most once.
                    setQuestItem(tgtQuest, ResultState)
                    Continue While
                Else
                    'クエスト削除メッセージ
                    Dim rMQuestDel As Match = rQuestEnd.Match([cstr])
                    ' Deletion lines are recorded without a character check and do not change
                    ' tgtCharacter.
                    If rMQuestDel.Success Then
                        ResultState = 2
                        tgtQuest = rMQuestDel.Groups("qname").Value

                        setQuestItem(tgtQuest, ResultState)
                        Continue While
                    Else
                        'パーティで入った場合のメモリアル
                        Dim rMdMatch2 As Match = rMdungeon2.Match([cstr])
                        If rMdMatch2.Success AndAlso Form1.isPermitedChar(rMdMatch2.Groups("charname").Value & " : xxx") Then
                            ResultState = 3
                            tgtQuest = rMdMatch2.Groups("mdname").Value
                            ptname = rMdMatch2.Groups("ptname").Value
                            tgtCharacter = rMdMatch2.Groups("charname").Value

                            setQuestItem(tgtQuest, ResultState)
                            Continue While
                        Else
                            ' Tried only after rMdungeon2 fails, because both patterns start with
                            ' the same party-name prefix.
                            Dim rMdMatch3 As Match = rMdungeon3.Match([cstr])
                            If rMdMatch3.Success AndAlso Form1.isPermitedChar(rMdMatch3.Groups("charname").Value & " : xxx") Then
                                ResultState = 4
                                tgtQuest = rMdMatch3.Groups("mdname").Value
                                ptname = rMdMatch3.Groups("ptname").Value
                                tgtCharacter = rMdMatch3.Groups("charname").Value

                                setQuestItem(tgtQuest, ResultState)
                                Continue While
                            End If
                        End If
                    End If
                End If
            End While

            cci.Close()
            cci.Dispose()

            'キャラクター名違っていたらむりやり選択し直し
            If tgtCharacter <> CB_QCharaList.SelectedItem.ToString Then
                ' Changing SelectedIndex also fires CB_QCharaList_SelectedIndexChanged, which
                ' reloads the table. The explicit RefreshQuest2Char covers the rest.
                CB_QCharaList.SelectedIndex = CB_QCharaList.FindString(tgtCharacter)
                RefreshQuest2Char()
            End If

            ' This runs after the character switch, so the queued names go into the list loaded
            ' for that character, once refreshQuestlist has cleared the progress of runs before
            ' the last reset. It runs before the second refreshQuestlist so the new dates are
            ' counted, and before saving so they are written.
            refreshQuestlist()
            updateQuestItem()

            ' The second pass recomputes the waiting marks using the dates just written.
            refreshQuestlist()
            saveCharaQuestlist()


        End If

    End Sub


    ''' <summary>
    ''' Strictly later only, so a repeated call with the same timestamp does nothing.
    ''' </summary>
    Public Function isNeedUpdate(dt As DateTime) As Boolean
        Return dt > lastUpdate
    End Function

    ''' <summary>
    ''' mode is not stored. Only the name is queued, once, so all four ResultState kinds are recorded
    ''' the same way.
    ''' </summary>
    Private Sub setQuestItem(ByVal quest As String, ByVal mode As Integer)
        If Not dtt.Contains(quest) Then dtt.Add(quest)
    End Sub


    ''' <summary>
    ''' Turns each queued name that exists in MotherList into a row for the current character,
    ''' stamped with today's date or a shifted date. Names missing from MotherList are ignored.
    ''' </summary>
    Private Sub updateQuestItem()
        Dim gtq As String = ""
        Dim gtprogress As String = ""

        Dim gtinterval As Integer = 0
        Dim gtType As Integer = 0
        Dim curDate As Date = Today

        For Each se As String In dtt
            '文字列からクエストのgameidを逆引き
            If MotherList.isExistKey(se) = True Then
                ' Reset for each quest, so one quest's date shift or progress does not carry into
                ' the next.
                curDate = Today
                gtprogress = ""

                gtq = MotherList.GetQuestname(se)
                gtinterval = MotherList.GetInterval(se)
                gtType = MotherList.GetQType(se)


                'typeが1、周期が2以上なら周期数に応じて進捗をいじる
                If gtType = "1" And gtinterval > 1 Then
                    '既存データがあるか？
                    If CurrentCharaQuest.isExistKey(gtq) = True Then
                        '既存進捗を問い合わせ
                        gtprogress = CurrentCharaQuest.Getstatestr(gtq)

                        'ダミー取得が0/0ではなく""をとるなら循環処理に
                        If gtprogress = "" Then gtprogress = "0/1"

                        ' Only the count before the slash is kept, and the total is taken again
                        ' from MotherList. With an interval of 3: no row gives 1/3, 1/3 becomes
                        ' 2/3, and 3/3 stays 3/3.
                        gtprogress = gtprogress.Split("/")(0)

                        If Integer.Parse(gtprogress) < gtinterval Then
                            gtprogress = (Integer.Parse(gtprogress) + 1).ToString & "/" & gtinterval.ToString
                        Else
                            gtprogress = gtprogress & "/" & gtinterval.ToString
                        End If
                    Else
                        gtprogress = "1/" & gtinterval.ToString
                    End If
                End If

                '5時までオプションがOnならば送る
                If CB_ShiftDayly.Checked And gtType = 0 Then
                    ' Daily runs up to hour 5 (until 05:59) are dated the previous day, so a run
                    ' after midnight counts for the evening before.
                    If Now.Hour <= 5 Then
                        curDate = curDate.AddDays(-1)
                    End If
                End If

                If CB_shiftWeekly.Checked And gtType = 1 Then
                    ' Weekly runs on Tuesday up to hour 10 are dated Monday. refreshQuestlist then
                    ' measures the week from the Tuesday that follows that Monday.
                    If Today.DayOfWeek = DayOfWeek.Tuesday And Now.Hour <= 10 Then
                        curDate = curDate.AddDays(-1)
                    End If
                End If

                ' Writes the row with an empty fourth column. The waiting mark is filled by the
                ' refreshQuestlist that follows.
                CurrentCharaQuest.SetRow(gtq, curDate, gtprogress, "")

            End If
        Next se
    End Sub

    Sub UpdateCharalist()
        CB_QCharaList.Items.Clear()

        ' The blank first entry means no character. Load and save skip it.
        CB_QCharaList.Items.Add("")

        ' Characters with an empty name are left out of the combo.
        For Each CharaClass As CharacterInfo In Form1.LB_Charname.Items
            If Not CharaClass.CharacterName = vbNullString Then
                CB_QCharaList.Items.Add(CharaClass.CharacterName)
            End If
        Next

        CB_QCharaList.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Reloads the table for the newly selected character and clears the grid selection.
    ''' </summary>
    Private Sub RefreshQuest2Char()
        loadCharaQuestlist()
        TDGV_QList.ClearSelection()
    End Sub


    ''' <summary>
    ''' Loads the built-in quest list from the resources first, then the user's questlist.dat. On
    ''' first run the built-in list is written out as questlist.dat in Shift_JIS.
    ''' </summary>
    Public Sub LoadMotherQuestlist()
        Dim LQuest As String
        Dim wPath As String
        Dim wFilename As String


        '形としてのロード
        LQuest = My.Resources.questlist
        wPath = Directory.GetCurrentDirectory() & "\"
        wFilename = "questlist.dat"


        ' On first run the file is created from the resource and then loaded by the Try below.
        If Not File.Exists(wPath & wFilename) Then
            Dim stw As New StreamWriter(wPath & wFilename, False, System.Text.Encoding.GetEncoding("shift_jis"))

            stw.Write(LQuest)
            stw.Close()
        Else
            ' When a user file already exists, the built-in list is loaded through a temporary
            ' file before the user file is loaded.
            Dim stw As New StreamWriter(wPath & "quests_.dat", False, System.Text.Encoding.GetEncoding("shift_jis"))
            stw.Write(LQuest)
            stw.Close()
            MotherList.LoadOpt(wPath & "quests_.dat")
            File.Delete(wPath & "quests_.dat")
        End If

        ' A failed load shows message 103 and leaves MotherList with whatever was loaded before
        ' the failure.
        Try
            MotherList.LoadOpt(wPath & wFilename)
        Catch
            MsgBox("クエストファイル異常(103)")
        End Try

        If File.Exists(wPath & "quests.dat") Then
            File.Delete(wPath & "quests_.dat")
        End If
    End Sub

    Public Sub SaveMotherQuestlist()
        Dim wPath As String

        wPath = Directory.GetCurrentDirectory() & "\"

        ' Written to the same file LoadMotherQuestlist reads, in the working directory.
        MotherList.SaveNewOpt(wPath & "questlist.dat")

    End Sub

    Public Function isExistQuestlist(ByVal tgtquest As String) As Boolean
        Return MotherList.isExistKey(tgtquest)
    End Function


    ''' <summary>
    ''' Loads charaquest\&lt;name&gt;.dat for the selected character. The table is cleared only for
    ''' a non-blank name, so selecting the blank entry leaves the previous rows in place.
    ''' </summary>
    Public Sub loadCharaQuestlist()
        Dim LQuest As String
        Dim wPath As String
        Dim tgtchar As String

        '形としてのロード
        LQuest = My.Resources.questlist
        wPath = Directory.GetCurrentDirectory() & "\charaquest\"

        tgtchar = CB_QCharaList.SelectedItem.ToString

        'フォルダ検査＆作成
        If Not Directory.Exists(wPath) Then
            Directory.CreateDirectory(wPath)
            ' When the folder has just been created there is no file to read yet, so the load ends
            ' here.
            Return
        End If


        '空白でないなら読み込み
        If tgtchar <> "" Then
            'Newly initialize for use temporary.
            CurrentCharaQuest.Clear()

            ' A character without a file yet keeps an empty table.
            If File.Exists(wPath & tgtchar & ".dat") Then
                Try

                    CurrentCharaQuest.LoadOpt(wPath & tgtchar & ".dat")

                Catch
                    MsgBox("クエストファイル異常(103)")
                End Try
            End If
        End If
    End Sub

    Public Sub saveCharaQuestlist()
        Dim wPath As String
        Dim tgtchar As String

        wPath = Directory.GetCurrentDirectory() & "\charaquest\"

        tgtchar = CB_QCharaList.SelectedItem.ToString

        ' The blank entry is never saved, so no file with an empty name is created.
        If tgtchar <> "" Then
            CurrentCharaQuest.SaveNewOpt(wPath & tgtchar & ".dat")
        End If
    End Sub

    ''' <summary>
    ''' Recomputes, from today's date, whether each row is waiting ("待") or available, and may reset
    ''' weekly progress. It then re-sorts and recolours the grid. Rows whose date cannot be parsed
    ''' are left untouched.
    ''' </summary>
    Public Sub refreshQuestlist()
        '更新処理：今の日付とグリッドにある数値から処理を行う

        'もう探したクエストかの判定
        Dim wQuestid As String

        If TDGV_QList.Rows.Count > 0 Then
            For Each tgtrow As DataRow In CurrentCharaQuest.Rows
                Dim tgttime As Date

                '終了日時が本当にdatetime変換可能かテスト
                If Date.TryParse(Convert.ToString(tgtrow(1)), tgttime) Then
                    'クエストの遷移状態を取得
                    Dim targetid As Object = tgtrow(0)
                    ' The row stores the display name, so it is mapped back to the key MotherList
                    ' uses for type and interval.
                    wQuestid = MotherList.GetIDnamebyQuestname(targetid)

                    Dim typevalue As String

                    Dim targetinterval As Integer

                    typevalue = MotherList.GetQType(wQuestid)
                    targetinterval = MotherList.GetInterval(wQuestid)


                    Select Case typevalue
                        Case 0
                            ' Day-based: with an interval of 1, a run on day 0 is waiting for the
                            ' rest of day 0 and available from day 1.
                            If (Today.Date - tgttime.Date).TotalDays >= targetinterval Then
                                tgtrow(3) = ""
                            Else
                                tgtrow(3) = "待"
                            End If
                        ' Weekly: the reset point is the Tuesday after the stored date. passtime
                        ' is 0 on that Tuesday and becomes negative from the Wednesday on.
                        Case 1
                            'Check 次の火曜日
                            Dim passtime As Double = (CDate(calcNextTuesday(tgttime.Date)) - Date.Today.Date).TotalDays

                            Dim tgtItem As Object = tgtrow(2)
                            Dim SplitedData As Object

                            ' Progress "a/b" is compared as strings. When a equals b every weekly
                            ' run is used, so the row waits until the reset, which clears both
                            ' columns.
                            If tgtItem <> "" Then
                                SplitedData = tgtItem.split("/")

                                If SplitedData(0) = SplitedData(1) Then
                                    If passtime < 0 Then
                                        tgtrow(2) = ""
                                        tgtrow(3) = ""
                                    Else
                                        tgtrow(3) = "待"
                                    End If
                                Else
                                    ' Runs remain, so the row stays available, and the progress is
                                    ' cleared only once the reset has passed.
                                    If passtime < 0 Then
                                        tgtrow(2) = ""
                                        tgtrow(3) = ""
                                    Else
                                        tgtrow(3) = ""
                                    End If
                                End If
                            Else
                                ' A weekly quest with no progress counter is done once per week,
                                ' so it waits until the reset.
                                If passtime < 0 Then
                                    tgtrow(2) = ""
                                    tgtrow(3) = ""
                                Else
                                    tgtrow(3) = "待"
                                End If
                            End If
                    End Select
                End If


            Next

            ' Runs only when the grid has rows, so an empty table is neither sorted nor
            ' recoloured.
            QlistShowcolor()
        End If
    End Sub

    ''' <summary>
    ''' Returns the next Tuesday strictly after the given day, 1 to 7 days later. Thursday (4) gives
    ''' 9-4=5 days, Tuesday gives 7, Monday gives 1.
    ''' </summary>
    Private Function calcNextTuesday(ByVal tgtday As DateTime)
        Dim week As Integer = CInt(tgtday.DayOfWeek)
        Dim dd As Integer = IIf(week >= 2, 9 - week, 2 - week)

        Return tgtday.AddDays(dd)

    End Function


    Private Sub QlistShowcolor()
        ' Sorting first changes the grid row order, so colours are applied after the sort to stay
        ' with the right rows.
        QlistSort()
        For i As Integer = 0 To TDGV_QList.Rows.Count - 1
            Dim tgtrow As DataGridViewRow = TDGV_QList.Rows(i)
            Dim tgtstate As String

            ' Cell 3 may hold no value, which is treated as not waiting.
            If tgtrow.Cells(3).Value Is Nothing Then
                tgtstate = ""
            Else
                tgtstate = tgtrow.Cells(3).Value.ToString
            End If

            ' Waiting rows are pink and all others white, so the colour is reset when a row
            ' becomes available again.
            If tgtstate = "待" Then
                tgtrow.DefaultCellStyle.BackColor = Color.Pink
            Else
                tgtrow.DefaultCellStyle.BackColor = Color.White
            End If

        Next
    End Sub

    Private Sub QlistSort()
        ' Sorts on the bound view by sortkey ascending, then by the user-entered fav value
        ' descending.
        CurrentCharaQuest.DefaultView.Sort = "sortkey ASC, fav DESC"
    End Sub

    ''' <summary>
    ''' Re-colours after the user sorts by a column header, because row styles are set per row
    ''' position.
    ''' </summary>
    Private Sub TDGV_QList_Sorted(sender As Object, e As EventArgs) Handles TDGV_QList.Sorted
        QlistShowcolor()
    End Sub

    Private Sub CB_QCharaList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_QCharaList.SelectedIndexChanged
        'キャラ別状態遷移記録ファイルの読み込み、遷移状態の更新

        '対象キャラが変わるためキャラ状態遷移ファイルの再読み込み
        RefreshQuest2Char()
        ' The reloaded rows have stale waiting marks until they are recomputed for today.
        refreshQuestlist()
    End Sub


    ''' <summary>
    ''' Opens the shared dialog in add mode with cleared fields. On OK, the Day radio button gives
    ''' type 0 and the other gives type 1.
    ''' </summary>
    Private Sub BTN_AddQuest_Click(sender As Object, e As EventArgs) Handles BTN_AddQuest.Click
        Dim questtype As String

        wQuestinfo.TB_Gameid.Text = ""
        wQuestinfo.TB_Showname.Text = ""
        wQuestinfo.Num_DayInterval.Value = 1
        wQuestinfo.RB_Day.Checked = True
        wQuestinfo.CB_Editmode.Checked = False
        'モードセット：追加 
        wQuestinfo.parentct = Me
        ' New rows are saved as enabled ("1") with empty free text.
        If wQuestinfo.ShowDialog() = DialogResult.OK Then
            If wQuestinfo.RB_Day.Checked = True Then
                questtype = "0"

            Else
                questtype = "1"

            End If

            MotherList.SetRow(wQuestinfo.TB_Gameid.Text, questtype, wQuestinfo.Num_DayInterval.Value.ToString, wQuestinfo.TB_Showname.Text, "", "1")
        End If

    End Sub

    ''' <summary>
    ''' Works only with exactly one selected row. Cell 0 is the key used to prefill interval and
    ''' type from MotherList, and cell 3 prefills the display name.
    ''' </summary>
    Private Sub BTN_Editquest_Click(sender As Object, e As EventArgs) Handles BTN_Editquest.Click
        Dim questtype As String

        If QuestList.SelectedRows.Count = 1 Then
            Dim tgtrow As String

            tgtrow = QuestList.SelectedRows(0).Cells(0).Value

            If tgtrow = "" Then
                wQuestinfo.TB_Gameid.Text = ""
                wQuestinfo.TB_Showname.Text = ""
                wQuestinfo.Num_DayInterval.Value = 1
                wQuestinfo.RB_Day.Checked = True
            Else
                wQuestinfo.TB_Gameid.Text = tgtrow
                wQuestinfo.TB_Showname.Text = QuestList.SelectedRows(0).Cells(3).Value
                wQuestinfo.Num_DayInterval.Value = MotherList.GetInterval(tgtrow)
                If MotherList.GetQType(tgtrow) = "0" Then
                    wQuestinfo.RB_Day.Checked = True
                Else
                    wQuestinfo.RB_weekly.Checked = True
                End If
            End If

            ' Edit mode is set on the shared dialog, which the add button resets to unchecked.
            wQuestinfo.CB_Editmode.Checked = True
            wQuestinfo.parentct = Me
            If wQuestinfo.ShowDialog() = DialogResult.OK Then
                If wQuestinfo.RB_Day.Checked = True Then
                    questtype = "0"

                Else
                    questtype = "1"

                End If

                ' The edited row keeps its free text and its enable flag.
                MotherList.SetRow(wQuestinfo.TB_Gameid.Text, questtype, wQuestinfo.Num_DayInterval.Value.ToString, wQuestinfo.TB_Showname.Text, MotherList.GetText(tgtrow), IIf(tgtrow = "" OrElse MotherList.isExistKey(tgtrow), "1", "0"))
            End If

        End If
    End Sub


    Private Sub BTN_DelQuest_Click(sender As Object, e As EventArgs) Handles BTN_DelQuest.Click
        If QuestList.SelectedRows.Count = 1 Then
            Dim tM As New TMsgBox("選択行を削除します。よろしいですか？", MsgBoxStyle.OkCancel)
            Dim tgtrow As Object

            ' The row keyed by cell 0 is removed only when the confirmation box reports OK.
            If tM.DialogResult = Windows.Forms.DialogResult.OK Then

                tgtrow = QuestList.SelectedRows(0).Cells(0).Value
                MotherList.DelRow(tgtrow)
            End If

        End If
    End Sub

    Private Sub QuestList_SelectionChanged(sender As Object, e As EventArgs) Handles QuestList.SelectionChanged
        ' Matches the single-selection guards in the edit and delete handlers.
        If QuestList.SelectedRows.Count = 1 Then
            BTN_DelQuest.Enabled = True
            BTN_Editquest.Enabled = True
        Else
            BTN_DelQuest.Enabled = False
            BTN_Editquest.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Saves the current table first, then recomputes the waiting marks for today.
    ''' </summary>
    Private Sub BTN_QCharaRefresh_Click(sender As Object, e As EventArgs) Handles BTN_QCharaRefresh.Click
        saveCharaQuestlist()
        refreshQuestlist()

    End Sub

    Private Sub BTN_Savequest_Click(sender As Object, e As EventArgs) Handles BTN_Savequest.Click
        SaveMotherQuestlist()
    End Sub

    Private Sub QuestList_Resize(sender As Object, e As EventArgs)
        '最初の一回はQuestList.DataSourceがnothing
        If QuestList.DataSource Is Nothing Then
            Exit Sub
        End If

        ' The first column of TDGV_QList widens by the form width beyond 500. A 700-pixel form
        ' gives 205 + 200 = 405.
        TDGV_QList.Columns(0).Width = 205 + sender.Width - 500
    End Sub

    ''' <summary>
    ''' Handles chat lines that carry no quest event. A security number message has its digits
    ''' copied to the clipboard.
    ''' </summary>
    Private Sub GetQuestSpecialStrings(line As String)
        'セキュリティ番号は188番です
        If line.StartsWith("セキュリティ番号は") Then
            Dim rMatch As Match = rQ_sanctuaries.Match(line)

            If rMatch.Success Then
                ' Only the captured digits are copied, so 188 is copied from the example in the
                ' comment above.
                Clipboard.SetText(rMatch.Groups("tgttxt").Value)
            End If
        End If
    End Sub

End Class
