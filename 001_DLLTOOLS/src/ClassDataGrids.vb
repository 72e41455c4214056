Public Class ClassDataGrids

    ''' <summary>
    ''' Sorts the grid's rows in place by the listed column indexes, with the key, type (C/N/D) and
    ''' direction (A/D) rules of ClassArrays.raditPole2d. Whole rows move, so cell tags travel with
    ''' them, and the new-row line stays last. Returns the number of sorted rows, -1 on any error.
    ''' </summary>
    Public Shared Function raditDataGrid(ByVal grid As DataGridView, ByVal sloupce As String, ByVal typy As String, ByVal smer As String) As Integer
        Try
            Dim radky As New List(Of DataGridViewRow)
            For Each radek As DataGridViewRow In grid.Rows
                If Not radek.IsNewRow Then radky.Add(radek)
            Next
            If radky.Count = 0 Then Return 0

            ' The last column carries each row's position, so the sorted array gives the new order.
            Dim pocetsl As Integer = grid.Columns.Count
            Dim pole(pocetsl, radky.Count - 1) As Object
            For y = 0 To radky.Count - 1
                For x = 0 To pocetsl - 1
                    pole(x, y) = If(radky(y).Cells(x).Value, "")
                Next
                pole(pocetsl, y) = y
            Next
            Dim serazeno = ClassArrays.raditPole2d(pole, sloupce, typy, smer)

            For Each radek In radky
                grid.Rows.Remove(radek)
            Next
            For y = 0 To radky.Count - 1
                grid.Rows.Add(radky(serazeno(pocetsl, y)))
            Next
            Return radky.Count
        Catch
            Return -1
        End Try
    End Function

End Class
