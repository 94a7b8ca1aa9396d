Imports System.Threading
''' <summary>
''' Scrolls queued texts as a fixed-width ticker on a background thread, raising FutoTextChanged
''' with each window; callers add texts through AddFogadottSzovegesUzenet while the worker dequeues
''' them one at a time.
''' </summary>
Public Class clsThreadFogadottSzovegesUzenetekFutoText
    Inherits clsThread

    Private moBTExplorer As clsBTExplorer
    ''' <summary>
    ''' Texts waiting to be shown, filled by AddFogadottSzovegesUzenet and drained by the worker
    ''' loop.
    ''' </summary>
    Private mQFogadottSzovegesUzenetek As Queue

    ''' <summary>
    ''' Window width in characters, and also the number of spaces padded on each side of a text.
    ''' </summary>
    Public iFutoTextHossz As Integer = 100
    ''' <summary>
    ''' Number of full scroll passes each text gets before the next one is taken.
    ''' </summary>
    Public iMinimumFutasiCiklus As Integer = 5
    ''' <summary>
    ''' Milliseconds between window steps.
    ''' </summary>
    Public iSebesseg As Integer = 150


#Region "Founctions"

    Public Sub AddFogadottSzovegesUzenet(ByVal sSzovegesUzenetSzovege As String)
        mQFogadottSzovegesUzenetek.Enqueue(sSzovegesUzenetSzovege)
    End Sub

    Public Overrides Sub Start()
        Try
            moThread = New Thread(AddressOf Me.FutoSzovegVezerlesThreadFunction)
            moThread.Priority = ThreadPriority.Lowest
            moThread.Name = "FogadottSzovegesUzenetekFutoSzovegVezerles"
            moThread.Start()
        Catch oEx As System.Exception
            Throw New Exception(Me.GetType.ToString() & ".Start}" & oEx.Message)
        End Try
    End Sub

    Public Overrides Sub Stopp()
        Try
            bStopRequest = True
        Catch oEx As System.Exception
            Throw New Exception(Me.GetType.ToString() & ".Stopp}" & oEx.Message)
        End Try
    End Sub

    Private Sub FutoSzovegVezerlesThreadFunction()
        Try
            Dim sFutoText As String
            Dim iFutoTextAktivPozicio As Integer
            Dim sAktivFogadottSzovegesUzenetSzovege As String
            Dim i As Integer
            ' Waits 10 seconds before the first text is shown.
            System.Threading.Thread.Sleep(cApplicationStartDelay)

            While Not (Me.bStopRequest = True)

                If (Me.mQFogadottSzovegesUzenetek.Count <> 0) Then

                    sAktivFogadottSzovegesUzenetSzovege = Me.mQFogadottSzovegesUzenetek.Dequeue()
                    ' Padding makes the text enter from the right and leave on the left: with
                    ' width 100 and text "Hi" the string is 202 characters, so the inner loop runs
                    ' 202 - 100 + 1 = 103 steps, from all spaces through the text to all spaces
                    ' again.
                    sAktivFogadottSzovegesUzenetSzovege = Space(Me.iFutoTextHossz) & sAktivFogadottSzovegesUzenetSzovege & Space(Me.iFutoTextHossz)
                    For i = 1 To Me.iMinimumFutasiCiklus
                        For iFutoTextAktivPozicio = 1 To sAktivFogadottSzovegesUzenetSzovege.Length - Me.iFutoTextHossz + 1
                            sFutoText = Mid(sAktivFogadottSzovegesUzenetSzovege, iFutoTextAktivPozicio, Me.iFutoTextHossz)

                            ' Handlers run on this worker thread, so a Windows Forms handler must
                            ' marshal to the UI thread itself.
                            RaiseEvent FutoTextChanged(sFutoText)
                            System.Threading.Thread.Sleep(Me.iSebesseg)
                            ' Checked after every step, so a stop takes effect within one
                            ' iSebesseg sleep; Exit While leaves both For loops and the outer loop
                            ' at once.
                            If (Me.bStopRequest = True) Then
                                Exit While
                            End If
                        Next iFutoTextAktivPozicio
                    Next i
                Else
                    ' Polls every 2 seconds while no text is waiting.
                    System.Threading.Thread.Sleep(2000)
                End If

            End While

        Catch oEx As System.Exception
            ' Any exception ends the ticker for good; it is kept in moException and raised with
            ' the type and method name prefixed.
            Me.moException = oEx
            RaiseEvent FutoSzovegVezerlesThreadFunctionException(New Exception(Me.GetType.ToString() & ".FutoSzovegVezerlesThreadFunction}" & oEx.Message))

        End Try
    End Sub

#End Region

    Public Event FutoTextChanged(ByVal sNewText As String)
    Public Event FutoSzovegVezerlesThreadFunctionException(ByVal ex As System.Exception)

    ''' <summary>
    ''' Creates the empty queue that the worker and AddFogadottSzovegesUzenet share; it is
    ''' synchronized, as the two use it from different threads.
    ''' </summary>
    Public Sub New(ByRef oBTExplorer As clsBTExplorer)
        Try
            Me.moBTExplorer = oBTExplorer
            Me.mQFogadottSzovegesUzenetek = Queue.Synchronized(New Queue())
        Catch oEx As System.Exception
            Throw New Exception(Me.GetType.ToString() & ".New}" & oEx.Message)
        End Try
    End Sub

End Class
