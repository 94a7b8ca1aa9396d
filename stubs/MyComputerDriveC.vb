' STAND-IN for drive "C" in My.Computer.FileSystem.GetDriveInfo: this machine has no drive
' letters, so clsBTExplorer.RendszerKey's GetDriveInfo("C") threw. My.Computer.FileSystem is
' replaced by a class with only GetDriveInfo, the one member the program calls through it; "C"
' means this machine's root drive "/", other names go to System.IO.DriveInfo as they are.
Namespace My

    Partial Friend Class MyComputer

        Private moDriveCFileSystem As New clsDriveCFileSystem

        Public Shadows ReadOnly Property FileSystem() As clsDriveCFileSystem
            Get
                Return moDriveCFileSystem
            End Get
        End Property
    End Class

    Friend Class clsDriveCFileSystem

        Public Function GetDriveInfo(ByVal sDrive As String) As System.IO.DriveInfo
            Try
                If sDrive = "C" Then
                    Return New System.IO.DriveInfo("/")
                End If
                Return New System.IO.DriveInfo(sDrive)
            Catch ex As Exception
                Throw New Exception(Me.GetType.ToString & ".GetDriveInfo}" & ex.Message)
            End Try
        End Function
    End Class
End Namespace
