''' <summary>
''' Holds one discovered device with a fixed address, display name and OBEX push flag, plus a public
''' picture id that other code sets. GetCopy rebuilds the device through the constructor, so
''' iDevicePictureId is not carried over and the copy's id is 0.
''' </summary>
Public Class clsBTDevice
    Private msBTDeviceAddress As String
    Private msBTDeviceName As String
    Private mbOBEXPush As Boolean
    Public iDevicePictureId As Integer

    Public Function GetCopy() As clsBTDevice
        Dim oBTDevice As New clsBTDevice(msBTDeviceAddress, msBTDeviceName, mbOBEXPush)
        GetCopy = oBTDevice
        oBTDevice = Nothing
    End Function


    Sub New(ByVal BTDeviceAddress As String, ByVal BTDeviceName As String, ByVal OBEXPushEnabled As Boolean)
        msBTDeviceAddress = BTDeviceAddress
        ' The name is stored as empty when, with its colons removed, it equals the address, so a
        ' device that reports its address as its name shows no name.
        If Replace(BTDeviceName, ":", "") = BTDeviceAddress Then
            msBTDeviceName = ""
        Else
            msBTDeviceName = BTDeviceName
        End If
        mbOBEXPush = OBEXPushEnabled
    End Sub

    Public ReadOnly Property OBEXPushServiceInstalled() As Boolean
        Get
            Return mbOBEXPush
        End Get
    End Property

    Public ReadOnly Property BTDeviceId() As String
        Get
            Return msBTDeviceAddress
        End Get
    End Property

    Public ReadOnly Property BTDeviceName() As String
        Get
            Return msBTDeviceName
        End Get
    End Property

End Class
