''' <summary>
''' Sorts and filters two-dimensional arrays that hold columns in the first dimension and rows in
''' the second, always returning a new array and never reordering the input. Sorting builds a
''' permutation of row indices one key column at a time, and each later key reorders only within
''' runs of rows tied on the earlier keys; the permutation is then applied to copy whole rows.
''' Filtering copies only matching rows into a compacted result and trims its row bound. Both accept
''' an optional object whose Text receives progress.
''' </summary>
Public Class ClassArrays

    ''' <summary>
    ''' Sorts rows by the semicolon-separated column indices in sloupce; typy gives per-key N
    ''' (numeric), D (date) or other, and smer gives D for descending.
    ''' </summary>
    Public Shared Function raditPole2d(ByRef pole As System.Array, ByVal sloupce As String, ByVal typy As String, ByVal smer As String, Optional ByRef ukazatel As Object = Nothing) As Object
        Dim vystup(UBound(pole, 1), UBound(pole, 2)) As Object
        ' With no keys or only one row, the input is copied unchanged.
        If sloupce = "" Or UBound(pole, 2) = 0 Then
            Array.Copy(pole, vystup, pole.Length)
            Return vystup
        End If

        Dim sloupcey() As String = Split(sloupce, ";")
        Dim cislasl(UBound(sloupcey)) As Integer

        Dim x, y, z
        For x = 0 To UBound(sloupcey)
            ' Each index string is converted implicitly to Integer, so a non-numeric entry throws.
            cislasl(x) = sloupcey(x)
        Next x

        Dim typyy() As String = Split(UCase(typy), ";")
        Dim smeryy() As String = Split(UCase(smer), ";")

        ' radky holds the current row order as a permutation of row indices, starting as identity.
        Dim radky(UBound(pole, 2)) As Integer
        For x = 0 To UBound(pole, 2)
            radky(x) = x
        Next

        For x = 0 To UBound(cislasl)


            If Not ukazatel Is Nothing Then ukazatel.Text = "[s:" & x & "/" & UBound(cislasl) & "]"

            Dim sloupec(UBound(radky)) As Object

            ' Key values follow the current order; unparseable N or D values become MinValue, so
            ' they sort first ascending. Example: "abc" in an N column precedes -5.
            For y = 0 To UBound(pole, 2)
                If typyy(x) = "N" AndAlso IsNumeric(pole(cislasl(x), radky(y))) Then
                    sloupec(y) = CDbl(pole(cislasl(x), radky(y)))
                ElseIf typyy(x) = "N" Then
                    sloupec(y) = Double.MinValue
                ElseIf typyy(x) = "D" AndAlso IsDate(pole(cislasl(x), radky(y))) Then
                    sloupec(y) = CDate(pole(cislasl(x), radky(y)))
                ElseIf typyy(x) = "D" Then
                    sloupec(y) = Date.MinValue
                Else
                    sloupec(y) = pole(cislasl(x), radky(y))
                End If
            Next y

            Dim i As Integer = 0
            ' Splits rows into runs tied on all earlier keys; j counts rows from i matching row i
            ' until the first difference.
            Do
                Dim j As Integer = 0
                For y = i To UBound(radky)
                    ' For the first key this loop is empty, so one run covers every row.
                    For z = 0 To x - 1
                        Dim co As Object = pole(cislasl(z), radky(y))
                        Dim s_co As Object = pole(cislasl(z), radky(i))

                        If typyy(z) = "N" AndAlso Not IsNumeric(co) Then co = Double.MinValue
                        If typyy(z) = "N" AndAlso Not IsNumeric(s_co) Then s_co = Double.MinValue
                        If typyy(z) = "D" AndAlso Not IsDate(co) Then co = Date.MinValue
                        If typyy(z) = "D" AndAlso Not IsDate(s_co) Then s_co = Date.MinValue

                        If typyy(z) = "N" AndAlso CDbl(co) <> CDbl(s_co) Then
                            GoTo serad
                        ElseIf typyy(z) = "D" AndAlso CDate(co) <> CDate(s_co) Then
                            GoTo serad
                        ElseIf typyy(z) = "C" AndAlso co <> s_co Then
                            GoTo serad
                        End If
                    Next z
                    j += 1
                Next y

serad:
                ' Sorts keys and row indices together within the run only; descending just
                ' reverses that slice of radky.
                Array.Sort(sloupec, radky, i, j)
                If smeryy(x) = "D" Then Array.Reverse(radky, i, j)

                i += j
            Loop While i < UBound(radky)
        Next x

        'vystup by radek
        For y = 0 To UBound(pole, 2)
            For x = 0 To UBound(pole, 1)
                vystup(x, y) = pole(x, radky(y))
            Next x
        Next y
        Return vystup
    End Function


    ''' <summary>
    ''' Keeps rows whose listed columns equal the matching hodnoty entries; #NOTNULL# needs a
    ''' non-empty value and #ISNULL# an empty one.
    ''' </summary>
    Public Shared Function filtrovatPole2d(ByRef pole As System.Array, ByVal sloupce As String, ByVal hodnoty As String, Optional ByRef ukazatel As Object = Nothing) As Object
        '' ukazatel tipu textbox
        Dim vystup(UBound(pole, 1), UBound(pole, 2)) As Object

        If sloupce = "" Then
            Array.Copy(pole, vystup, pole.Length)
            Return vystup
        End If

        Dim posledniradek, x, y As Object
        posledniradek = -1
        Dim s_sloupce() As String = Split(sloupce, ";")
        Dim s_hodnoty() As String = Split(hodnoty, ";")

        For x = 0 To UBound(pole, 2)
            For y = 0 To UBound(s_sloupce)
                ' Any failing column skips the row.
                If (s_hodnoty(y) = "#NOTNULL#" AndAlso CStr(pole(s_sloupce(y), x)) = "") OrElse
                   (s_hodnoty(y) = "#ISNULL#" AndAlso CStr(pole(s_sloupce(y), x)) <> "") OrElse
                   (s_hodnoty(y) <> "#NOTNULL#" AndAlso s_hodnoty(y) <> "#ISNULL#" AndAlso CStr(pole(s_sloupce(y), x)) <> s_hodnoty(y)) Then
                    GoTo dalsi
                End If
            Next y

            ' Matching rows are packed from index 0 in input order.
            posledniradek += 1

            For y = 0 To UBound(pole, 1)
                vystup(y, posledniradek) = pole(y, x)
            Next y

dalsi:
            ' Progress is reported every 100000 rows and on the last row.
            If Not ukazatel Is Nothing AndAlso (x / 100000 = Math.Round(x / 100000) Or x = UBound(pole, 2)) Then ukazatel.Text = "[f:" & x & "]"

        Next x

        ' Trims the row bound to the count of kept rows.
        ReDim Preserve vystup(UBound(vystup, 1), CInt(posledniradek))
        Return vystup
    End Function


End Class
