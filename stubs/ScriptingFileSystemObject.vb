' STAND-IN for the COM object Scripting.FileSystemObject (Windows Script Runtime), which
' clsBTExplorer.GetDriveSerialNumber creates with CreateObject and calls late bound. Only the
' members it calls are here: GetDriveName, GetDrive and the drive's SerialNumber. This machine has
' one drive, its root "/"; "C", "C:" and "C:\" mean that drive. Its serial number is read from
' this machine: the first 8 hex digits of /etc/machine-id (the identity the system was installed
' with), as a signed 32-bit number, like a volume serial read through COM.
Namespace Scripting

    <System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")> _
    Public Class FileSystemObject

        Public Function GetDriveName(ByVal sPath As String) As String
            Try
                If System.IO.Path.IsPathRooted(sPath) Then
                    Return "/"
                End If
                Return ""
            Catch ex As Exception
                Throw New Exception(Me.GetType.ToString & ".GetDriveName}" & ex.Message)
            End Try
        End Function

        Public Function GetDrive(ByVal sDriveSpec As String) As Drive
            Try
                Select Case UCase(sDriveSpec)
                    Case "C", "C:", "C:\", "/"
                        Return New Drive
                End Select
                Throw New Exception("Drive not found: " & sDriveSpec)
            Catch ex As Exception
                Throw New Exception(Me.GetType.ToString & ".GetDrive}" & ex.Message)
            End Try
        End Function
    End Class

    Public Class Drive

        Public ReadOnly Property SerialNumber() As Integer
            Get
                Try
                    Return Convert.ToInt32(Left(System.IO.File.ReadAllText("/etc/machine-id").Trim, 8), 16)
                Catch ex As Exception
                    Throw New Exception(Me.GetType.ToString & ".SerialNumber}" & ex.Message)
                End Try
            End Get
        End Property
    End Class
End Namespace
