' Keeps key/value pairs in two stores: a Hashtable for key lookup and an ArrayList of
' DictionaryEntry items that records their order. Every mutating member updates both stores so
' they keep holding the same pairs. Key lookups go through the hashtable, while positional access,
' Count, Keys, Values and both enumerators walk the list, which gives insertion order unless
' Insert placed an entry elsewhere. CopyTo and CopyEntriesTo read from the hashtable instead, so
' their output follows hash order rather than list order.
Namespace App.Licensing2
    Partial Friend NotInheritable Class AesStreamCipher

        Partial Friend NotInheritable Class OrderedMap
            Implements ICollection, IEnumerable, IDictionary

            ''' <summary>
            ''' Key-to-value Hashtable used by Contains, the key indexer and both copy members; it
            ''' is held as Object and cast on each use.
            ''' </summary>
            Private _hashtable As Object
            ''' <summary>
            ''' ArrayList of DictionaryEntry values in the map's order; it is the source of Count
            ''' and of every index-based member.
            ''' </summary>
            Private _list As Object

#Region " IDictionary Members "

            ''' <summary>
            ''' The hashtable is updated first, so a duplicate key throws before anything is
            ''' appended to the list, and the two stores stay in step.
            ''' </summary>
            Public Sub Add(key As Object, value As Object) Implements IDictionary.Add
                CType(_hashtable, Hashtable).Add(key, value)
                CType(_list, ArrayList).Add(New DictionaryEntry(key, value))
            End Sub

            Public Sub Clear() Implements IDictionary.Clear
                CType(_hashtable, Hashtable).Clear()
                CType(_list, ArrayList).Clear()
            End Sub

            Public Function Contains(key As Object) As Boolean Implements IDictionary.Contains
                Return CType(_hashtable, Hashtable).Contains(key)
            End Function

            ''' <summary>
            ''' Enumerates the list, so pairs come back in map order: adding "b" then "a" yields "b"
            ''' first.
            ''' </summary>
            Private Function GetEnumerator() As IDictionaryEnumerator Implements IDictionary.GetEnumerator
                Return New EntryEnumerator(CType(_list, ArrayList))
            End Function

            ''' <summary>
            ''' An index equal to Count is accepted and appends, so Insert(2, k, v) on a two-entry
            ''' map puts the pair last; only larger indexes are rejected by this check.
            ''' </summary>
            Public Sub Insert(index As Integer, key As Object, value As Object)
                If index > Count Then
                    Throw New ArgumentOutOfRangeException(ResourceStrings.StringTable.xuCtsHmOK(11252))
                End If

                ' Adding to the hashtable first makes a duplicate key throw before the list is
                ' changed.
                CType(_hashtable, Hashtable).Add(key, value)
                CType(_list, ArrayList).Insert(index, New DictionaryEntry(key, value))
            End Sub

            Public ReadOnly Property IsFixedSize As Boolean Implements IDictionary.IsFixedSize
                Get
                    Return False
                End Get
            End Property

            Public ReadOnly Property IsReadOnly As Boolean Implements IDictionary.IsReadOnly
                Get
                    Return False
                End Get
            End Property

            Public ReadOnly Property Keys As ICollection Implements IDictionary.Keys
                Get
                    ' Builds a new ArrayList from the list on each call, so keys follow map order
                    ' and later changes to the map do not show in the returned collection.
                    Dim keyList As New ArrayList()
                    For i As Integer = 0 To CType(_list, ArrayList).Count - 1
                        Dim entry As DictionaryEntry = DirectCast(CType(_list, ArrayList)(i), DictionaryEntry)
                        keyList.Add(entry.Key)
                    Next
                    Return keyList
                End Get
            End Property

            Public Sub Remove(key As Object) Implements IDictionary.Remove
                CType(_hashtable, Hashtable).Remove(key)
                ' The list position to remove is the value r0Nd2KnyUF returns for the key.
                CType(_list, ArrayList).RemoveAt(r0Nd2KnyUF(key))
            End Sub

            Public Sub RemoveAt2(index As Integer)
                If index >= Count Then
                    Throw New ArgumentOutOfRangeException(ResourceStrings.StringTable.xuCtsHmOK(11252))
                End If

                ' Reads the key stored at the position so that the matching hashtable entry can be
                ' removed along with the list slot.
                Dim entry As DictionaryEntry = DirectCast(CType(_list, ArrayList)(index), DictionaryEntry)
                CType(_hashtable, Hashtable).Remove(entry.Key)
                CType(_list, ArrayList).RemoveAt(index)
            End Sub

            Public Function GetValueAt(index As Integer) As Object
                Dim entry As DictionaryEntry = DirectCast(CType(_list, ArrayList)(index), DictionaryEntry)
                Return entry.Value
            End Function

            Public Sub SetEntryAt(index As Integer, value As Object)
                If index < 0 OrElse index >= Count Then
                    Throw New ArgumentOutOfRangeException(ResourceStrings.StringTable.xuCtsHmOK(11252))
                End If

                ' Only the value changes; the key keeps its place in the order, and the hashtable
                ' gets the same value so key lookups agree with positional reads.
                Dim entry As DictionaryEntry = DirectCast(CType(_list, ArrayList)(index), DictionaryEntry)
                Dim key As Object = entry.Key
                CType(_list, ArrayList)(index) = New DictionaryEntry(key, value)
                CType(_hashtable, Hashtable)(key) = value
            End Sub

            Default Public Property Item(key As Object) As Object Implements IDictionary.Item
                Get
                    ' A missing key returns Nothing, as the Hashtable indexer does, rather than
                    ' throwing.
                    Return CType(_hashtable, Hashtable)(key)
                End Get
                Set(value As Object)
                    ' An existing key has its value rewritten in place in both stores without
                    ' being moved; a new key goes through Add and lands at the end.
                    If CType(_hashtable, Hashtable).ContainsKey(key) Then
                        CType(_hashtable, Hashtable)(key) = value
                        CType(_list, ArrayList)(r0Nd2KnyUF(key)) = New DictionaryEntry(key, value)
                    Else
                        Add(key, value)
                    End If
                End Set
            End Property

            Public ReadOnly Property Values As ICollection Implements IDictionary.Values
                Get
                    ' Like Keys, this is a fresh snapshot taken in list order on every call.
                    Dim valueList As New ArrayList()
                    For i As Integer = 0 To CType(_list, ArrayList).Count - 1
                        Dim entry As DictionaryEntry = DirectCast(CType(_list, ArrayList)(i), DictionaryEntry)
                        valueList.Add(entry.Value)
                    Next
                    Return valueList
                End Get
            End Property

#End Region

#Region " ICollection Members "

            Public Sub CopyEntriesTo(entries As DictionaryEntry(), index As Integer)
                ' Copies from the hashtable, so the array receives entries in hash order, not in
                ' the list's order.
                CType(_hashtable, Hashtable).CopyTo(entries, index)
            End Sub

            Public ReadOnly Property Count As Integer Implements ICollection.Count
                Get
                    ' Counted from the list, which is what the range checks in Insert, RemoveAt2
                    ' and SetEntryAt compare against.
                    Return CType(_list, ArrayList).Count
                End Get
            End Property

            Public ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
                Get
                    Return False
                End Get
            End Property

            Public ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
                Get
                    ' The map itself serves as the lock object, and IsSynchronized reports False.
                    Return Me
                End Get
            End Property

            Public Sub CopyTo(array As Array, index As Integer) Implements ICollection.CopyTo
                CType(_hashtable, Hashtable).CopyTo(array, index)
            End Sub

#End Region

#Region " IEnumerable Members "

            Public Function GetEnumerator2() As IEnumerator Implements IEnumerable.GetEnumerator
                Return New EntryEnumerator(CType(_list, ArrayList))
            End Function

#End Region

        End Class

    End Class
End Namespace
