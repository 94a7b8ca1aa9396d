Option Explicit On
Option Strict On

''' <summary>
''' Typed wrapper over a Visual Basic Collection of clsBTSzovegesUzenet items, with lookup by
''' position, by key and by message id.
''' </summary>
Public Class colBTSzovegesUzenetek
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsBTSzovegesUzenet, Optional ByVal Key As String = "")
        ' An empty key stores the item unkeyed; a duplicate non-empty key makes Collection.Add
        ' throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' Positions are 1-based, up to Count.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsBTSzovegesUzenet
        Item = CType(mCol.Item(Index), clsBTSzovegesUzenet)
    End Function

    ''' <summary>
    ''' A missing key makes Collection.Item throw.
    ''' </summary>
    Public Function Item(ByVal Key As String) As clsBTSzovegesUzenet
        Item = CType(mCol.Item(Key), clsBTSzovegesUzenet)
    End Function

    Public Function Count() As Integer
        Count = mCol.Count
    End Function
    '
    'Van-e itemme a megadott azonosítóval?
    '
    Public Function IsItem(ByVal iBTSzovegesUzenetId As Integer) As Boolean
        ' Scans for an item whose iUzenetId equals the given id, regardless of keys. It returns
        ' False when the collection is empty or nothing matches.
        Dim bEredmeny As Boolean
        Dim oItem As clsBTSzovegesUzenet

        bEredmeny = False
        For Each oItem In Me
            If oItem.iUzenetId = iBTSzovegesUzenetId Then
                bEredmeny = True
                Exit For
            End If
        Next

        Return bEredmeny
    End Function

End Class
