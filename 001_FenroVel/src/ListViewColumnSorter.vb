Imports System.Collections

Namespace FenroVel
''' <summary>
''' Sorts the rows of a ListView by the text of one column. fAddDocuments sets SortColumn and
''' Order on a column click and then calls ListView.Sort.
''' </summary>
Public Class ListViewColumnSorter
    Implements IComparer

    Private mvarSortColumn As Integer = 0
    Private mvarOrder As SortOrder = SortOrder.None
    Private mvarComparer As New CaseInsensitiveComparer()

    Public Property SortColumn() As Integer
        Get
            Return mvarSortColumn
        End Get
        Set(ByVal value As Integer)
            mvarSortColumn = value
        End Set
    End Property

    Public Property Order() As SortOrder
        Get
            Return mvarOrder
        End Get
        Set(ByVal value As SortOrder)
            mvarOrder = value
        End Set
    End Property

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        If mvarOrder = SortOrder.None Then Return 0
        Dim itemX As ListViewItem = CType(x, ListViewItem)
        Dim itemY As ListViewItem = CType(y, ListViewItem)
        Dim textX As String = If(mvarSortColumn < itemX.SubItems.Count, itemX.SubItems(mvarSortColumn).Text, String.Empty)
        Dim textY As String = If(mvarSortColumn < itemY.SubItems.Count, itemY.SubItems(mvarSortColumn).Text, String.Empty)
        Dim result As Integer = mvarComparer.Compare(textX, textY)
        If mvarOrder = SortOrder.Descending Then Return -result
        Return result
    End Function
End Class
End Namespace
