Option Explicit On
Option Strict On

''' <summary>
''' Typed wrapper over a Visual Basic Collection of clsBTPartner items: Add and Item cast to and
''' from Object, and enumeration keeps insertion order.
''' </summary>
Public Class colBTPartner
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsBTPartner, Optional ByVal Key As String = "")
        ' An empty key leaves the partner unkeyed; a duplicate non-empty key makes Collection.Add
        ' throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' Positions are 1-based.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsBTPartner
        Item = CType(mCol.Item(Index), clsBTPartner)
    End Function

    Public Function Item(ByVal Key As String) As clsBTPartner
        Item = CType(mCol.Item(Key), clsBTPartner)
    End Function

    Public Function Count() As Integer
        Count = mCol.Count
    End Function

End Class
