''' <summary>
''' Pairs a character name with a group name, built from both values or by parsing one tab-separated
''' line, and displays as "[group] name". The shared helpers scan a ListBox's items for the first
''' CharacterInfo whose name matches ignoring case, then return its group, replace its group, or
''' report that it exists. Items of other types are skipped, and when several entries share a name
''' only the earliest is ever read or changed.
''' </summary>
Public Class CharacterInfo
    Public Property CharacterName As String
    Public Property GroupName As String

    ''' <summary>
    ''' Stores both values untrimmed, while searches trim only the search text, so a name stored
    ''' here with surrounding spaces will not be found.
    ''' </summary>
    Public Sub New(ByVal groupName As String, ByVal characterName As String)
        Me.GroupName = groupName
        Me.CharacterName = characterName
    End Sub

    Public Sub New(ByVal fileLine As String)
        ' Blank or whitespace-only lines yield group "A" with an empty name instead of failing.
        If String.IsNullOrWhiteSpace(fileLine) Then
            Me.GroupName = "A"
            Me.CharacterName = ""
            Return
        End If

        ' Splits at the first tab only: "B<tab>Alice" gives group "B" and name "Alice", and any
        ' further tabs stay inside the name.
        Dim tokens As String() = fileLine.Split(New Char() {vbTab}, 2)
        If tokens.Length = 2 Then
            Me.GroupName = tokens(0).Trim()
            Me.CharacterName = tokens(1).Trim()
        Else
            ' A line without a tab is a name alone in the default group "A", so "Alice" becomes
            ' [A] Alice.
            Me.GroupName = "A"
            Me.CharacterName = fileLine.Trim()
        End If
    End Sub

    Public Overrides Function ToString() As String
        Return String.Format("[{0}] {1}", Me.GroupName, Me.CharacterName)
    End Function

    ''' <summary>
    ''' CharacterInfoをもつListBoxXの中で、CharacterNameを元に所属GroupNameを取得する
    ''' </summary>
    ''' <param name="listBox">CharacterInfoをもつListBox</param>
    ''' <param name="searchName">検索するCharacterName</param>
    ''' <returns>所属するGroupName、なければ空を返す</returns>
    Public Shared Function GetGroupNameByName(ByVal listBox As ListBox, ByVal searchName As String) As String
        ' A missing list, an empty search name and an unmatched name all give the same empty
        ' string.
        If listBox Is Nothing OrElse String.IsNullOrEmpty(searchName) Then Return ""

        Dim targetName As String = searchName.Trim()

        For Each item As Object In listBox.Items
            If TypeOf item Is CharacterInfo Then
                Dim ci As CharacterInfo = DirectCast(item, CharacterInfo)
                If String.Equals(ci.CharacterName, targetName, StringComparison.OrdinalIgnoreCase) Then
                    Return ci.GroupName
                End If
            End If
        Next

        ' 見つからなかった場合は空文字を返す
        Return ""
    End Function

    ''' <summary>
    ''' CharacterInfoをもつListBoxXの中で、CharacterNameを元に所属GroupNameを更新する
    ''' </summary>
    ''' <param name="listBox">CharacterInfoをもつListBox</param>
    ''' <param name="searchName">検索するCharacterName</param>
    ''' <param name="newGroupName">更新するGroupName</param>
    ''' <returns>更新に成功したらTrue、失敗したらFalse</returns>
    Public Shared Function UpdateGroupName(ByVal listBox As ListBox, ByVal searchName As String, ByVal newGroupName As String) As Boolean
        If listBox Is Nothing OrElse String.IsNullOrEmpty(searchName) Then Return False

        Dim targetName As String = searchName.Trim()

        ' Indexed rather than For Each so the matching entry can be written back into its own
        ' slot.
        For i As Integer = 0 To listBox.Items.Count - 1
            Dim item As Object = listBox.Items(i)
            If TypeOf item Is CharacterInfo Then
                Dim ci As CharacterInfo = DirectCast(item, CharacterInfo)
                If String.Equals(ci.CharacterName, targetName, StringComparison.OrdinalIgnoreCase) Then
                    ' The object in the list is changed in place, and newGroupName must not be
                    ' Nothing because Trim is called on it.
                    ci.GroupName = newGroupName.Trim()
                    listBox.Items(i) = ci ' DisplayMember更新のため再設定
                    Return True
                End If
            End If
        Next

        ' 見つからなかった場合はFalseを返す
        Return False
    End Function

    ''' <summary>
    ''' CharacterInfoをもつListBoxXの中で、CharacterNameが存在するか確認する
    ''' </summary>
    ''' <param name="listBox">CharacterInfoをもつListBox</param>
    ''' <param name="searchName">検索するCharacterName</param>
    ''' <returns>見つかったらTrue、見つからなかった場合はFalse</returns>
    Public Shared Function ContainsName(ByVal listBox As ListBox, ByVal searchName As String) As Boolean
        If listBox Is Nothing OrElse String.IsNullOrEmpty(searchName) Then Return False
        Dim targetName As String = searchName.Trim()
        For Each item As Object In listBox.Items
            If TypeOf item Is CharacterInfo Then
                Dim ci As CharacterInfo = DirectCast(item, CharacterInfo)
                If String.Equals(ci.CharacterName, targetName, StringComparison.OrdinalIgnoreCase) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
End Class
