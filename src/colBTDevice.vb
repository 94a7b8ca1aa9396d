Option Explicit On
Option Strict On

''' <summary>
''' Typed wrapper over a Visual Basic Collection of clsBTDevice items. It adds a search by device
''' address that works even for items added without a key.
''' </summary>
Public Class colBTDevice
    Implements IEnumerable

    Private mCol As Collection = New Collection

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator

    End Function

    Public Sub Add(ByVal Item As clsBTDevice, Optional ByVal Key As String = "")
        ' With an empty key the device is stored unkeyed; a non-empty key that is already present
        ' makes Collection.Add throw.
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    ''' <summary>
    ''' Positions run from 1 to Count.
    ''' </summary>
    Public Function Item(ByVal Index As Integer) As clsBTDevice
        Item = CType(mCol.Item(Index), clsBTDevice)
    End Function

    ''' <summary>
    ''' An unknown key makes Collection.Item throw rather than return Nothing.
    ''' </summary>
    Public Function Item(ByVal Key As String) As clsBTDevice
        Item = CType(mCol.Item(Key), clsBTDevice)
    End Function

    Public Function Count() As Integer
        Count = mCol.Count
    End Function

    '
    ' Megtiszdálja, hogy az adott aznosító megfelelő bejegyzéshez csatlakozik, ezzel szűrhető az ismerős eszközök listájabna az ismeretlen eszköz találata
    '
    Public Function IsItem(ByVal sBTDeviceAddress As String) As Boolean
        ' Linear scan that compares each device's BTDeviceId with the given address using plain
        ' string equality. It returns False on an empty collection and stops at the first match,
        ' so the cost grows with the number of devices.
        Dim bEredmeny As Boolean
        Dim oItem As clsBTDevice

        bEredmeny = False
        For Each oItem In Me
            If oItem.BTDeviceId = sBTDeviceAddress Then
                bEredmeny = True
                Exit For
            End If
        Next

        Return bEredmeny
    End Function

End Class
