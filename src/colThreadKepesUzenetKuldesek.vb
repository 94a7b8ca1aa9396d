Option Explicit On
Option Strict On

''' <summary>
''' List of clsThreadKepesUzenetKuldes send threads, filled and emptied by callers. It can tell
''' whether a given send is listed and whether any listed send goes to a given device.
''' </summary>
Public Class colThreadKepesUzenetKuldesek
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsThreadKepesUzenetKuldes, Optional ByVal Key As String = "")
        ' An empty key leaves the entry unkeyed; a duplicate non-empty key makes Collection.Add
        ' throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' Positions run from 1 to Count.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsThreadKepesUzenetKuldes
        Item = CType(mCol.Item(Index), clsThreadKepesUzenetKuldes)
    End Function

    ''' <summary>
    ''' Throws if the key is not present.
    ''' </summary>
    Public Function Item(ByVal Key As String) As clsThreadKepesUzenetKuldes
        Item = CType(mCol.Item(Key), clsThreadKepesUzenetKuldes)
    End Function

    'Ennek nem adhatok paraméter típusú azonosítót!!!
    Public Sub Remove(ByVal Index As Integer)
        ' The position is 1-based and later entries move down by one, so removals by position
        ' inside a loop go from the highest index downward.
        mCol.Remove(Index)
    End Sub

    Public Function Count() As Integer
        Count = mCol.Count
    End Function

    '
    ' Megmondja, hogy az adott uzenetküldés benne van-e a futó etrádok között.
    '
    Public Function IsItem(ByVal sThreadKepesUzenetKuldesId As String) As Boolean
        ' Matches the given id against each entry's KepesUzenetKuldesId by string equality. It
        ' returns False for an empty list and exits at the first hit.
        Dim bEredmeny As Boolean
        Dim oItem As clsThreadKepesUzenetKuldes

        bEredmeny = False
        For Each oItem In Me
            If oItem.KepesUzenetKuldesId = sThreadKepesUzenetKuldesId Then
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
        ' True if any entry in the list targets the given device address. The answer depends only
        ' on what is still listed, not on the state of the thread, so entries must be removed once
        ' their send is done.
        Dim bEredmeny As Boolean
        Dim oItem As clsThreadKepesUzenetKuldes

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
