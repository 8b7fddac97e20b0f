' Keeps three keyed tables of settings in memory as DataTables and moves them to and from
' comma-separated text files in Shift_JIS (code page 932). Each class follows the same cycle.
' LoadOpt feeds each file line to SetRow. Callers then edit or query rows by the primary-key
' "name" column. To save, SaveOpt rewrites only the data lines already in the file and keeps its
' "#" comment lines, while SaveNewOpt replaces the whole file with one line per row. In every
' class the save methods write fields in the order LoadOpt passes them to SetRow, so a saved file
' loads back into the same columns.
Imports System.IO
Imports System.Text

''' <summary>
''' Rows keyed by name hold date, state, sortkey and fav as strings. sortkey is set to "" on insert
''' and is not written to or read from a file by this class.
''' </summary>
Public Class cCharaQuest
    Inherits DataTable
    Private maxID As Integer

    ''' <summary>
    ''' The save methods address columns by position (r(1), r(2), r(4)), so adding or reordering a
    ''' column here changes what gets written.
    ''' </summary>
    Public Sub New()
        Dim column As DataColumn

        column = New DataColumn()
        column.ColumnName = "name"
        column.ReadOnly = False
        column.Unique = True
        Columns.Add(column)
        ' The primary key is what lets Rows.Find(key) work in every method below. Adding a second
        ' row with the same name raises a ConstraintException, which SetRow avoids by calling Find
        ' first.
        PrimaryKey = (New DataColumn() {Columns("name")})

        column = New DataColumn()
        column.ColumnName = "date"
        column.ReadOnly = False
        column.Unique = False ' 重複を許す。
        Columns.Add(column)

        column = New DataColumn()
        column.ColumnName = "state"
        column.ReadOnly = False
        column.Unique = False
        Columns.Add(column)

        column = New DataColumn()
        column.ColumnName = "sortkey"
        column.ReadOnly = False
        column.Unique = False
        Columns.Add(column)

        column = New DataColumn()
        column.ColumnName = "fav"
        column.ReadOnly = False
        column.Unique = False
        Columns.Add(column)

        maxID = 0

    End Sub

    ''' <summary>
    ''' Updates the row with this key or adds one when none exists. When a file holds the same key
    ''' twice, the later line's values win.
    ''' </summary>
    Public Sub SetRow(key As String, ondate As String, state As String, fav As String)
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            ' The key column is unlocked only for this assignment and locked again afterwards, so
            ' once any existing row has been updated, the name column stays ReadOnly.
            Columns("name").ReadOnly = False
            r("name") = key
            r("date") = ondate
            r("state") = state
            ' On an existing row fav is replaced unless the caller passes "nochange".
            If fav <> "nochange" Then
                r("fav") = fav
            End If
            Columns("name").ReadOnly = True
        Else
            r = NewRow()
            r("name") = key
            r("date") = ondate
            r("state") = state
            ' New rows start with an empty sortkey because no argument carries one.
            r("sortkey") = ""
            r("fav") = fav
            Rows.Add(r)
        End If
    End Sub

    ''' <summary>
    ''' A key with no row is ignored.
    ''' </summary>
    Public Sub DelRow(key As String)
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            r.Delete()
        End If
    End Sub

    ''' <summary>
    ''' Updates the file in place. Comment lines are kept and blank lines are dropped. Each data
    ''' line whose trimmed first field matches a key is rebuilt from that row; other lines are
    ''' copied unchanged. Keys that have no line in the file are not added. Returns False without
    ''' writing when the file does not exist.
    ''' </summary>
    Public Function SaveOpt(fname As String) As Boolean
        If Not File.Exists(fname) Then Return False

        Dim sr As New StreamReader(fname, Encoding.GetEncoding(932))
        Dim sbuf As String
        Dim sp As String()
        Dim dt As String = ""
        Dim r As DataRow

        ' The whole file is gathered into dt and the reader is closed before the writer opens the
        ' same path, because the writer truncates the file.
        While sr.Peek >= 0
            sbuf = sr.ReadLine
            ' The empty test must run first, since Substring(0, 1) on an empty string throws.
            If sbuf = "" Then
            ElseIf sbuf.Substring(0, 1) = "#" Then
                dt += sbuf & vbCrLf
            Else
                sp = sbuf.Split(",")
                ' A line with no comma splits into one field and is copied through unchanged.
                If sp.Length >= 2 Then

                    r = Rows.Find(sp(0).Trim)
                    If r IsNot Nothing Then
                        ' Rebuilt as name,date,state,fav followed by a trailing comma. sortkey at
                        ' index 3 is skipped, which keeps the line in the order LoadOpt hands to
                        ' SetRow.
                        sbuf = sp(0).Trim & "," & r(1).ToString & "," & r(2).ToString & "," & r(4).ToString & ","
                    End If
                End If
                dt += sbuf & vbCrLf
            End If
        End While
        sr.Close()

        Dim sw As New StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))
        sw.Write(dt)
        sw.Close()
        Return True

    End Function

    ''' <summary>
    ''' Merges the file into the table through SetRow: rows not mentioned in the file remain, and
    ''' keys in the file overwrite their rows. Returns False only when the file is missing.
    ''' </summary>
    Public Function LoadOpt(fname As String) As Boolean
        Dim sp(10) As String
        Dim sr As StreamReader
        Dim sbuf As String
        Dim enc_sjis As Encoding = Encoding.GetEncoding(932)
        Dim enc_uni As Encoding = Encoding.Unicode
        Dim bSJIS As Byte() = New Byte() {}
        Dim mstr As String

        If Not File.Exists(fname) Then Return False


        'ユーザファイルの読み込み
        sr = New StreamReader(fname, System.Text.Encoding.GetEncoding("shift_jis"))
' Each GoTo Readnext jumps back in front of the While, so it simply moves on to the next line.
Readnext:
        While sr.Peek >= 0
            sbuf = sr.ReadLine

            '一文字に変換
            bSJIS = enc_sjis.GetBytes(sbuf)
            ' The line is encoded to Shift_JIS and converted through UTF-16 back into a string,
            ' which gives the same text as sbuf for characters Shift_JIS can hold.
            mstr = enc_uni.GetString(System.Text.Encoding.Convert(enc_sjis, enc_uni, bSJIS))
            If mstr = "" Then GoTo Readnext
            If mstr.Substring(0, 1) = "#" Then GoTo Readnext    ' コメント
            If mstr.IndexOf(",") = -1 Then GoTo Readnext       ' カンマ編集
            ' Padding makes sp(0) to sp(3) exist for short lines: "k,d" becomes "k,d,,," and
            ' splits into k, d, "", "", "". State and fav then arrive as "", and "" replaces fav
            ' on an existing row because only "nochange" keeps it.
            mstr += ",,,"
            sp = mstr.Split(",")
            ' Fields are passed untrimmed, whereas SaveOpt looks keys up with Trim.
            SetRow(sp(0), sp(1), sp(2), sp(3))

        End While
        sr.Close()
        Return True

    End Function

    ''' <summary>
    ''' Replaces the file with one line per row in table order, using the same name,date,state,fav
    ''' layout as SaveOpt. Comment lines in the old file are lost, and the file need not exist
    ''' beforehand.
    ''' </summary>
    Public Function SaveNewOpt(fname As String) As Boolean
        Dim dt As String = ""
        Dim sw As StreamWriter
        Dim r As DataRow
        Dim mStr As String

        'ユーザファイルの保存
        For Each r In Rows
            mStr = r(0).ToString & "," & r(1).ToString & "," & r(2).ToString & "," & r(4).ToString & ","
            dt += mStr & vbCrLf
        Next

        'ユーザファイルの書き込み
        sw = New StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))
        sw.Write(dt)
        sw.Close()

        Return True

    End Function

    ''' <summary>
    ''' True for any row with this key, whatever its values.
    ''' </summary>
    Public Function isExistKey(key As String) As Boolean
        Dim r As DataRow

        r = Rows.Find(key)
        If r Is Nothing Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' An unknown key gives "", the same as a row whose state is empty.
    ''' </summary>
    Public Function Getstatestr(key As String) As String
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            Return r("state").ToString
        End If
        Return ""
    End Function
    ''' <summary>
    ''' An unknown key gives "", the same as a row with an empty date.
    ''' </summary>
    Public Function GetExecDate(key As String) As String
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            Return r("date").ToString
        End If
        Return ""
    End Function

End Class

''' <summary>
''' Rows keyed by name hold type, interval, gamename and text as strings, plus a Boolean enable
''' flag. Several lookups below treat a disabled row as if its key were absent.
''' </summary>
Public Class cQuest
    Inherits DataTable
    Private maxID As Integer

    Public Sub New()
        Dim column As DataColumn

        column = New DataColumn()
        column.ColumnName = "name"
        column.ReadOnly = False
        column.Unique = True
        Columns.Add(column)
        PrimaryKey = (New DataColumn() {Columns("name")})

        column = New DataColumn()
        column.ColumnName = "type"
        column.ReadOnly = False
        column.Unique = False ' 重複を許す。
        Columns.Add(column)

        column = New DataColumn()
        column.ColumnName = "interval"
        column.ReadOnly = False
        column.Unique = False
        Columns.Add(column)

        column = New DataColumn()
        column.ColumnName = "gamename"
        column.ReadOnly = False
        column.Unique = False
        Columns.Add(column)

        column = New DataColumn()
        column.ColumnName = "text"
        column.ReadOnly = False
        column.Unique = False
        Columns.Add(column)

        ' enable is the only typed column. Each setter converts its string argument so that only
        ' "0" gives False: "1", "" and "yes" all give True.
        column = New DataColumn("enable", GetType(Boolean))
        column.ReadOnly = False
        column.Unique = False
        Columns.Add(column)

        maxID = 0

    End Sub

    ''' <summary>
    ''' Adds a row only when the key is new and leaves an existing row untouched, whereas SetRow
    ''' overwrites it.
    ''' </summary>
    Public Sub SetNewRow(name As String, type As String, interval As String, gname As String, text As String, enable As String)
        Dim r As DataRow

        r = Rows.Find(name)
        If r Is Nothing Then
            r = NewRow()
            r("name") = name
            r("type") = type
            r("interval") = interval
            r("text") = text
            r("gamename") = gname
            r("enable") = (enable <> "0")
            Rows.Add(r)
        End If
    End Sub

    Public Sub SetRow(key As String, type As String, interval As String, gname As String, text As String, enable As String)
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            ' Same unlock-then-lock of the key column as in cCharaQuest.SetRow; the name column
            ' stays ReadOnly after any update.
            Columns("name").ReadOnly = False
            r("name") = key
            r("type") = type
            r("interval") = interval
            r("text") = text
            r("gamename") = gname
            r("enable") = (enable <> "0")
            Columns("name").ReadOnly = True
        Else
            r = NewRow()
            r("name") = key
            r("type") = type
            r("interval") = interval
            r("text") = text
            r("gamename") = gname
            r("enable") = (enable <> "0")
            Rows.Add(r)
        End If
    End Sub

    Public Sub DelRow(key As String)
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            r.Delete()
            '削除履歴として再書き込みが必要だが、画面でのリスト削除なので無視
        End If
    End Sub

    ''' <summary>
    ''' Same in-place rewrite as cCharaQuest.SaveOpt, but each matched line is rebuilt as
    ''' name,type,interval,gamename,text,enable followed by a comma.
    ''' </summary>
    Public Function SaveOpt(fname As String) As Boolean
        If Not File.Exists(fname) Then Return False

        Dim sr As New StreamReader(fname, Encoding.GetEncoding(932))
        Dim sbuf As String
        Dim sp As String()
        Dim dt As String = ""
        Dim r As DataRow

        While sr.Peek >= 0
            sbuf = sr.ReadLine
            If sbuf = "" Then
            ElseIf sbuf.Substring(0, 1) = "#" Then
                dt += sbuf & vbCrLf
            Else
                sp = sbuf.Split(",")
                If sp.Length >= 2 Then

                    r = Rows.Find(sp(0).Trim)
                    If r IsNot Nothing Then
                        ' IIf yields 1 or 0, which is stored as True or False. A VB True is -1 as
                        ' a number, so -sta prints 1 for an enabled row and 0 for a disabled one,
                        ' and LoadOpt reads those back as True and False.
                        Dim sta As Boolean = IIf(r.Item(5), 1, 0)   'Trueなら1
                        sbuf = sp(0).Trim & "," & r(1).ToString & "," & r(2).ToString & "," & r(3).ToString & "," & r(4).ToString & "," & -sta & ","
                    End If
                End If
                dt += sbuf & vbCrLf
            End If
        End While
        sr.Close()

        Dim sw As New StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))
        sw.Write(dt)
        sw.Close()
        Return True

    End Function

    ''' <summary>
    ''' Same merge as cCharaQuest.LoadOpt but with six fields per line.
    ''' </summary>
    Public Function LoadOpt(fname As String) As Boolean
        Dim sp(10) As String
        Dim sr As StreamReader
        Dim sbuf As String
        Dim enc_sjis As Encoding = Encoding.GetEncoding(932)
        Dim enc_uni As Encoding = Encoding.Unicode
        Dim bSJIS As Byte() = New Byte() {}
        Dim mstr As String

        If Not File.Exists(fname) Then Return False


        'ユーザファイルの読み込み
        sr = New StreamReader(fname, System.Text.Encoding.GetEncoding("shift_jis"))
