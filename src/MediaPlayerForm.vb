Public Class MediaPlayerForm

    ''' <summary>
    ''' Playback is stopped and the file cleared before the player control is disposed.
    ''' </summary>
    Private Sub MediaPlayerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        oMediaPlayer.Stop()
        oMediaPlayer.FileName = ""

        oMediaPlayer.Dispose()
    End Sub

    ''' <summary>
    ''' The caller must set oBTExplorer and oBTHangUzenet before showing the form. AutoStart is off,
    ''' so playback starts only with the explicit Play call below.
    ''' </summary>
    Private Sub MediaPlayerForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Me.oBTExplorer.oApplicationIcon
        Me.oMediaPlayer.AutoStart = False
        Me.oMediaPlayer.FileName = oBTHangUzenet.sHangFilePath
        oMediaPlayer.Play()
    End Sub

    Public oBTHangUzenet As Evlevan.clsBTHangUzenet
    Public oBTExplorer As Evlevan.clsBTExplorer
End Class
