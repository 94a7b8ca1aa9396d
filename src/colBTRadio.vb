Option Explicit On
Option Strict On

''' <summary>
''' Typed wrapper over a Visual Basic Collection of clsBTRadio items, giving typed Add and Item and
''' insertion-order enumeration.
''' </summary>
Public Class colBTRadio
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsBTRadio, Optional ByVal Key As String = "")
        ' Empty key means no key; a non-empty key that is already present makes Collection.Add
        ' throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' Item(1) is the first radio added.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsBTRadio
        Item = CType(mCol.Item(Index), clsBTRadio)
    End Function

    Public Function Item(ByVal Key As String) As clsBTRadio
        Item = CType(mCol.Item(Key), clsBTRadio)
    End Function

    Public Function Count() As Integer
        Count = mCol.Count
    End Function

End Class
