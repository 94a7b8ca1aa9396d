' STAND-IN for the Windows Media Player ActiveX control (AxMediaPlayer.AxMediaPlayer): Mono has
' no AxHost, so this is a plain control with the members MediaPlayerForm calls. It plays no
' sound; it shows the file it plays and whether it is playing.
Namespace AxMediaPlayer

    Public Class AxMediaPlayer
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private msFileName As String = ""
        Private mbPlaying As Boolean

        Public Property OcxState() As System.Windows.Forms.AxHost.State
        Public Property AutoStart() As Boolean

        Public Property FileName() As String
            Get
                Return msFileName
            End Get
            Set(ByVal value As String)
                msFileName = value
                mbPlaying = AutoStart AndAlso value <> ""
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Playing() As Boolean
            Get
                Return mbPlaying
            End Get
        End Property

        Public Sub Play()
            mbPlaying = msFileName <> ""
            Invalidate()
        End Sub

        Public Sub [Stop]()
            mbPlaying = False
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            Dim sText As String = If(mbPlaying, "Playing: ", "Stopped: ") & System.IO.Path.GetFileName(msFileName)
            System.Windows.Forms.TextRenderer.DrawText(e.Graphics, sText, Font, ClientRectangle, ForeColor, System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.HorizontalCenter)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
