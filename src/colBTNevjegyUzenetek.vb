Option Explicit On
Option Strict On

''' <summary>
''' Typed wrapper over a Visual Basic Collection of clsBTNevjegyUzenet items, with a search by
''' message id besides the key and position lookups.
''' </summary>
Public Class colBTNevjegyUzenetek
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsBTNevjegyUzenet, Optional ByVal Key As String = "")
        ' An empty key stores the item unkeyed; a repeated non-empty key makes Collection.Add
        ' throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' The first item is at position 1, the last at Count.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsBTNevjegyUzenet
        Item = CType(mCol.Item(Index), clsBTNevjegyUzenet)
    End Function

    ''' <summary>
    ''' A key that was never added makes this throw.
    ''' </summary>
    Public Function Item(ByVal Key As String) As clsBTNevjegyUzenet
        Item = CType(mCol.Item(Key), clsBTNevjegyUzenet)
    End Function

    Public Function Count() As Integer
        Count = mCol.Count
    End Function

    '
    'Van-e itemme a megadott azonosítóval?
    '
    Public Function IsItem(ByVal iBTNevjegyUzenetId As Integer) As Boolean
        ' Compares iUzenetId of each item with the given id, so it does not depend on keys. It is
        ' False for an empty collection and stops at the first match.
        Dim bEredmeny As Boolean
        Dim oItem As clsBTNevjegyUzenet

        bEredmeny = False
        For Each oItem In Me
            If oItem.iUzenetId = iBTNevjegyUzenetId Then
                bEredmeny = True
                Exit For
            End If
        Next

        Return bEredmeny
    End Function

End Class
