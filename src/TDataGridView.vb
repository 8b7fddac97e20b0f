Public Class TDataGridView
    Inherits DataGridView

    ''' <summary>
    ''' Set by the designers of the grids that take pasted rows.
    ''' </summary>
    Public Property AllowMLPaste As Boolean

    ''' <summary>
    ''' Delete, Ctrl+C and Ctrl+V are handled first, and SuppressKeyPress keeps the key from also
    ''' reaching the cell as typed input.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)

        Dim colIdx As Integer = Me.CurrentCellAddress.X  'カレントセルが所属する列
        Dim rowIdx As Integer = Me.CurrentCellAddress.Y  '現在のセルのy座標

        'Delete
        If e.KeyCode = Keys.Delete Then
            ' Delete clears only the current cell, not every selected cell, and leaves a read-only
            ' cell alone.
            If rowIdx >= 0 AndAlso Me.Item(colIdx, rowIdx).ReadOnly = False Then Me.Item(colIdx, rowIdx).Value = ""
            e.SuppressKeyPress = True
        End If

        'コピー(CTRL+C)
        If e.Control And e.KeyCode = Keys.C Then
            ' With whole rows selected, all selected rows are copied as CSV. Otherwise only the
            ' current cell's value is copied.
            If Me.SelectedRows.Count > 0 Then
                CopyLine()
            Else
                CopyCell(colIdx, rowIdx)
            End If
            e.SuppressKeyPress = True
        End If

        'ペースト(CTRL+V)
        If e.Control And e.KeyCode = Keys.V Then
            If Me.SelectedRows.Count > 0 Then
                PasteLine()
            Else
                PasteCell(colIdx, rowIdx)
            End If
            e.SuppressKeyPress = True
        End If

        MyBase.OnKeyDown(e)
    End Sub
    Private Sub CopyLine()
        ' Without the row header's field, a copied row has one field a column, as PasteLine takes it.
        ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Clipboard.SetText(GetClipboardContent.GetText(TextDataFormat.CommaSeparatedValue))
    End Sub
    Private Sub PasteLine()
        Dim copy() As String
        ' A copied row ends with a line break, which is no part of its last field.
        copy = Clipboard.GetText.TrimEnd(vbCr, vbLf).Split(","c)

        ' The clipboard text is split on every comma, so a 4-column grid needs exactly 3 commas.
        If copy.Count <> Me.ColumnCount Then
            MsgBox("Not match CSVcount(" + copy.Count.ToString + ").")
            Exit Sub
        End If

        Dim c As DataGridViewCell
        For Each c In Me.SelectedCells
            If c.ReadOnly = False Then
                ' Read-only cells and the EnemyName column keep their values. Every other selected
                ' cell takes the field with its own column index.
                If c.OwningColumn.Name <> "EnemyName" Then
                    c.Value = copy(c.ColumnIndex)
                End If
            End If
        Next
    End Sub
    Private Sub CopyCell(tx As Integer, ty As Integer)
        ' With no current cell, or an empty one, there is no text to copy.
        If ty >= 0 AndAlso Convert.ToString(Me.Item(tx, ty).Value) <> "" Then Clipboard.SetText(Me.Item(tx, ty).Value)
    End Sub
    Private Sub PasteCell(tx As Integer, ty As Integer)
        If ty >= 0 Then Me.Item(tx, ty).Value = Clipboard.GetText()
    End Sub

    Public Function GetWidth() As Integer
        Dim x As Integer = 0
        ' Scans row 1 from column 0 and stops at the first cell whose text is empty, or after the
        ' last column.
        While (x < Me.ColumnCount AndAlso Convert.ToString(Me.Item(x, 1).Value) <> "")
            x += 1
        End While
        Return x
    End Function

    Public Function GetHeight() As Integer
        Dim y As Integer = 0
        While (y < Me.RowCount AndAlso Convert.ToString(Me.Item(0, y).Value) <> "")
            y += 1
        End While
        Return y
    End Function

End Class
