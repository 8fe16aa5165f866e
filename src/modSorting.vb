Module modSorting

    ''' <summary>
    ''' quick sort algorithm.
    ''' 1 dimension arrays are supported.
    ''' </summary>
    ''' <param name="vArray">Array to sort</param>
    ''' <param name="L">Initial index to start sort</param>
    ''' <param name="R">Ending index to stop sort</param>
    Public Sub QuickSort(ByRef vArray As Object, ByRef L As Integer, ByRef R As Integer)

        Dim i As Integer
        Dim j As Integer
        Dim vPivot As Object
        Dim vTemp As Object

        i = L
        j = R
        ' The middle element is the pivot; "/" yields a Double that is converted back to an index
        ' within L..R.
        vPivot = vArray((L + R) / 2)

        Do While i <= j

            ' DoEvents keeps the form responsive, but event handlers can run while the array is
            ' half sorted.
            Application.DoEvents()

            ' The i < R and j > L checks stop both scans at the range ends.
            Do While (vArray(i) < vPivot) And (i < R)
                i = i + 1
            Loop

            Do While (vPivot < vArray(j)) And (j > L)
                j = j - 1
            Loop

            If i <= j Then

                vTemp = vArray(i)
                vArray(i) = vArray(j)
                vArray(j) = vTemp

                i = i + 1
                j = j - 1

            End If

        Loop

        ' Each side is sorted by recursion; a range of one element or less ends it.
        If L < j Then
            QuickSort(vArray, L, j)
        End If

        If i < R Then
            QuickSort(vArray, i, R)
        End If

    End Sub

    ''' <summary>
    ''' quick sort algorithm.
    ''' 2 dimensions arrays are supported.
    ''' </summary>
    ''' <param name="vArray">Array to sort</param>
    ''' <param name="AccordingTo">Description Column index to which base the sort</param>
    ''' <param name="Dimension2Size">Size of the 2nd dimension</param>
    ''' <param name="L">Initial index to start sort</param>
    ''' <param name="R">Ending index to stop sort</param>
    Public Sub QuickSort33(ByRef vArray As Object, ByRef AccordingTo As Short, ByRef Dimension2Size As Short, ByRef L As Short, ByRef R As Short)

        Dim i As Short
        Dim j As Short
        Dim vPivot As Object
        Dim vTemp As Object

        i = L
        j = R
        vPivot = vArray(((L + R) / 2), AccordingTo)

        Do While i <= j

            Application.DoEvents()

            Do While (vArray(i, AccordingTo) < vPivot) And (i < R)
                i = i + 1
            Loop

            Do While (vPivot < vArray(j, AccordingTo)) And (j > L)
                j = j - 1
            Loop

            If i <= j Then

                vTemp = vArray(i, AccordingTo)
                vArray(i, AccordingTo) = vArray(j, AccordingTo)
                vArray(j, AccordingTo) = vTemp

                ' Columns on both sides of the key column are swapped so each row stays intact.
                For k As Short = 0 To AccordingTo - 1

                    vTemp = vArray(i, k)
                    vArray(i, k) = vArray(j, k)
                    vArray(j, k) = vTemp

                Next

                ' Dimension2Size is used as the highest column index, inclusive.
                For k As Short = AccordingTo + 1 To Dimension2Size

                    vTemp = vArray(i, k)
                    vArray(i, k) = vArray(j, k)
                    vArray(j, k) = vTemp

                Next

                i = i + 1
                j = j - 1

            End If

        Loop

        If L < j Then
            QuickSort33(vArray, AccordingTo, Dimension2Size, L, j)
        End If

        If i < R Then
            QuickSort33(vArray, AccordingTo, Dimension2Size, i, R)
        End If

    End Sub

    ''' <summary>
    ''' Selection Sort
    ''' </summary>
    ''' <param name="vArray">Array to sort</param>
    ''' <param name="L">Initial index to start sort</param>
    ''' <param name="R">Ending index to stop sort</param>
    Public Sub SelectionSort(ByRef vArray As Object, ByRef L As Short, ByRef R As Short)

        Dim i, j As Short

        Dim vMin As Object
        Dim iMin As Short

        ' An empty or one-element range (L >= R) leaves the array unchanged.
        For i = L To R - 1

            Application.DoEvents()

            vMin = vArray(i)
            iMin = i

            For j = i + 1 To R

                If vArray(j) < vMin Then

                    vMin = vArray(j)
                    iMin = j

                End If

            Next

            ' When the minimum is already at i, both writes store the same value.
            vArray(iMin) = vArray(i)
            vArray(i) = vMin

        Next

    End Sub

End Module
