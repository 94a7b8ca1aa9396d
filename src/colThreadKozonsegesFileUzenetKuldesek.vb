''' <summary>
''' Same storage, indexing and key rules as colThreadSzovegesUzenetKuldesek, holding
''' clsThreadKozonsegesFileUzenetKuldes items.
''' </summary>
Public Class colThreadKozonsegesFileUzenetKuldesek
    Implements System.Collections.IEnumerable
    Private mCol As New Collection

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return mCol.GetEnumerator
    End Function
    Public Sub Add(ByVal Item As clsThreadKozonsegesFileUzenetKuldes, Optional ByVal Key As String = "")
        If Key = "" Then
            mCol.Add(Item)
        Else
            mCol.Add(Item, Key)
        End If
    End Sub

    Public Function Item(ByVal Index As Integer) As clsThreadKozonsegesFileUzenetKuldes
        Return mCol.Item(Index)
    End Function

    Public Function Item(ByVal Key As String) As clsThreadKozonsegesFileUzenetKuldes
        Return mCol.Item(Key)
    End Function

    Public Sub Remove(ByVal Index As Integer)
        mCol.Remove(Index)
    End Sub

    Public Function Count() As Integer
        Return mCol.Count
    End Function

    ''' <summary>
    ''' Matches on KozonsegesFileUzenetKuldesId with a full scan, so the cost grows with the number
    ''' of sends held.
    ''' </summary>
    Public Function IsItem(ByVal sThreadKozonsegesFileUzenetKuldesId As String) As Boolean
        IsItem = False
        Dim oThreadKozonsegesFileUzenetKuldes As clsThreadKozonsegesFileUzenetKuldes = Nothing
        For Each oThreadKozonsegesFileUzenetKuldes In Me
            If oThreadKozonsegesFileUzenetKuldes.KozonsegesFileUzenetKuldesId = sThreadKozonsegesFileUzenetKuldesId Then
                IsItem = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Same device check by BTDeviceAddress, limited to the file sends held here.
    ''' </summary>
    Public Function BTDeviceUzenetkuldesFolyamatban(ByVal sBTDeviceId As String) As Boolean
        BTDeviceUzenetkuldesFolyamatban = False
        Dim oThreadKozonsegesFileUzenetKuldes As clsThreadKozonsegesFileUzenetKuldes = Nothing
        For Each oThreadKozonsegesFileUzenetKuldes In Me
            If oThreadKozonsegesFileUzenetKuldes.BTDeviceAddress = sBTDeviceId Then
                BTDeviceUzenetkuldesFolyamatban = True
                Exit For
            End If
        Next
    End Function
End Class
