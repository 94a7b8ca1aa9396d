Option Explicit On
Option Strict On

''' <summary>
''' Typed wrapper over a Visual Basic Collection of clsBTKuldendoAutomatikusJelentes items. Items
''' come back in insertion order through For Each and are cast on Item.
''' </summary>
Public Class colBTKuldendoAutomatikusJelentesek
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsBTKuldendoAutomatikusJelentes, Optional ByVal Key As String = "")
        ' Without a key the item is stored unkeyed; a non-empty key already in use makes
        ' Collection.Add throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' Positions are 1-based, so Item(1) is the first added.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsBTKuldendoAutomatikusJelentes
        Item = CType(mCol.Item(Index), clsBTKuldendoAutomatikusJelentes)
    End Function

    ''' <summary>
    ''' Throws if no item was added with that key.
    ''' </summary>
    Public Function Item(ByVal Key As String) As clsBTKuldendoAutomatikusJelentes
        Item = CType(mCol.Item(Key), clsBTKuldendoAutomatikusJelentes)
    End Function

    Public Function Count() As Integer
        Count = mCol.Count
    End Function

End Class
