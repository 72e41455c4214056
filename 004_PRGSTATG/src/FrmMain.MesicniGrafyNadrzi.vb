' Both routines sort the shared array prfvscas by column 0 and then column 2, and walk its
' columns. Runs of consecutive entries with equal values in both keys form groups, and each group
' yields summary records in an eight-row table. The table grows in blocks of 1000 and is trimmed
' before zapsatSoubor writes it using the souborgrafprf settings. A return of -1 raises error 75,
' and LblUkN shows progress every 1000 entries.
Imports DLLTOOLS.ClassMath
Imports DLLTOOLS.ClassConv
Imports DLLTOOLS.ClassStrings
Imports DLLTOOLS.ClassArrays
Imports DLLTOOLS.ClassIO


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Public Sub NevyuziteObjemyNadrzi()

        ' Radím data podle času
        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;2", "C;N", "A;A", LblUkN)

        ' Running minimum of column 24 for the current group. It starts at Double.MaxValue so the
        ' first value always replaces it.
        Dim mez As Object = Double.MaxValue
        Dim pocstav As Object = -1, vysledek As Object
        Dim i As Object
        Dim zapisvys(7, -1) As Object
        Dim konecskupiny As Boolean
        For i = 0 To UBound(prfvscas, 2)
            ' Only entries marked "N" in column 33 feed the minimum, and only they can close a
            ' group.
            If prfvscas(33, i) = "N" Then
                If prfvscas(24, i) < mez Then mez = prfvscas(24, i)


                ' Checking the upper bound first lets AndAlso skip reading i + 1 past the end. The
                ' last entry always ends a group.
                If i <> UBound(prfvscas, 2) AndAlso prfvscas(0, i + 1) = prfvscas(0, i) Then
                    konecskupiny = prfvscas(2, i + 1) <> prfvscas(2, i)
                Else
                    konecskupiny = True
                End If

                If konecskupiny Then
                    ' With pocstav = -1 and an empty table, 0 > -1 holds, so the table grows to
                    ' 1000 columns (0..999).
                    If pocstav + 1 > UBound(zapisvys, 2) Then
                        ReDim Preserve zapisvys(7, pocstav + 1000)
                    End If
                    pocstav = pocstav + 1

                    zapisvys(0, pocstav) = grafMZANA
                    zapisvys(1, pocstav) = prfvscas(0, i) 'cislo pocatku mereni, nazev zanoreneho grafu (napr. cislo nadrze nebo hladiny DV22-3
                    zapisvys(2, pocstav) = typobdR
                    zapisvys(3, pocstav) = grukMZASN
                    zapisvys(4, pocstav) = prfvscas(2, i)
                    ' Column 2 minus one indexes rkodymesicu, so column 2 must be at least 1.
                    zapisvys(5, pocstav) = rkodymesicu(prfvscas(2, i) - 1)
                    zapisvys(6, pocstav) = mez 'mez
                    zapisvys(7, pocstav) = ""
                    ' The minimum is reset so the next group does not inherit this one.
                    mez = Double.MaxValue
                End If
            End If

            ' i / 1000 equals its rounded value only for multiples of 1000, including 0.
            If i / 1000 = Math.Round(i / 1000) Then LblUkN.Text = i
        Next i

        ' After the loop, i is one past the last index, which is the entry count.
        LblUkN.Text = i

        ' Trims the unused capacity. With no groups, pocstav stays -1 and the table is empty.
        ReDim Preserve zapisvys(7, pocstav)

        vysledek = DLLTOOLS.ClassIO.zapsatSoubor(zapisvys, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2), Nothing)

        If vysledek = -1 Then
            Err.Raise(75)
        End If
        ReDim zapisvys(7, -1)
    End Sub


    Public Sub MesicniVyrobaEnergie()
        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;2", "C;N", "A;A", LblUkN)

        Dim po As Object = -1
        Dim pocdnyserie As Object = 0
        Dim sumhod As Object = 0
        Dim minhod As Object = Double.MaxValue
        Dim maxhod As Object = Double.MinValue
        Dim prumhod, vysledek As Object
        Dim i As Object

        Dim zapisvys(7, -1) As Object

        For i = 0 To UBound(prfvscas, 2)
            ' Non-numeric values in column 23 are skipped but still belong to the group.
            If DLLTOOLS.ClassPrg.jeCislo(prfvscas(23, i)) Then
                pocdnyserie = pocdnyserie + 1
                sumhod = sumhod + prfvscas(23, i)
                If prfvscas(23, i) < minhod Then minhod = prfvscas(23, i)
                If prfvscas(23, i) > maxhod Then maxhod = prfvscas(23, i)
            End If

            ' When i is the last index, OrElse stops before reading i + 1.
            If (i = UBound(prfvscas, 2) OrElse prfvscas(0, i + 1) <> prfvscas(0, i)) OrElse
               (prfvscas(2, i + 1) <> prfvscas(2, i)) Then

                ' A group with no numeric values writes nothing, but its counters are still reset.
                If pocdnyserie > 0 Then
                    prumhod = sumhod / pocdnyserie
                    ' Each group adds three records, so there must be room for po + 3. Starting
                    ' from po = -1, the first growth gives columns 0..999.
                    If po + 3 > UBound(zapisvys, 2) Then
                        ReDim Preserve zapisvys(7, po + 1000)
                    End If
                    po = po + 1
                    zapisvys(0, po) = grafMVEL
                    zapisvys(1, po) = prfvscas(0, i)
                    zapisvys(2, po) = typobdR
                    zapisvys(3, po) = grukMVELPRUM
                    zapisvys(4, po) = prfvscas(2, i)
                    zapisvys(5, po) = rkodymesicu(prfvscas(2, i) - 1)
                    ' Values 2, 4 and 9 give an average of 5.000, a minimum of 2.000 and a maximum
                    ' of 9.000.
                    zapisvys(6, po) = Format(prumhod, "0.000")
                    zapisvys(7, po) = ""
                    po = po + 1
                    zapisvys(0, po) = grafMVEL
                    zapisvys(1, po) = prfvscas(0, i)
                    zapisvys(2, po) = typobdR
                    zapisvys(3, po) = grukMVELMIN
                    zapisvys(4, po) = prfvscas(2, i)
                    zapisvys(5, po) = rkodymesicu(prfvscas(2, i) - 1)
                    zapisvys(6, po) = Format(minhod, "0.000")
                    zapisvys(7, po) = ""
                    po = po + 1
                    zapisvys(0, po) = grafMVEL
                    zapisvys(1, po) = prfvscas(0, i)
                    zapisvys(2, po) = typobdR
                    zapisvys(3, po) = grukMVELMAX
                    zapisvys(4, po) = prfvscas(2, i)
                    zapisvys(5, po) = rkodymesicu(prfvscas(2, i) - 1)
                    zapisvys(6, po) = Format(maxhod, "0.000")
                    zapisvys(7, po) = ""
                End If

                sumhod = 0
                pocdnyserie = 0
                minhod = Double.MaxValue
                maxhod = Double.MinValue
            End If

            If i / 1000 = Math.Round(i / 1000) Then LblUkN.Text = i
        Next i

        LblUkN.Text = i

        ' Keeps only the filled records. If no group had numeric values, po is -1 and nothing is
        ' kept.
        ReDim Preserve zapisvys(7, po)
        vysledek = DLLTOOLS.ClassIO.zapsatSoubor(zapisvys, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2), Nothing)

        If vysledek = -1 Then
            Err.Raise(75)
        End If
        ReDim zapisvys(7, -1)


    End Sub


End Class
