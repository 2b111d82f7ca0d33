' Orders ListView items by one column, for use as a list sort comparer. Setting ColumnIndex picks
' the column and direction, and Compare then reads column 0 by its text and columns 1 to 4 by
' numbers parsed from each subitem's Tag. Descending order negates the result.
Option Explicit On

Imports System.Collections

Friend Class ListViewItemComparer
    Implements IComparer

    Private ColIndex As Integer
    Public SortAscending As Boolean

    Sub New()
        SortAscending = True
    End Sub

    Public WriteOnly Property ColumnIndex() As Integer
        Set(ByVal value As Integer)
            ' Setting the same column again flips direction, so setting 2 twice gives ascending
            ' then descending, while a new column starts ascending.
            If ColIndex = value Then
                SortAscending = Not (SortAscending)
            Else
                ColIndex = value
                SortAscending = True
            End If
        End Set
    End Property

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
        Implements IComparer.Compare

        Dim CompareResult As Integer

        Dim UnderlyingValueX As String = CStr( _
            DirectCast(x, ListViewItem).SubItems(ColIndex).Tag)
        Dim UnderlyingValueY As String = CStr( _
            DirectCast(y, ListViewItem).SubItems(ColIndex).Tag)

        ' Any index outside 0 to 4 leaves CompareResult at 0, so all items compare equal.
        Select Case ColIndex
            Case 0
                CompareResult = String.Compare(DirectCast(x, ListViewItem).SubItems(ColIndex).Text, _
                    DirectCast(y, ListViewItem).SubItems(ColIndex).Text)
            Case 1, 2, 3
                CompareResult = LongCompare(Convert.ToInt64(UnderlyingValueX), Convert.ToInt64(UnderlyingValueY))
            Case 4
                CompareResult = DoubleCompare(Convert.ToDouble(UnderlyingValueX), Convert.ToDouble(UnderlyingValueY))
        End Select

        If SortAscending Then
            Return CompareResult
        Else
            Return CompareResult * -1
        End If
    End Function

    ''' <summary>
    ''' Returns only -1, 0 or 1 without subtracting, so a large difference cannot overflow Integer.
    ''' </summary>
    Private Function LongCompare(ByVal Value1 As Long, _
        ByVal Value2 As Long) As Integer

        If Value1 > Value2 Then
            Return 1
        ElseIf Value1 < Value2 Then
            Return -1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' A NaN fails both tests and compares equal to any value.
    ''' </summary>
    Private Function DoubleCompare(ByVal Value1 As Double, _
        ByVal Value2 As Double) As Integer

        If Value1 > Value2 Then
            Return 1
        ElseIf Value1 < Value2 Then
            Return -1
        Else
            Return 0
        End If
    End Function

End Class
