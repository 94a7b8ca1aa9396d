''' <summary>
''' Subclasses must supply sBTUzenetId as a read-only string; everything else comes from clsThread.
''' </summary>
Public MustInherit Class clsBTUzenetKuldes
   Inherits clsThread

   Public MustOverride ReadOnly Property sBTUzenetId() As String
End Class
