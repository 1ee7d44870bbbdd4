Option Strict Off
Option Explicit On

Module Sort
    '
    ' PROGRAMMNAME: Sort
    ' ï..AUFGABE  : Sort arrays of integers in ascending order
    '

    Function SortArrayInt(ByRef a() As Short) As Integer
        'Sort integers in ascending order
        '
        '           a = the 0..n-1 element array to be sorted

        Dim i, j, index As Object
        Dim temp As Short

        For index = 0 To UBound(a) - 1
            i = index
            For j = (index + 1) To UBound(a)
                ' Each smaller element is swapped into position index at once, so after the inner
                ' loop a(index) holds the minimum of a(index) to a(UBound(a)).
                If a(j) < a(i) Then
                    i = j
                    temp = a(i)
                    a(i) = a(index)
                    a(index) = temp
                    i = index
                End If
            Next j
        Next index
    End Function

End Module
