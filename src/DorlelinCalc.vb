''' <summary>
''' Turns infix text into a postfix queue (pque) and then evaluates that queue.
''' </summary>
Public Class DorlelinCalc

    Private wstack As New Stack
    Private pque As New Queue
    Private nstack As New Stack
    Private ostack As New Stack

    Dim nCalc As DorlelinCalc

    Public Function CalcString(s As String) As String

        Dim i As Integer = 0
        Dim c As String
        Dim k As String = ""
        Dim slice As String = ""

        While i < s.Length
            c = s.Substring(i, 1)
            Select Case c
                ' Digits and "." gather into k. Any character not matched here, such as a space,
                ' is skipped.
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "0", "."
                    k += c
                Case "+", "-", "*", "/"
                    If k <> "" Then
                        pque.Enqueue(k)
                        k = ""
                    ElseIf pque.Count = 0 Then
                        ' A leading sign works on 0, so "-5" is 0-5.
                        pque.Enqueue("0")
                    End If

                    ' Pops while the operator on top ranks the same or higher, e.g. "*" (7) or "-"
                    ' (5) before "+" (5), so that equal ranks work from left to right.
                    While ostack.Count > 0 AndAlso isNeedReplaceOp(ostack.Peek, c)
                        '前の演算子をpop
                        pque.Enqueue(ostack.Pop())
                    End While
                    'Cをpush
                    ostack.Push(c)
                ' A fresh instance evaluates the parenthesised text, and its result becomes the
                ' pending number k. For "(2+3)*4" at i=0, the slice is "2+3", so i becomes 4 and
                ' then 5, which is the "*".
                Case "("
                    nCalc = New DorlelinCalc
                    slice = GetMatchEnd(s, i)
                    k = nCalc.CalcString(slice)
                    i += slice.Length + 1
            End Select
            i += 1
        End While

        ' An empty last number, as in "" or "5-", counts as 0.
        If k = "" Then k = "0"
        pque.Enqueue(k)

        While ostack.Count > 0
            pque.Enqueue(ostack.Pop)
        End While

        Return CalcPoland().ToString
    End Function

    ''' <summary>
    ''' Every operand and result must be a whole number from -32768 to 32767, since each step goes
    ''' through Short.Parse; "/" drops the remainder, so 7/2 is 3.
    ''' </summary>
    Private Function CalcPoland() As Short
        Dim x As String = ""
        Dim o As String = ""
        Dim c As String = ""

        wstack.Clear()

        ' x is the running left value and o the pending right value. A new number arriving while o
        ' is full pushes x onto wstack and shifts o into x.
        x = pque.Dequeue

        While pque.Count > 0
            If IsNumeric(pque.Peek()) Then
                If o <> "" Then
                    wstack.Push(x)
                    x = o
                    o = ""
                End If
                o = pque.Dequeue
            Else
                c = pque.Dequeue
                Select Case c
                    Case "+"
                        x = (Short.Parse(x) + Short.Parse(o)).ToString
                    Case "-"
                        x = (Short.Parse(x) - Short.Parse(o)).ToString
                    Case "*"
                        x = (Short.Parse(x) * Short.Parse(o)).ToString
                    Case "/"
                        x = (Short.Parse(x) \ Short.Parse(o)).ToString
                End Select

                ' A saved operand is the left one: it comes back as x, and the result waits in o
                ' for the next operator.
                If wstack.Count > 0 Then
                    o = x
                    x = wstack.Pop
                Else
                    o = ""
                End If

                c = ""
            End If
        End While

        Return Short.Parse(x)
    End Function

    Private Function isNeedReplaceOp(old As String, nw As String) As Boolean
        Dim result As Boolean
        Dim oLevel As Integer = 0
        Dim nLevel As Integer = 0

        If old = "" Then
            result = False
        Else
            oLevel = getOpLevel(old)
            nLevel = getOpLevel(nw)

            result = (nLevel <= oLevel)
        End If

        Return result
    End Function

    Private Function getOpLevel(o As String) As Integer

        Dim i As Integer = 0

        Select Case o
            Case "+", "-"
                ' A higher number means higher precedence. Any other string gets 0.
                i = 5
            Case "*", "/"
                i = 7
        End Select

        Return i

    End Function

    ''' <summary>
    ''' Returns the text between the "(" at st and its matching ")", counting nested pairs. For
    ''' "(1+(2))*3" it returns "1+(2)". With no match, it returns the rest of the string.
    ''' </summary>
    Private Function GetMatchEnd(s As String, st As Integer) As String
        Dim i As Integer = st
        Dim bra As Integer = 0
        Dim c As String = ""

        i += 1

        While s.Length > i
            c = s.Substring(i, 1)
            If c = "(" Then
                bra += 1
            ElseIf c = ")" Then
                If bra > 0 Then
                    bra -= 1
                Else
                    Exit While
                End If
            End If
            i += 1
        End While

        Return s.Substring(st + 1, i - st - 1)
    End Function
End Class
