''' <summary>
''' Same storage, indexing and key rules as colThreadSzovegesUzenetKuldesek, holding
''' clsThreadNevjegyUzenetKuldes items.
''' </summary>
Public Class colThreadNevjegyUzenetKuldesek
    Implements System.Collections.IEnumerable
    Private mCol As New Collection

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return mCol.GetEnumerator
    End Function
    Public Sub Add(ByVal Item As clsThreadNevjegyUzenetKuldes, Optional ByVal Key As String = "")
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    Public Function Item(ByVal Index As Integer) As clsThreadNevjegyUzenetKuldes
        Return mCol.Item(Index)
    End Function

    Public Function Item(ByVal Key As String) As clsThreadNevjegyUzenetKuldes
        Return mCol.Item(Key)
    End Function

    Public Sub Remove(ByVal Index As Integer)
        mCol.Remove(Index)
    End Sub

    Public Function Count() As Integer
        Return mCol.Count
    End Function

    ''' <summary>
    ''' Matches on NevjegyUzenetKuldesId, independent of any key passed to Add.
    ''' </summary>
    Public Function IsItem(ByVal sThreadNevjegyUzenetKuldesId As String) As Boolean
        IsItem = False
        Dim oThreadNevjegyUzenetKuldes As clsThreadNevjegyUzenetKuldes = Nothing
        For Each oThreadNevjegyUzenetKuldes In Me
            If oThreadNevjegyUzenetKuldes.NevjegyUzenetKuldesId = sThreadNevjegyUzenetKuldesId Then
                IsItem = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Checks BTDeviceAddress among the sends held in this collection only; the other two
    ''' collections answer separately for their own sends.
    ''' </summary>
    Public Function BTDeviceUzenetkuldesFolyamatban(ByVal sBTDeviceId As String) As Boolean
        BTDeviceUzenetkuldesFolyamatban = False
        Dim oThreadNevjegyUzenetKuldes As clsThreadNevjegyUzenetKuldes = Nothing
        For Each oThreadNevjegyUzenetKuldes In Me
            If oThreadNevjegyUzenetKuldes.BTDeviceAddress = sBTDeviceId Then
                BTDeviceUzenetkuldesFolyamatban = True
                Exit For
            End If
        Next
    End Function
End Class
