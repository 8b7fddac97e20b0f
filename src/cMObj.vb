''' <summary>
''' Stores map objects keyed by an id, each with a position, type, size, text and an isShown flag,
''' all held as strings. LoadOpt fills the table from comma-separated lines through SetRow. SaveOpt
''' rewrites the matching lines of an existing file, while SaveMapdata writes the whole table after
''' a size header. Before writing, SaveMapdata uses Normalization to fill a blank position, type or
''' size with defaults. SetNewRow and SetRow set isShown to 0 on every row they write.
''' </summary>
Public Class cMObj
    Inherits DataTable

    ''' <summary>
    ''' Clear removes every row but keeps the columns and the primary key.
    ''' </summary>
    Public Sub clean()
        MyBase.Clear()
    End Sub
    Public Sub New()
        ' No DataType is set on any column, so id and every other field hold strings; the integers
        ' passed to the set methods are stored through ToString.
        Dim c As New DataColumn With {
            .ColumnName = "id",
            .ReadOnly = False,
            .Unique = True
        }
        MyBase.Columns.Add(c)

        Me.PrimaryKey = {Me.Columns("id")}

        c = New DataColumn With {
            .ColumnName = "x",
            .ReadOnly = False,
            .Unique = False
        }
        MyBase.Columns.Add(c)

        c = New DataColumn With {
            .ColumnName = "y",
            .ReadOnly = False,
            .Unique = False
        }
        MyBase.Columns.Add(c)

        c = New DataColumn With {
            .ColumnName = "type",
            .ReadOnly = False,
            .Unique = False
        }
        MyBase.Columns.Add(c)

        c = New DataColumn With {
            .ColumnName = "size",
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

        c = New DataColumn With {
            .ColumnName = "isShown",
            .ReadOnly = False,
            .Unique = False
        }
        MyBase.Columns.Add(c)

    End Sub


    ''' <summary>
    ''' Adds a row only when the id is not already present; an existing row is left unchanged.
    ''' </summary>
    Public Overloads Sub SetNewRow(id As String, x As Integer, y As Integer, type As Integer, size As Integer, text As String)
        Dim r As DataRow
        r = MyBase.Rows.Find(id)

        If r Is Nothing Then
            r = MyBase.NewRow
            r("id") = id
            r("x") = x.ToString
            r("y") = y.ToString
            r("type") = type.ToString
            r("size") = size.ToString
            r("text") = text
            r("isShown") = 0
            MyBase.Rows.Add(r)
        End If
    End Sub
    ''' <summary>
    ''' On an existing row, replaces position, type and size but keeps the old text when text is
    ''' empty; a new row stores text as given.
    ''' </summary>
    Public Overloads Sub SetRow(id As String, x As Integer, y As Integer, type As Integer, size As Integer, text As String)
        Dim r As DataRow

        r = MyBase.Rows.Find(id)
        'If found , change r
        If r IsNot Nothing Then
            Columns("id").ReadOnly = False

            r("x") = x.ToString
            r("y") = y.ToString
            r("type") = type.ToString
            r("size") = size.ToString
            If text <> "" Then
                r("text") = text
            End If
            ' Any update resets isShown to 0.
            r("isShown") = 0
            Exit Sub
        End If

        '値の設定。
        r = MyBase.NewRow()
        r("id") = id
        r("x") = x.ToString
        r("y") = y.ToString
        r("type") = type.ToString
        r("size") = size.ToString
        r("text") = text
        r("isShown") = 0
        MyBase.Rows.Add(r)
    End Sub

    ''' <summary>
    ''' Does nothing for an unknown key.
    ''' </summary>
    Public Sub DelRow(key As String)
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            row.Delete()
        End If
    End Sub

    ''' <summary>
    ''' Rewrites an existing file in place. A non-comment line whose trimmed first field is a known
    ''' id is replaced by id, x, y, type, size and text. Other lines are copied unchanged and empty
    ''' lines are dropped. A missing file returns False without writing.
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
                    If sarray.Length >= 2 Then
                        Dim c As DataRow
                        c = MyBase.Rows.Find(sarray(0).Trim)
                        If c IsNot Nothing Then
                            ' Unlike the item layout, no trailing comma is written here.
                            s = sarray(0).Trim & "," &
                                c(1).ToString & "," &
                                c(2).ToString & "," &
                                c(3).ToString & "," &
                                c(4).ToString & "," &
                                c(5).ToString
                        End If
                    End If
                End If
                buf &= s & vbCrLf
            End If
        Loop
        reader.Close()


        Dim writer As New System.IO.StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))

        writer.Write(buf)

        writer.Close()
        Return True
    End Function


    ''' <summary>
    ''' Returns False when the file is missing; otherwise every non-comment line with a comma is
    ''' applied through SetRow.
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
                        ' "7,10,20,1,3,sign" pads and splits into nine fields, of which the first
                        ' six are used. A line needs at least three commas for opts(5) to exist,
                        ' and fields 1 to 4 must be integer text for CInt.
                        s += ",,,"
                        opts = s.Split(",")
                        SetRow(opts(0), CInt(opts(1)), CInt(opts(2)), CInt(opts(3)), CInt(opts(4)), opts(5))
                    End If
                End If
            End If
        Loop
        reader.Close()
        Return True

    End Function


    ''' <summary>
    ''' Writes the whole table to a new or overwritten file. The first line carries w and h in the
    ''' same six-field layout as the object lines, and one line per row follows. Returns False as
    ''' soon as a row has an empty id; the writer has not been opened at that point, so the file is
    ''' left as it was.
    ''' </summary>
    Public Function SaveMapdata(fname As String, w As Integer, h As Integer) As Boolean
        Dim buf As String
        Dim mf As String
        buf = ""

        Dim r As DataRow

        mf = "size," & w.ToString & "," & h.ToString & ",1,1,dummy" & vbCrLf
        For Each r In MyBase.Rows
            ' Normalization changes the rows in the table itself, so the filled-in defaults remain
            ' after the save.
            If Normalization(r) = False Then
                Return False
            End If
            ' Rows whose text starts with 一時入力 stay in the table but are not written, nor is a
            ' "size" row that LoadOpt read, since the header above carries the size.
            If r(5).ToString.StartsWith("一時入力") = False And r(0).ToString <> "size" Then
                ' A comma in the id would split it into two fields, so it is written as a full-width
                ' comma.
                buf = r(0).ToString.Replace(",", "，") & "," &
                        r(1).ToString & "," &
                        r(2).ToString & "," &
                        r(3).ToString & "," &
                        r(4).ToString & "," &
                        r(5).ToString
                mf &= buf & vbCrLf
            End If
        Next

        Dim writer As New System.IO.StreamWriter(fname, False, System.Text.Encoding.GetEncoding(932))

        writer.Write(mf)

        writer.Close()
        Return True

    End Function

    ''' <summary>
    ''' Fills a blank x or y with "0", type with "1" and size with "3", rejecting only an empty id.
    ''' A row with id "door" and nothing else is saved as door,0,0,1,3 followed by an empty text
    ''' field.
    ''' </summary>
    Private Function Normalization(ByRef r As DataRow) As Boolean
        If r(0).ToString = "" Then
            Return False
        End If
        If r(1).ToString = "" Then
            r(1) = "0"
        End If
        If r(2).ToString = "" Then
            r(2) = "0"
        End If
        If r(3).ToString = "" Then
            r(3) = "1"
        End If
        If r(4).ToString = "" Then
            r(4) = "3"
        End If
        Return True
    End Function

    ''' <summary>
    ''' This and the following getters return "" for an unknown id.
    ''' </summary>
    Public Function GetX(key As String) As String
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return row("x").ToString()
        End If
        Return ""
    End Function
    Public Function GetY(key As String) As String
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return row("y").ToString()
        End If
        Return ""
    End Function
    Public Function GetOType(key As String) As String
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return row("type").ToString()
        End If
        Return ""
    End Function
    Public Function GetOSize(key As String) As String
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return row("size").ToString()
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


End Class
