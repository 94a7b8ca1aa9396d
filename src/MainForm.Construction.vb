#Region " Imports "

Imports System.Net.Sockets
Imports System.ComponentModel
Imports InTheHand.Net
Imports InTheHand.Net.Sockets
Imports InTheHand.Net.Bluetooth

#End Region

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The designer-created controls are built first, so every control field below is set before
    ''' the sorter is attached; attaching it earlier would find lstSzovegesUzenetek still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Keeping the sorter in oLVCS_KuldendoSzovegesUzenetek lets later code reach the same
        ' comparer object that the list uses, rather than a separate copy.
        oLVCS_KuldendoSzovegesUzenetek = New ListViewColumnSorter()
        ' Setting ListViewItemSorter makes the ListView order its items through this comparer
        ' instead of its built-in text sort.
        lstSzovegesUzenetek.ListViewItemSorter = oLVCS_KuldendoSzovegesUzenetek
    End Sub

    ''' <summary>
    ''' This is the standard disposal pattern. Owned components are released only on an explicit
    ''' Dispose call, when disposing is True, and never from a finalizer.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components stays Nothing when the form has no container-held components, so this
            ' check avoids a NullReferenceException.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Form call runs on both paths, so the window handle and child controls are
        ' always released whichever way disposal began.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
