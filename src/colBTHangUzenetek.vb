Option Explicit On
Option Strict On

''' <summary>
''' Typed wrapper over a Visual Basic Collection of clsBTHangUzenet items, with a search by message
''' id besides the usual key and position lookups.
''' </summary>
Public Class colBTHangUzenetek
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsBTHangUzenet, Optional ByVal Key As String = "")
        ' An empty key stores the item without a key; a repeated non-empty key makes
        ' Collection.Add throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' Positions are 1-based, from 1 to Count.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsBTHangUzenet
        Item = CType(mCol.Item(Index), clsBTHangUzenet)
    End Function

    ''' <summary>
    ''' A key not in the collection makes this throw.
    ''' </summary>
    Public Function Item(ByVal Key As String) As clsBTHangUzenet
        Item = CType(mCol.Item(Key), clsBTHangUzenet)
    End Function

    Public Function Count() As Integer
        Count = mCol.Count
    End Function

    '
    'Van-e itemme a megadott azonosítóval?
    '
    Public Function IsItem(ByVal iBTHangUzenetId As Integer) As Boolean
        ' Compares each item's iUzenetId with the given id instead of using keys, so it also finds
        ' unkeyed items. It is False for an empty collection and stops at the first match.
        Dim bEredmeny As Boolean
        Dim oItem As clsBTHangUzenet

        bEredmeny = False
        For Each oItem In Me
            If oItem.iUzenetId = iBTHangUzenetId Then
                bEredmeny = True
                Exit For
            End If
        Next

        Return bEredmeny
    End Function
End Class
