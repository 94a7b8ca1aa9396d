Option Explicit On
Option Strict On

''' <summary>
''' Typed wrapper over a Visual Basic Collection of clsBTKepesUzenet items, with lookup by position,
''' by key and by message id.
''' </summary>
Public Class colBTKepesUzenetek
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsBTKepesUzenet, Optional ByVal Key As String = "")
        ' Unkeyed when the key is empty; a duplicate non-empty key makes Collection.Add throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' The first item is at position 1.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsBTKepesUzenet
        Item = CType(mCol.Item(Index), clsBTKepesUzenet)
    End Function

    ''' <summary>
    ''' Throws when the key is missing.
    ''' </summary>
    Public Function Item(ByVal Key As String) As clsBTKepesUzenet
        Item = CType(mCol.Item(Key), clsBTKepesUzenet)
    End Function

    Public Function Count() As Integer
        Count = mCol.Count
    End Function
    '
    'Van-e itemme a megadott azonosítóval?
    '
    Public Function IsItem(ByVal iBTKepesUzenetId As Integer) As Boolean
        ' Walks all items comparing iUzenetId with the given id, independent of any key. It
        ' returns False when nothing matches or the collection is empty.
        Dim bEredmeny As Boolean
        Dim oItem As clsBTKepesUzenet

        bEredmeny = False
        For Each oItem In Me
            If oItem.iUzenetId = iBTKepesUzenetId Then
                bEredmeny = True
                Exit For
            End If
        Next

        Return bEredmeny
    End Function

End Class
