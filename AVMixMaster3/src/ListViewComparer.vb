''' <summary>
''' Orders list rows by the text of one column: as numbers when both values are numbers, as dates
''' when both are dates, otherwise as text without regard to case.
''' </summary>
Public Class ListViewComparer
    Implements IComparer

    Private m_ColumnNumber As Integer
    Private m_SortOrder As SortOrder

    Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
        m_ColumnNumber = column_number
        m_SortOrder = sort_order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim sX As String = ColumnText(CType(x, ListViewItem))
        Dim sY As String = ColumnText(CType(y, ListViewItem))
        Dim dX, dY As Double
        Dim tX, tY As Date
        Dim iResult As Integer

        If Double.TryParse(sX, dX) AndAlso Double.TryParse(sY, dY) Then
            iResult = dX.CompareTo(dY)
        ElseIf Date.TryParse(sX, tX) AndAlso Date.TryParse(sY, tY) Then
            iResult = tX.CompareTo(tY)
        Else
            iResult = String.Compare(sX, sY, StringComparison.CurrentCultureIgnoreCase)
        End If

        If m_SortOrder = SortOrder.Descending Then Return -iResult
        Return iResult
    End Function

    ' A row with fewer columns sorts as empty text.
    Private Function ColumnText(ByVal item As ListViewItem) As String
        If item.SubItems.Count > m_ColumnNumber Then Return item.SubItems(m_ColumnNumber).Text
        Return ""
    End Function
End Class
