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

''' <summary>
''' Same storage, indexing and key rules as colThreadSzovegesUzenetKuldesek, holding
''' clsThreadNevjegyUzenetKuldes items.
''' </summary>
Public Class colThreadNevjegyUzenetKuldesek
    Implements System.Collections.IEnumerable
    Private mCol As New Collection

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return mCol.GetEnumerator
    End Function
    Public Sub Add(ByVal Item As clsThreadNevjegyUzenetKuldes, Optional ByVal Key As String = "")
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    Public Function Item(ByVal Index As Integer) As clsThreadNevjegyUzenetKuldes
        Return mCol.Item(Index)
    End Function

    Public Function Item(ByVal Key As String) As clsThreadNevjegyUzenetKuldes
        Return mCol.Item(Key)
    End Function

    Public Sub Remove(ByVal Index As Integer)
        mCol.Remove(Index)
    End Sub

    Public Function Count() As Integer
        Return mCol.Count
    End Function

    ''' <summary>
    ''' Matches on NevjegyUzenetKuldesId, independent of any key passed to Add.
    ''' </summary>
    Public Function IsItem(ByVal sThreadNevjegyUzenetKuldesId As String) As Boolean
        IsItem = False
        Dim oThreadNevjegyUzenetKuldes As clsThreadNevjegyUzenetKuldes = Nothing
        For Each oThreadNevjegyUzenetKuldes In Me
            If oThreadNevjegyUzenetKuldes.NevjegyUzenetKuldesId = sThreadNevjegyUzenetKuldesId Then
                IsItem = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Checks BTDeviceAddress among the sends held in this collection only; the other two
    ''' collections answer separately for their own sends.
    ''' </summary>
    Public Function BTDeviceUzenetkuldesFolyamatban(ByVal sBTDeviceId As String) As Boolean
        BTDeviceUzenetkuldesFolyamatban = False
        Dim oThreadNevjegyUzenetKuldes As clsThreadNevjegyUzenetKuldes = Nothing
        For Each oThreadNevjegyUzenetKuldes In Me
            If oThreadNevjegyUzenetKuldes.BTDeviceAddress = sBTDeviceId Then
                BTDeviceUzenetkuldesFolyamatban = True
                Exit For
            End If
        Next
    End Function
End Class

''' <summary>
''' Same storage, indexing and key rules as the two collections above, holding
''' clsThreadKozonsegesFileUzenetKuldes items.
''' </summary>
Public Class colThreadKozonsegesFileUzenetKuldesek
    Implements System.Collections.IEnumerable
    Private mCol As New Collection

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return mCol.GetEnumerator
    End Function
    Public Sub Add(ByVal Item As clsThreadKozonsegesFileUzenetKuldes, Optional ByVal Key As String = "")
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    Public Function Item(ByVal Index As Integer) As clsThreadKozonsegesFileUzenetKuldes
        Return mCol.Item(Index)
    End Function

    Public Function Item(ByVal Key As String) As clsThreadKozonsegesFileUzenetKuldes
        Return mCol.Item(Key)
    End Function

    Public Sub Remove(ByVal Index As Integer)
        mCol.Remove(Index)
    End Sub

    Public Function Count() As Integer
        Return mCol.Count
    End Function

    ''' <summary>
    ''' Matches on KozonsegesFileUzenetKuldesId with a full scan, so the cost grows with the number
    ''' of sends held.
    ''' </summary>
    Public Function IsItem(ByVal sThreadKozonsegesFileUzenetKuldesId As String) As Boolean
        IsItem = False
        Dim oThreadKozonsegesFileUzenetKuldes As clsThreadKozonsegesFileUzenetKuldes = Nothing
        For Each oThreadKozonsegesFileUzenetKuldes In Me
            If oThreadKozonsegesFileUzenetKuldes.KozonsegesFileUzenetKuldesId = sThreadKozonsegesFileUzenetKuldesId Then
                IsItem = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Same device check by BTDeviceAddress, limited to the file sends held here.
    ''' </summary>
    Public Function BTDeviceUzenetkuldesFolyamatban(ByVal sBTDeviceId As String) As Boolean
        BTDeviceUzenetkuldesFolyamatban = False
        Dim oThreadKozonsegesFileUzenetKuldes As clsThreadKozonsegesFileUzenetKuldes = Nothing
        For Each oThreadKozonsegesFileUzenetKuldes In Me
            If oThreadKozonsegesFileUzenetKuldes.BTDeviceAddress = sBTDeviceId Then
                BTDeviceUzenetkuldesFolyamatban = True
                Exit For
            End If
        Next
    End Function
End Class
