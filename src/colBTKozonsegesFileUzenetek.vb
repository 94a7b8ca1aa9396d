Option Explicit On
Option Strict On

''' <summary>
''' Typed wrapper over a Visual Basic Collection of clsBTKozonsegesFileUzenet items. It offers
''' lookup by position and by key, plus a scan by message id.
''' </summary>
Public Class colBTKozonsegesFileUzenetek
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsBTKozonsegesFileUzenet, Optional ByVal Key As String = "")
        ' An empty key means the item can later be found only by position, enumeration or IsItem;
        ' a duplicate non-empty key makes Collection.Add throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' Positions are 1-based, so the last item is at Count.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsBTKozonsegesFileUzenet
        Item = CType(mCol.Item(Index), clsBTKozonsegesFileUzenet)
    End Function

    ''' <summary>
    ''' A missing key makes Collection.Item throw.
    ''' </summary>
    Public Function Item(ByVal Key As String) As clsBTKozonsegesFileUzenet
        Item = CType(mCol.Item(Key), clsBTKozonsegesFileUzenet)
    End Function

    Public Function Count() As Integer
        Count = mCol.Count
    End Function
    '
    'Van-e itemme a megadott azonosítóval?
    '
    Public Function IsItem(ByVal iBTKozonsegesFileUzenetId As Integer) As Boolean
        ' Linear search on iUzenetId, so it finds items whether or not they were added with a key.
        ' It returns False on an empty collection and exits at the first hit.
        Dim bEredmeny As Boolean
        Dim oKozonsegesFileUzenet As clsBTKozonsegesFileUzenet

        bEredmeny = False
        For Each oKozonsegesFileUzenet In Me
            If oKozonsegesFileUzenet.iUzenetId = iBTKozonsegesFileUzenetId Then
                bEredmeny = True
                Exit For
            End If
        Next

        Return bEredmeny
    End Function


End Class
