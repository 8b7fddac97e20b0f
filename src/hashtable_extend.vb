''' <summary>
''' Saves a Hashtable as "key = value" lines in a Shift_JIS text file and reads such a file back
''' into a Hashtable. Load splits each line at its first "=" and trims both sides, so the spaces
''' Save writes around "=" are dropped on reading.
''' </summary>
Module hashtable_extend
    ''' <summary>
    ''' 設定をファイルに保存する
    ''' 書式。鍵と値は = で区切る。#に続く行はコメントである
    ''' </summary>
    ''' <param name="ht">保存する設定を格納したハッシュ</param>
    ''' <param name="fpass">保存先ファイルのパス</param>
    ''' <returns>成功式表示はゼロ</returns>
    Function Save(ht As Hashtable, fpass As String) As Integer
        Dim key As String

        Dim out As String = ""
        For Each key In ht.Keys
            out = out + key + " = " + ht(key) + vbCrLf
        Next
        ' An empty table writes nothing and leaves any existing file untouched, yet still returns
        ' 0.
        If out <> "" Then
            Dim sw As New System.IO.StreamWriter(fpass, False, System.Text.Encoding.GetEncoding(932))
            sw.Write(out)

            sw.Close()
        End If
        Return 0
    End Function

    ''' <summary>
    ''' 設定ファイルを読み込む。詳細は保存に関するSaveサブルーチンを参照のこと
    ''' </summary>
    ''' <param name="ht">読み込んだ設定を格納するハッシュ</param>
    ''' <param name="fpass">設定ファイルのパス</param>
    ''' <returns>成功時にはゼロ</returns>
    Function Load(ByRef ht As Hashtable, fpass As String) As Integer
        Dim line As String
        line = ""

        If System.IO.File.Exists(fpass) = False Then
            ' -1 means the file does not exist, and ht is left unchanged.
            Return -1
        End If

        Dim sr As New System.IO.StreamReader(fpass, System.Text.Encoding.GetEncoding("shift_jis"))

        While sr.Peek() <> -1
            line = sr.ReadLine()
            If line <> "" AndAlso line.Substring(0, 1) <> "#" Then
                ' Splits at the first "=", so a value may itself contain "=".
                Dim variable As String() = line.Split(New Char() {"="c}, 2)
                If variable.Length = 2 Then
                    ' A key that appears on several lines keeps its last value, which also
                    ' replaces any entry already in ht.
                    ht(variable(0).Trim) = variable(1).Trim
                End If
            End If
        End While

        sr.Close()
        Return 0
    End Function
End Module
