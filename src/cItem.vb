''' <summary>
''' Keeps item records in a DataTable keyed by a numeric id, with a name, cost, weight and free
''' text, plus two prices derived from the cost: sale is half the cost, and OC10 is that half times
''' 1.24. LoadOpt reads comma-separated lines from a code page 932 file into SetRow. SaveOpt and
''' both SaveNewOpt functions write id, name, cost, weight and text back out, first rebuilding a
''' missing cost as twice the sale. The get functions find rows by id or by exact name and return an
''' empty string when nothing matches. The set...toId subs change one field by reading the others
''' back and passing them all to SetRow.
''' </summary>
Public Class cItem
    Inherits DataTable
    ''' <summary>
    ''' Highest id found by the last searchMaxID call; only the constructor and searchMaxID write
    ''' it.
    ''' </summary>
    Dim maxID As Integer

    Public Sub New()
        ' Only the id column is given a type; the other columns keep the default string type, so
        ' derived numbers such as sale are stored as text.
        Dim c As New DataColumn With {
            .DataType = Type.GetType("System.Double"),
            .ColumnName = "id",
            .ReadOnly = False,
            .Unique = True
        }
        MyBase.Columns.Add(c)

        Me.PrimaryKey = {Me.Columns("id")}

        c = New DataColumn With {
            .ColumnName = "name",
            .ReadOnly = False,
            .Unique = False
        }
        MyBase.Columns.Add(c)

        c = New DataColumn With {
            .ColumnName = "cost",
            .ReadOnly = False,
            .Unique = False
        }
        c.ColumnMapping = MappingType.Hidden
        MyBase.Columns.Add(c)

        c = New DataColumn With {
            .ColumnName = "weight",
            .ReadOnly = False,
            .Unique = False
        }
        MyBase.Columns.Add(c)

        c = New DataColumn With {
            .ColumnName = "sale",
            .ReadOnly = False,
            .Unique = False
        }
        MyBase.Columns.Add(c)

        c = New DataColumn With {
            .ColumnName = "OC10",
            .ReadOnly = False,
            .Unique = False
        }
        MyBase.Columns.Add(c)

        c = New DataColumn With {
            .ColumnName = "text",
            .ReadOnly = False,
            .Unique = False
        }
        MyBase.Columns.Add(c)

        maxID = 0

    End Sub

    ''' <summary>
    ''' Adds a row only when the id is new; an existing id is left untouched, whereas SetRow would
    ''' overwrite it.
    ''' </summary>
    Public Overloads Sub SetNewRow(id As String, name As String, cost As String, weight As String, text As String)
        Dim r As DataRow
        r = MyBase.Rows.Find(id)

        If r Is Nothing Then
            r = MyBase.NewRow
            r("id") = id
            r("name") = name
            r("weight") = weight
            r("cost") = cost
            r("text") = text
            ' sale and OC10 stay empty when cost is empty; a non-numeric cost makes CDbl throw
            ' before the row is added.
            If cost <> "" Then
                ' Rounds up and applies 1.24 to the unrounded half, so results differ from SetRow:
                ' cost 7 gives sale Ceiling(3.5) = 4 and OC10 Ceiling(4.34) = 5, where SetRow
                ' gives 3 and 3.
                r("sale") = Math.Ceiling(CDbl(cost) / 2)
                r("OC10") = Math.Ceiling(CDbl(cost) / 2 * 1.24)
            End If
            MyBase.Rows.Add(r)
        End If
    End Sub
    ''' <summary>
    ''' Updates the row with this key, or adds one if the key is absent; the value argument goes
    ''' into the name column.
    ''' </summary>
    Public Overloads Sub SetRow(key As String, value As String, cost As String, weight As String, text As String)
        Dim row As DataRow

        row = MyBase.Rows.Find(key)
        'If found , change row
        If row IsNot Nothing Then
            Columns("id").ReadOnly = False
            row("name") = value
            ' cost is always replaced, even by an empty string, but an empty cost leaves the old
            ' sale and OC10 in place, so they can then disagree with the stored cost.
            row("cost") = cost
            If weight <> "" Then
                row("weight") = weight
            End If
            If cost <> "" Then
                ' With cost 100, sale is Floor(50) = 50 and OC10 is Floor(50 * 1.24) = 62.
                row("sale") = Math.Floor(CDbl(cost) / 2)
                row("OC10") = Math.Floor(Math.Floor(CDbl(cost) / 2) * 1.24)
            End If
            ' text is replaced when weight or text is non-empty, so an update with both empty
            ' keeps both the old weight and the old text.
            If weight <> "" Or text <> "" Then
                row("text") = text
            End If
            ' The id column stays read-only after any update made through this branch.
            Columns("id").ReadOnly = True
            Exit Sub
        End If

        '値の設定。
        row = MyBase.NewRow()
        ' A new row takes every argument as given, so an empty weight or text is stored as an
        ' empty string.
        row("id") = key
        row("name") = value
        row("cost") = cost
        row("weight") = weight
        row("text") = text
        If cost <> "" Then
            row("sale") = Math.Floor(CDbl(cost) / 2)
            ' The half is floored before applying the 1.24 factor, as in the update branch above.
            ' With cost 7, sale is 3 and OC10 is Floor(3 * 1.24) = 3.
            row("OC10") = Math.Floor(Math.Floor(CDbl(cost) / 2) * 1.24)
        End If
        MyBase.Rows.Add(row)
    End Sub

    Public Sub DelRow(key As String)
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            row.Delete()
        End If
    End Sub


    ''' <summary>
    ''' Rewrites an existing file in place rather than dumping the table. Each non-comment line
    ''' whose trimmed first field is a known id is replaced by that row's id, name, cost, weight and
    ''' text. Comment lines and lines with unknown ids are copied unchanged, and empty lines are
    ''' dropped. Rows missing from the file are not added, and a missing file returns False without
    ''' writing.
    ''' </summary>
    Public Function SaveOpt(fname As String) As Boolean
        If System.IO.File.Exists(fname) = False Then
            Return False
        End If

        Dim reader As New System.IO.StreamReader(fname, System.Text.Encoding.GetEncoding(932))
        Dim s As String, sarray() As String
        Dim buf As String

        buf = ""
        Do While (reader.Peek() <> -1)
            s = reader.ReadLine()
            If s <> "" Then
                If s.Substring(0, 1) <> "#" Then
                    sarray = s.Split(",")
                    ' A line needs at least one comma before its first field is looked up as an
                    ' id.
                    If sarray.Length >= 2 Then
                        Dim c As DataRow
                        c = MyBase.Rows.Find(sarray(0).Trim)
                        If c IsNot Nothing Then
                            ' An empty cost is rebuilt from the sale on the table row itself, so
                            ' sale "4" gives cost "8"; Integer.Parse requires the sale to be
                            ' integer text.
                            If (c("cost").ToString = "") And (c("sale").ToString <> "") Then
                                c("cost") = (Integer.Parse(CStr(c("sale"))) * 2).ToString
                            End If
                            ' Indexes 1, 2, 3 and 6 are name, cost, weight and text in constructor
                            ' order; sale and OC10 are not written because SetRow recomputes them
                            ' from the cost on load.
                            s = sarray(0).Trim & "," &
                                c(1).ToString & "," &
                                c(2).ToString & "," &
                                c(3).ToString & "," &
                                c(6).ToString & ","
                        End If
                    End If
                End If
                buf &= s & vbCrLf
            End If
        Loop
        reader.Close()


        ' The whole file has already been read into buf and the reader closed, so it can be
        ' reopened here for overwriting.
        Dim writer As New System.IO.StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))

        writer.Write(buf)

        writer.Close()
        Return True
    End Function

    ''' <summary>
    ''' Returns False when the file is missing; otherwise every non-comment line with a comma goes
    ''' through SetRow, so ids already in the table are updated rather than duplicated.
    ''' </summary>
    Public Function LoadOpt(fname As String) As Boolean
        If System.IO.File.Exists(fname) = False Then
            Return False
        End If

        Dim reader As New System.IO.StreamReader(fname, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim s As String
        Dim opts(10) As String
        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
        Dim unicode As System.Text.Encoding = System.Text.Encoding.Unicode
        Dim byteSource() As Byte = {}

        Do While (reader.Peek() <> -1)
            Dim rtemp As String = reader.ReadLine()
            byteSource = sjis.GetBytes(rtemp)
            s = unicode.GetString(System.Text.Encoding.Convert(sjis, unicode,
                                                               byteSource))
            If s <> "" Then
                If s.Substring(0, 1) <> "#" Then
                    If (s.IndexOf(",") <> -1) Then
                        ' Padding gives SetRow at least five fields: "12,Rope" becomes
                        ' "12,Rope,,,", which splits into 12, Rope and three empty strings,
                        ' leaving cost, weight and text empty.
                        s += ",,,"
                        opts = s.Split(",")
                        SetRow(opts(0), opts(1), opts(2), opts(3), opts(4))
                    End If
                End If
            End If
        Loop
        reader.Close()
        Return True

    End Function
    ''' <summary>
    ''' Writes every row to a new or overwritten file, starting with a # header line that LoadOpt
    ''' skips; each row line has the same layout as in SaveOpt, including the trailing comma.
    ''' </summary>
    Public Function SaveNewOpt(fname As String) As Boolean
        Dim r As DataRow
        Dim imf As String = "#アイテムID, アイテム名,販売価格,重量,任意文字列" & vbCrLf
        Dim ims As String

        For Each r In MyBase.Rows
            If (r("cost").ToString = "") And (r("sale").ToString <> "") Then
                r("cost") = (Integer.Parse(CStr(r("sale"))) * 2).ToString
            End If
            ims = r(0).ToString & "," &
                    r(1).ToString & "," &
                    r(2).ToString & "," &
                    r(3).ToString & "," &
                    r(6).ToString & ","
            imf &= ims & vbCrLf
        Next

        Dim writer As New System.IO.StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))

        writer.Write(imf)

        writer.Close()
        Return True

    End Function

    ''' <summary>
    ''' Works like SaveNewOpt, but the first line is "#itemlist=" followed by v, and fields other
    ''' than the text at index 6 are taken by column name.
    ''' </summary>
    Public Function SaveNewOpt2(fname As String, v As String) As Boolean
        Dim r As DataRow
        Dim imf As String = "#itemlist=" & v & vbCrLf
        Dim ims As String
        For Each r In MyBase.Rows
            If (r("cost").ToString = "") And (r("sale").ToString <> "") Then
                r("cost") = (Integer.Parse(CStr(r("sale"))) * 2).ToString
            End If
            ims = r(0).ToString & "," &
                    r("name").ToString & "," &
                    r("cost").ToString & "," &
                    r("weight").ToString & "," &
                    r(6).ToString & ","
            imf &= ims & vbCrLf
        Next

        Dim writer As New System.IO.StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))

        writer.Write(imf)

        writer.Close()
        Return True

    End Function


    Public Function GetName(key As String) As String
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return row("name").ToString()
        End If
        Return ""
    End Function
    Public Function GetWeight(key As String) As String
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return row("weight").ToString()
        End If
        Return ""
    End Function
    Public Function GetCost(key As String) As String
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return row("cost").ToString()
        End If
        Return ""
    End Function
    Public Function GetText(key As String) As String
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return row("text").ToString()
        End If
        Return ""
    End Function


    ''' <summary>
    ''' Reads the name column, not a flag column, and returns True only when it is exactly "1"; an
    ''' unknown key gives False.
    ''' </summary>
    Public Function GetBoolean(key As String) As Boolean
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return (row("name").ToString() = "1")
        End If
        Return False

    End Function

    ''' <summary>
    ''' Single quotes are doubled for the Select filter, so it's becomes 'it''s'. An id is returned
    ''' only when exactly one row has that name; no match and duplicate names both give "".
    ''' </summary>
    Public Function GetIdbyName(key As String) As String
        Dim row() As DataRow
        row = MyBase.Select("name='" & Replace(key, "'", "''") & "'")
        If row.Length <> 1 Then
            Return ""
        End If
        Return row(0)("id").ToString
    End Function



    Public Function GetCostbyName(key As String) As String
        Dim row() As DataRow
        row = MyBase.Select("name='" & Replace(key, "'", "''") & "'")
        If row.Length <> 1 Then
            Return ""
        End If
        Return row(0)("cost").ToString
    End Function
    Public Function GetWeightbyName(key As String) As String
        Dim row() As DataRow
        row = MyBase.Select("name='" & Replace(key, "'", "''") & "'")
        If row.Length <> 1 Then
            Return ""
        End If
        Return row(0)("weight").ToString
    End Function
    Public Function GetTextbyName(key As String) As String
        Dim row() As DataRow
        row = MyBase.Select("name='" & Replace(key, "'", "''") & "'")
        If row.Length <> 1 Then
            Return ""
        End If
        Return row(0)("text").ToString
    End Function
    ''' <summary>
    ''' Returns OC10, the derived price, rather than the stored cost.
    ''' </summary>
    Public Function GetSelCostbyName(key As String) As String
        Dim row() As DataRow
        row = MyBase.Select("name='" & Replace(key, "'", "''") & "'")
        If row.Length <> 1 Then
            Return ""
        End If
        Return row(0)("OC10").ToString
    End Function


    ''' <summary>
    ''' OC10 is filled whenever a non-empty cost is set, so this is True only for an existing row
    ''' that never had a cost; an unknown key gives False.
    ''' </summary>
    Public Function isNeedGetCost(key As String) As Boolean
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            If row("OC10").ToString <> "" Then
                Return False
            End If
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' True only for an existing row with an empty weight; an unknown key gives False.
    ''' </summary>
    Public Function isNeedGetWeight(key As String) As Boolean
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            If row("weight").ToString <> "" Then
                Return False
            End If
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Scans every row for the largest id, and CInt rounds it: ids 3 and 10.6 give 11, and an empty
    ''' table gives 0.
    ''' </summary>
    Public Function searchMaxID()
        maxID = 0
        For Each r In Rows
            If maxID < r(0) Then
                maxID = CInt(r(0))
            End If
        Next
        Return maxID
    End Function

    ''' <summary>
    ''' The other fields are read back through getters that return "" for an unknown key, so an
    ''' unknown key creates a row with only this field set.
    ''' </summary>
    Public Sub setCosttoId(key As String, value As String)
        SetRow(key, GetName(key), value, GetWeight(key), GetText(key))
    End Sub
    Public Sub setNametoId(key As String, value As String)
        ' Saving through SetRow recomputes sale and OC10 from the stored cost with floor rounding,
        ' so a row made by SetNewRow with cost 7 goes from sale 4 to sale 3 after any of these
        ' calls.
        SetRow(key, value, GetCost(key), GetWeight(key), GetText(key))
    End Sub
    Public Sub setWeighttoId(key As String, value As String)
        SetRow(key, GetName(key), GetCost(key), value, GetText(key))
    End Sub
    Public Sub setTexttoId(key As String, value As String)
        SetRow(key, GetName(key), GetCost(key), GetWeight(key), value)
    End Sub

End Class
