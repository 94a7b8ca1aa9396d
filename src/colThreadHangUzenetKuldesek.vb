Option Explicit On
Option Strict On

''' <summary>
''' List of clsThreadHangUzenetKuldes send threads that callers add and remove themselves. It
''' answers whether a given send is listed and whether any listed send targets a given device.
''' </summary>
Public Class colThreadHangUzenetKuldesek
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsThreadHangUzenetKuldes, Optional ByVal Key As String = "")
        ' Without a key the entry is unkeyed; a key already present makes Collection.Add throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' Positions are 1-based.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsThreadHangUzenetKuldes
        Item = CType(mCol.Item(Index), clsThreadHangUzenetKuldes)
    End Function

    Public Function Item(ByVal Key As String) As clsThreadHangUzenetKuldes
        Item = CType(mCol.Item(Key), clsThreadHangUzenetKuldes)
    End Function

    'Ennek nem adhatok paraméter típusú azonosítót!!!
    Public Sub Remove(ByVal Index As Integer)
        ' Removing by 1-based position shifts every later item down by one, so several removals by
        ' position are done from the highest index down.
        mCol.Remove(Index)
    End Sub

    Public Function Count() As Integer
        Count = mCol.Count
    End Function

    '
    ' Megmondja, hogy az adott uzenetküldés benne van-e a futó etrádok között.
    '
    Public Function IsItem(ByVal sThreadHangUzenetKuldesId As String) As Boolean
        ' Compares each entry's HangUzenetKuldesId with the given id by string equality. It is
        ' False on an empty list and stops at the first match.
        Dim bEredmeny As Boolean
        Dim oItem As clsThreadHangUzenetKuldes

        bEredmeny = False
        For Each oItem In Me
            If oItem.HangUzenetKuldesId = sThreadHangUzenetKuldesId Then
                bEredmeny = True
                Exit For
            End If
        Next

        Return bEredmeny
    End Function

    '
    ' Ellenrzöm, hogy van-e futó üzenetkülédési thárd, amelyik az adott eszközre küld
    '
    Public Function BTDeviceUzenetkuldesFolyamatban(ByVal sBTDeviceId As String) As Boolean
        ' True as soon as any listed entry has the given device address. It reflects membership in
        ' this list, not whether that entry's thread is still running, so finished entries count
        ' until they are removed.
        Dim bEredmeny As Boolean
        Dim oItem As clsThreadHangUzenetKuldes

        bEredmeny = False
        For Each oItem In Me
            If oItem.BTDeviceAddress = sBTDeviceId Then
                bEredmeny = True
                Exit For
            End If
        Next

        Return bEredmeny
    End Function

End Class
