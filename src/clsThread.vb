Imports System.Threading
''' <summary>
''' Base for the worker classes: a subclass creates moThread in Start, and Stopp sets bStopRequest
''' for its loop to poll; moException holds an error the worker caught.
''' </summary>
Public MustInherit Class clsThread

    ''' <summary>
    ''' What clsBTClient.SendFile returns: OK is the OBEX success code of a finished push, AtmenetiHiba a
    ''' push that failed or was refused.
    ''' </summary>
    Public Enum enuThreadStatusz
        OK = &HA0
        AtmenetiHiba = -1
    End Enum

    Protected moThread As Thread
    Protected bStopRequest As Boolean = False
    Public moException As System.Exception

    Public MustOverride Sub Start()
    Public MustOverride Sub Stopp()
    Public ReadOnly Property ThreadState() As ThreadState
        Get
            Try
                If Not moThread Is Nothing Then
                    Return moThread.ThreadState
                Else
                    ' Before Start has created a thread, this reports Unstarted instead of failing
                    ' on the empty field.
                    Return ThreadState.Unstarted
                End If
            Catch oEx As System.Exception
                Throw New Exception(Me.GetType.ToString() & ".Property ThreadState}" & oEx.Message)
            End Try
        End Get
    End Property

End Class