Readnext:
        While sr.Peek >= 0
            sbuf = sr.ReadLine

            '一文字に変換
            bSJIS = enc_sjis.GetBytes(sbuf)
            mstr = enc_uni.GetString(System.Text.Encoding.Convert(enc_sjis, enc_uni, bSJIS))
            If mstr = "" Then GoTo Readnext
            If mstr.Substring(0, 1) = "#" Then GoTo Readnext    ' コメント
            If mstr.IndexOf(",") = -1 Then GoTo Readnext       ' カンマ編集
            ' The padding guarantees sp(0) to sp(5). For example, "a,b" splits to a, b, "", "",
            ' "", "".
            mstr += ",,,,"
            sp = mstr.Split(",")
            ' A line without an enable field loads as enabled, since the padding supplies "" and
            ' only "0" disables.
            SetRow(sp(0), sp(1), sp(2), sp(3), sp(4), sp(5))

        End While
        sr.Close()
        Return True

    End Function

    Public Function SaveNewOpt(fname As String) As Boolean
        ' dt starts with a line break, so the file begins with a blank line, which LoadOpt skips.
        Dim dt As String = vbCrLf
        Dim sbuf As String
        Dim r As DataRow
        Dim stastr As String

        'ユーザファイルの保存
        For Each r In Rows
            ' stastr becomes "1" or "0", the same text SaveOpt writes.
            stastr = IIf(r.Item(5), 1, 0)
            sbuf = r(0).ToString & "," & r(1).ToString & "," & r(2).ToString & "," & r(3).ToString & "," & r(4).ToString & "," & stastr & ","
            dt += sbuf & vbCrLf
        Next

        'ユーザファイルの書き込み
        Dim sw As New StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))
        sw.Write(dt)
        sw.Close()

        Return True

    End Function
    ''' <summary>
    ''' Produces the same text as SaveNewOpt: a leading blank line, then one line per row.
    ''' </summary>
    Public Function SaveNewOpt2(fname As String, v As String) As Boolean
        Dim dt As String = vbCrLf
        Dim sbuf As String
        Dim r As DataRow

        'ユーザファイルの保存
        For Each r In Rows
            ' enable is written as 1 or 0, as SaveNewOpt does, since LoadOpt takes only "0" as
            ' disabled.
            sbuf = r(0).ToString & "," & r(1).ToString & "," & r(2).ToString & "," & r(3).ToString & "," & r(4).ToString & "," & IIf(r.Item(5), 1, 0) & ","
            dt += sbuf & vbCrLf
        Next

        'ユーザファイルの書き込み
        Dim sw As New StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))
        sw.Write(dt)
        sw.Close()

        Return True

    End Function


    ''' <summary>
    ''' An unknown key gives "".
    ''' </summary>
    Public Function GetQType(key As String) As String
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            Return r("type").ToString
        End If
        Return ""

    End Function

    ''' <summary>
    ''' An unknown key gives 0. For a known key the stored interval must be a whole number, because
    ''' Integer.Parse throws FormatException on other text, including the "" that a short file line
    ''' loads.
    ''' </summary>
    Public Function GetInterval(key As String) As Integer
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            Return Integer.Parse(r("interval").ToString)
        End If
        Return 0

    End Function

    ''' <summary>
    ''' An unknown key gives "".
    ''' </summary>
    Public Function GetText(key As String) As String
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            Return r("text").ToString
        End If
        Return ""

    End Function

    Public Function GetBoolean(key As String) As Boolean
        Dim r As DataRow

        r = Rows.Find(key)
        ' AndAlso tests r before reading enable, so an unknown key falls through to the final
        ' Return False instead of failing on Nothing, and a disabled row returns False here.
        If r IsNot Nothing AndAlso Not r("enable") Then Return False
        If r IsNot Nothing Then
            Return r("name").ToString = "1"
        End If
        Return False

    End Function

    Public Function isExistKey(key As String) As Boolean
        Dim r As DataRow

        r = Rows.Find(key)
        ' Unlike cCharaQuest.isExistKey, this returns the row's enable flag, so a disabled key
        ' reports False just like a missing one.
        If r IsNot Nothing Then
            Return r("enable")
        End If
        Return False

    End Function

    Public Function GetQuestname(key As String) As String
        Dim r As DataRow

        r = Rows.Find(key)
        ' A disabled row gives "", the same as a missing key.
        If r IsNot Nothing AndAlso Not r("enable") Then Return ""
        If r IsNot Nothing Then
            Return r("gamename").ToString
        End If
        Return ""

    End Function

    ''' <summary>
    ''' Scans rows in table order for the first whose gamename equals qname and returns its key, or
    ''' "" when none matches. The loop stops at that first match even when it is disabled. With rows
    ''' A (disabled) and B (enabled) both having gamename "X", the result for "X" is "", not B.
    ''' </summary>
    Public Function GetIDnamebyQuestname(qname As String) As String
        Dim dr As DataRow
        Dim k As String = ""
        For i As Integer = 0 To Rows.Count - 1
            dr = Rows(i)
            If dr.Item("gamename") = qname Then
                If dr.Item("enable") Then
                    k = dr.Item("name")
                End If
                Exit For
            End If
        Next
        Return k
    End Function

End Class

''' <summary>
''' Rows keyed by name hold quest, interval and text as strings. Loading and saving follow the same
''' pattern as the other two tables, with four fields per line.
''' </summary>
Public Class cQuestlimit
    Inherits DataTable
    Private maxID As Integer

    Public Sub New()
        Dim column As DataColumn

        column = New DataColumn()
        column.ColumnName = "name"
        column.ReadOnly = False
        column.Unique = True
        Columns.Add(column)
        PrimaryKey = (New DataColumn() {Columns("name")})

        column = New DataColumn()
        column.ColumnName = "quest"
        column.ReadOnly = False
        column.Unique = False
        Columns.Add(column)

        column = New DataColumn()
        column.ColumnName = "interval"
        column.ReadOnly = False
        column.Unique = False
        Columns.Add(column)

        column = New DataColumn()
        column.ColumnName = "text"
        column.ReadOnly = False
        column.Unique = False
        Columns.Add(column)

        maxID = 0

    End Sub

    ''' <summary>
    ''' Adds a row only when the key is new; SetRow is the method that overwrites.
    ''' </summary>
    Public Sub SetNewRow(name As String, quest As String, interval As String, text As String)
        Dim r As DataRow

        r = Rows.Find(name)
        If r Is Nothing Then
            r = NewRow()
            r("name") = name
            r("quest") = quest
            r("interval") = interval
            r("text") = text
            Rows.Add(r)
        End If
    End Sub

    Public Sub SetRow(key As String, quest As String, interval As String, text As String)
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            ' Same unlock-then-lock of the key column as the other SetRow methods.
            Columns("name").ReadOnly = False
            r("name") = key
            r("quest") = quest
            r("interval") = interval
            r("text") = text
            Columns("name").ReadOnly = True
        Else
            r = NewRow()
            r("name") = key
            r("quest") = quest
            r("interval") = interval
            r("text") = text
            Rows.Add(r)
        End If
    End Sub

    Public Sub DelRow(key As String)
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            r.Delete()
            '削除履歴として再書き込みが必要だが、画面でのリスト削除なので無視
        End If
    End Sub

    ''' <summary>
    ''' Same in-place rewrite as cCharaQuest.SaveOpt.
    ''' </summary>
    Public Function SaveOpt(fname As String) As Boolean
        If Not File.Exists(fname) Then Return False

        Dim sr As New StreamReader(fname, Encoding.GetEncoding(932))
        Dim sbuf As String
        Dim sp As String()
        Dim dt As String = ""
        Dim r As DataRow

        While sr.Peek >= 0
            sbuf = sr.ReadLine
            If sbuf = "" Then
            ElseIf sbuf.Substring(0, 1) = "#" Then
                dt += sbuf & vbCrLf
            Else
                sp = sbuf.Split(",")
                If sp.Length >= 2 Then

                    r = Rows.Find(sp(0).Trim)
                    If r IsNot Nothing Then
                        ' Rebuilt as name,quest,interval,text followed by a comma, the order
                        ' LoadOpt passes to SetRow.
                        sbuf = sp(0).Trim & "," & r(1).ToString & "," & r(2).ToString & "," & r(3).ToString & ","
                    End If
                End If
                dt += sbuf & vbCrLf
            End If
        End While
        sr.Close()

        Dim sw As New StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))
        sw.Write(dt)
        sw.Close()
        Return True

    End Function

    ''' <summary>
    ''' Same merge as the other LoadOpt methods; returns False only when the file is missing.
    ''' </summary>
    Public Function LoadOpt(fname As String) As Boolean
        Dim sp(10) As String
        Dim sr As StreamReader
        Dim sbuf As String
        Dim enc_sjis As Encoding = Encoding.GetEncoding(932)
        Dim enc_uni As Encoding = Encoding.Unicode
        Dim bSJIS As Byte() = New Byte() {}
        Dim mstr As String

        If Not File.Exists(fname) Then Return False


        'ユーザファイルの読み込み
        sr = New StreamReader(fname, System.Text.Encoding.GetEncoding("shift_jis"))
