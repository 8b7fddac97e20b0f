''' <summary>
''' Holds configuration entries as a Key, a Value and the comment text that stood above each entry
''' in its file. LoadOpt parses "key = value" lines and attaches the # lines before each one as its
''' text. SaveNewOpt writes that text back ahead of each entry, while SaveOpt only rewrites the
''' values in an existing file and keeps its comments. The Key column is read-only outside SetRow,
''' which unlocks it around an update.
''' </summary>
Public Class cOpt
    Inherits DataTable

    Public Sub New()
        ' Key is read-only from construction; SetRow unlocks it and the text column during an
        ' update and locks both again afterwards.
        Dim c As New DataColumn With {
            .ColumnName = "Key",
            .ReadOnly = True,
            .Unique = True
        }
        MyBase.Columns.Add(c)

        Me.PrimaryKey = {Me.Columns("Key")}


        c = New DataColumn With {
            .ColumnName = "Value",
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
    End Sub

    Public Overloads Sub SetNewRow(key As String, value As String, text As String)
        Dim r As DataRow
        r = MyBase.Rows.Find(key)

        If r Is Nothing Then
            r = MyBase.NewRow
            r("Key") = key
            r("Value") = value
            r("text") = text
            MyBase.Rows.Add(r)
        End If
    End Sub
    ''' <summary>
    ''' An existing key keeps its old text when text is empty, and after an update both the Key and
    ''' text columns are left read-only.
    ''' </summary>
    Public Overloads Sub SetRow(key As String, value As String, Optional text As String = "")
        Dim row As DataRow

        row = MyBase.Rows.Find(key)
        'If found , change row
        If row IsNot Nothing Then
            Columns("Key").ReadOnly = False
            Columns("text").ReadOnly = False

            row("Key") = key
            row("Value") = value
            If text <> "" Then
                row("text") = text
            End If
            Columns("Key").ReadOnly = True
            Columns("text").ReadOnly = True
            Exit Sub
        End If

        '値の設定。
        row = MyBase.NewRow()
        row("Key") = key
        row("Value") = value
        row("text") = text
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
    ''' Rewrites an existing file in place. A line whose text before the first = names a known key
    ''' becomes "key = value" with the table's value. Comment lines and unknown keys are copied
    ''' unchanged, and empty lines are dropped. A missing file returns False.
    ''' </summary>
    Public Function SaveOpt(fname As String) As Boolean
        If System.IO.File.Exists(fname) = False Then
            Return False
        End If

        Dim reader As New System.IO.StreamReader(fname, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim s As String, sarray() As String
        Dim buf As String

        buf = ""
        Do While (reader.Peek() <> -1)
            s = reader.ReadLine()
            If s <> "" Then
                If s.Substring(0, 1) <> "#" Then
                    sarray = s.Split("=")
                    ' The key is the text before the first =, so a value may itself contain =.
                    If sarray.Length >= 2 Then
                        Dim c As DataRow
                        c = MyBase.Rows.Find(sarray(0).Trim)
                        If c IsNot Nothing Then
                            s = sarray(0).Trim & " = " &
                                c(1).ToString
                        End If
                    End If
                End If
                buf &= s & vbCrLf
            End If
        Loop
        reader.Close()


        Dim writer As New System.IO.StreamWriter(fname, False, System.Text.Encoding.GetEncoding("shift_jis"))

        writer.Write(buf)

        writer.Close()
        Return True

    End Function

    ''' <summary>
    ''' Lines starting with # are collected, each with a line break, and attached as text to the
    ''' next line containing =, after which the collection is cleared. For example, "# width"
    ''' followed by "w = 640" gives Key "w", Value "640", and text "# width" plus a line break.
    ''' Blank lines and lines without = neither add to nor clear the collected text.
    ''' </summary>
    Public Function LoadOpt(fname As String) As Boolean
        If System.IO.File.Exists(fname) = False Then
            Return False
        End If

        Dim reader As New System.IO.StreamReader(fname, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim s As String
        Dim text As String

        Dim index As Integer
        Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
        Dim unicode As System.Text.Encoding = System.Text.Encoding.Unicode
        Dim byteSource() As Byte = {}

        text = ""
        Do While (reader.Peek() <> -1)
            Dim rtemp As String = reader.ReadLine()
            byteSource = sjis.GetBytes(rtemp)
            s = unicode.GetString(System.Text.Encoding.Convert(sjis, unicode,
                                                               byteSource))
            If s <> "" Then
                If s.Substring(0, 1) <> "#" Then
                    index = s.IndexOf("=")
                    If index <> -1 Then
                        ' The value is everything after the first =, and both key and value are
                        ' trimmed.
                        SetRow(s.Substring(0, index).Trim,
                                s.Substring(index + 1, s.Length - index - 1).Trim, text)
                        text = ""
                    End If
                Else
                    text += s & vbCrLf
                End If
            End If
        Loop
        reader.Close()
        Return True

    End Function

    ''' <summary>
    ''' Writes every row to a new or overwritten file. Text loaded by LoadOpt already ends with a
    ''' line break, so its comment lines come out on their own lines before the entry and are read
    ''' back the same way.
    ''' </summary>
    Public Function SaveNewOpt(fname As String) As Boolean
        Dim r As DataRow
        Dim imf As String = ""
        Dim ims As String

        For Each r In MyBase.Rows
            ims = r(0).ToString & " = " &
                    r(1).ToString
            If r(2).ToString <> "" Then
                imf &= r(2).ToString
            End If
            imf &= ims & vbCrLf
        Next

        Dim writer As New System.IO.StreamWriter(fname, False, System.Text.Encoding.GetEncoding("shift_jis"))

        writer.Write(imf)

        writer.Close()
        Return True

    End Function

    Public Function GetString(key As String) As String
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return row("Value").ToString()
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
    ''' Integer.Parse throws when the value is not integer text; a missing key gives 0.
    ''' </summary>
    Public Function GetInt(key As String) As Integer
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return Integer.Parse(row("Value").ToString())
        End If
        Return 0
    End Function

    ''' <summary>
    ''' True only when the value is exactly "1"; a missing key gives False.
    ''' </summary>
    Public Function GetBoolean(key As String) As Boolean
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row IsNot Nothing Then
            Return (row("Value").ToString() = "1")
        End If
        Return False
    End Function

    Public Function isExistKey(key As String) As Boolean
        Dim row As DataRow
        row = MyBase.Rows.Find(key)
        If row Is Nothing Then
            Return False
        End If
        Return True
    End Function

End Class
