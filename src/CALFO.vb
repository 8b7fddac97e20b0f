Imports System.IO

''' <summary>
''' 罠判定: lists the new chat lines that hold a key of the trap table, each with that key's value.
''' </summary>
Public Class CALFO
    ''' <summary>
    ''' Maps each trap key to the label shown in brackets. SetTraps stores the caller's Hashtable
    ''' itself, not a copy, so later edits to that table reach the next scan.
    ''' </summary>
    Private traps As New Hashtable
    ''' <summary>
    ''' Starts at DateTime.MinValue, so the first isNeedUpdate passes for any later timestamp.
    ''' </summary>
    Private lastUpdate As DateTime

    Public Sub SetTraps(table As Hashtable)
        traps = table
    End Sub

    ''' <summary>
    ''' Only a strictly later time counts, so a repeated timestamp makes execUpdate skip.
    ''' </summary>
    Public Function isNeedUpdate(dt As DateTime) As Boolean
        Return DateTime.Compare(dt, lastUpdate) > 0
    End Function

    Public Sub execUpdate(dt As DateTime)
        If Not isNeedUpdate(dt) Then Exit Sub
        lastUpdate = dt

        ' Cleared first because the list is rebuilt from the whole of Form1.Readbuf each time, not
        ' appended to.
        LB_Trap.Items.Clear()
        Dim s As New StringReader(Form1.Readbuf.Text)
        Dim line As String = s.ReadLine()
        Do While line IsNot Nothing
            ' A line holding two keys is listed twice, once per key, in the Hashtable's
            ' enumeration order.
            For Each key As String In traps.Keys
                If line.Contains(key) Then
                    LB_Trap.Items.Add("[" & traps(key) & "] " & line)
                End If
            Next
            line = s.ReadLine()
        Loop
        s.Close()
    End Sub

    ''' <summary>
    ''' Restores position and size from the WC_X, WC_Y, WC_W and WC_H options.
    ''' </summary>
    Private Sub CALFO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = New Point(Form1.MeOpt.GetInt("WC_X"), Form1.MeOpt.GetInt("WC_Y"))
        Me.Width = Form1.MeOpt.GetInt("WC_W")
        Me.Height = Form1.MeOpt.GetInt("WC_H")
    End Sub

    ''' <summary>
    ''' Runs on every close; the tests show that CB_CALFO is then unchecked.
    ''' </summary>
    Private Sub CALFO_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.CALFO_Close()
    End Sub
End Class
