Public Class colThreadSzovegesUzenetKuldesek
    Implements System.Collections.IEnumerable
    ''' <summary>
    ''' Backing store: a VB Collection, indexed from 1, with optional string keys that are matched
    ''' case-insensitively and must be unique.
    ''' </summary>
    Private mCol As New Collection

    ''' <summary>
    ''' Hands out the collection's own enumerator, so the For Each over Me in IsItem and
    ''' BTDeviceUzenetkuldesFolyamatban walks the items in insertion order.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return mCol.GetEnumerator
    End Function
    Public Sub Add(ByVal Item As clsThreadSzovegesUzenetKuldes, Optional ByVal Key As String = "")
        ' An empty or Nothing key adds the item without a key, so it can then be reached only by
        ' position or by enumeration; a key already present makes Collection.Add throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' Index is 1-based: with three items, Item(1) is the first and Item(3) the last, while 0 or 4
    ''' throws.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsThreadSzovegesUzenetKuldes
        Return mCol.Item(Index)
    End Function

    ''' <summary>
    ''' Looks up by the key given to Add, not by SzovegesUzenetKuldesId; an unknown key throws
    ''' rather than returning Nothing.
    ''' </summary>
    Public Function Item(ByVal Key As String) As clsThreadSzovegesUzenetKuldes
        Return mCol.Item(Key)
    End Function

    ''' <summary>
    ''' Removes by 1-based position and later items shift down by one, so removing while counting
    ''' upward skips the item after each removed one.
    ''' </summary>
    Public Sub Remove(ByVal Index As Integer)
        mCol.Remove(Index)
    End Sub

    Public Function Count() As Integer
        Return mCol.Count
    End Function

    ''' <summary>
    ''' Linear scan comparing each item's SzovegesUzenetKuldesId with the argument; it stops at the
    ''' first match and returns False on an empty collection.
    ''' </summary>
    Public Function IsItem(ByVal sThreadSzovegesUzenetKuldesId As String) As Boolean
        IsItem = False
        Dim oThreadSzovegesUzenetKuldes As clsThreadSzovegesUzenetKuldes = Nothing
        For Each oThreadSzovegesUzenetKuldes In Me
            If oThreadSzovegesUzenetKuldes.SzovegesUzenetKuldesId = sThreadSzovegesUzenetKuldesId Then
                IsItem = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' True when any held send targets the given device, compared by BTDeviceAddress; it stops at
    ''' the first match and returns False when the collection is empty.
    ''' </summary>
    Public Function BTDeviceUzenetkuldesFolyamatban(ByVal sBTDeviceId As String) As Boolean
        BTDeviceUzenetkuldesFolyamatban = False
        Dim oThreadSzovegesUzenetKuldes As clsThreadSzovegesUzenetKuldes = Nothing
        For Each oThreadSzovegesUzenetKuldes In Me
            If oThreadSzovegesUzenetKuldes.BTDeviceAddress = sBTDeviceId Then
                BTDeviceUzenetkuldesFolyamatban = True
                Exit For
            End If
        Next
    End Function
End Class
