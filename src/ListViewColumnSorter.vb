' Implements the manual sorting of items by columns.
Public Class ListViewColumnSorter
    Implements IComparer
    ''' <summary>
    ''' Index into each item's SubItems; it must be below the SubItems count of every compared item,
    ''' or Compare throws.
    ''' </summary>
    Private ColumnToSort As Integer 'Melyik oszlop rendezzünk.
    Private OrderOfSort As SortOrder 'Rendezési irány.
    ''' <summary>
    ''' Compares the SubItem texts ignoring case, using the current culture.
    ''' </summary>
    Private ObjectCompare As CaseInsensitiveComparer 'Az eltetek összehasonlítására szolgáló objektum.

    ' Konstruktor.
    Public Sub New()
        ' Az alapértelmezett oszlop az első
        ColumnToSort = 0

        ' Alapértelmezett rendezési irány 'nincs'.
        OrderOfSort = SortOrder.None

        ' Összehasonlító objektum inicializálása.
        ObjectCompare = New CaseInsensitiveComparer()
    End Sub

    ' Az összehasonlító rész.
    Public Function Compare( _
        ByVal x As Object, _
        ByVal y As Object _
    ) As Integer _
    Implements IComparer.Compare
        ' The texts are compared as strings, so numbers sort by character: ascending puts "10"
        ' before "9", and "abc" equals "ABC".
        Dim compareResult As Integer
        Dim listviewX As ListViewItem
        Dim listviewY As ListViewItem

        ' A többi listviewitemtől különböző objektumokat konvertálunk 
        ' listviewitemekké 
        listviewX = CType(x, ListViewItem)
        ' Both arguments must be ListViewItem; anything else makes CType throw.
        listviewY = CType(y, ListViewItem)

        ' Összehasonlítjuk a kiválasztott oszlopoknak megfelelő  
        ' tartalmakat; az eredmény az lesz, hogy az egyik kisebb vagy  
        ' nagyobb, minta másik
        compareResult = ObjectCompare.Compare( _
            listviewX.SubItems(ColumnToSort).Text, _
            listviewY.SubItems(ColumnToSort).Text _
        )

        ' A megfelelő eredményt kell visszaadni: pozitív ha nagyobbnak 
        ' kell lenniük, 0 ha egyenlőnek, negatív ha kisebbnek
        If OrderOfSort = SortOrder.Ascending Then
            ' Növekvő sorrendben a pozitív eredményt adjuk vissza.
            Return compareResult
        ElseIf OrderOfSort = SortOrder.Descending Then
            ' Csökkenő sorrendben a negatív eredményt adjuk vissza.
            Return (-compareResult)
        Else
            ' Rendezési irány nélkül 0-t küldünk vissza.
            Return 0
        End If
    End Function

    ' Property: Rendezett oszlop lekérdezése.
    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            ' Setting this does not re-sort anything by itself; the new column is used the next
            ' time the list is sorted.
            ColumnToSort = Value
        End Set

        Get
            Return ColumnToSort
        End Get
    End Property

    ' Property: Rendezési irány lekérdezése.
    Public Property Order() As SortOrder
        Set(ByVal Value As SortOrder)
            ' With None, Compare returns 0 for every pair, so all items count as equal and the
            ' sort gives them no order of its own.
            OrderOfSort = Value
        End Set

        Get
            Return OrderOfSort
        End Get
    End Property
End Class
