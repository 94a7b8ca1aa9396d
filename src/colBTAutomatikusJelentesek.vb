Option Explicit On
Option Strict On

''' <summary>
''' Typed wrapper over a Visual Basic Collection of clsBTAutomatikusJelentes items: Add and Item
''' cast to and from Object, and For Each walks the items in insertion order.
''' </summary>
Public Class colBTAutomatikusJelentesek
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsBTAutomatikusJelentes, Optional ByVal Key As String = "")
        ' An empty key stores the item unkeyed, reachable only by position or enumeration; a
        ' duplicate non-empty key makes Collection.Add throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' Positions are 1-based, so Item(1) is the first item added.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsBTAutomatikusJelentes
        Item = CType(mCol.Item(Index), clsBTAutomatikusJelentes)
    End Function

    Public Function Item(ByVal Key As String) As clsBTAutomatikusJelentes
        Item = CType(mCol.Item(Key), clsBTAutomatikusJelentes)
    End Function

    Public Function Count() As Integer
        Count = mCol.Count
    End Function

End Class