Readnext:
        While sr.Peek >= 0
            sbuf = sr.ReadLine

            '一文字に変換
            bSJIS = enc_sjis.GetBytes(sbuf)
            mstr = enc_uni.GetString(System.Text.Encoding.Convert(enc_sjis, enc_uni, bSJIS))
            If mstr = "" Then GoTo Readnext
            If mstr.Substring(0, 1) = "#" Then GoTo Readnext    ' コメント
            If mstr.IndexOf(",") = -1 Then GoTo Readnext       ' カンマ編集
            ' Padding makes sp(0) to sp(3) exist: "k,q" becomes "k,q,,," and splits into k, q, "",
            ' "", "".
            mstr += ",,,"
            sp = mstr.Split(",")
            SetRow(sp(0), sp(1), sp(2), sp(3))

        End While
        sr.Close()
        Return True

    End Function

    ''' <summary>
    ''' Replaces the file with a leading blank line and then one name,quest,interval,text line per
    ''' row; comment lines in the old file are lost.
    ''' </summary>
    Public Function SaveNewOpt(fname As String) As Boolean
        Dim dt As String = vbCrLf
        Dim sbuf As String
        Dim r As DataRow

        'ユーザファイルの保存
        For Each r In Rows
            sbuf = r(0).ToString & "," & r(1).ToString & "," & r(2).ToString & "," & r(3).ToString & ","
            dt += sbuf & vbCrLf
        Next

        'ユーザファイルの書き込み
        Dim sw As New StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))
        sw.Write(dt)
        sw.Close()

        Return True

    End Function
    ''' <summary>
    ''' Writes the same text as SaveNewOpt.
    ''' </summary>
    Public Function SaveNewOpt2(fname As String, v As String) As Boolean
        Dim dt As String = vbCrLf
        Dim sbuf As String
        Dim r As DataRow

        'ユーザファイルの保存
        For Each r In Rows
            sbuf = r(0).ToString & "," & r(1).ToString & "," & r(2).ToString & "," & r(3).ToString & ","
            dt += sbuf & vbCrLf
        Next

        'ユーザファイルの書き込み
        Dim sw As New StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))
        sw.Write(dt)
        sw.Close()

        Return True

    End Function

    Public Function GetWeight(key As String) As String
        Dim r As DataRow

        r = Rows.Find(key)
        ' This table has no weight column, so every key gives "".
        If r IsNot Nothing AndAlso Columns.Contains("weight") Then
            Return r("weight").ToString
        End If
        Return ""

    End Function

    Public Function GetCost(key As String) As String
        Dim r As DataRow

        r = Rows.Find(key)
        ' This table has no cost column, so every key gives "".
        If r IsNot Nothing AndAlso Columns.Contains("cost") Then
            Return r("cost").ToString
        End If
        Return ""

    End Function

    ''' <summary>
    ''' An unknown key gives "".
    ''' </summary>
    Public Function GetText(key As String) As String
        Dim r As DataRow

        r = Rows.Find(key)
        If r IsNot Nothing Then
            Return r("text").ToString
        End If
        Return ""

    End Function

    Public Function GetBoolean(key As String) As Boolean
        Dim r As DataRow

        ' An unknown key gives False.
        r = Rows.Find(key)
        If r IsNot Nothing Then
            Return r("name").ToString = "1"
        End If
        Return False

    End Function

End Class
