' Builds per-key histograms from the shared prfvscas array and writes them to a file. The rows are
' first sorted so that all rows with the same key in column 0 lie together. For each key, the rows
' are split into pocetintervalu equal-width bins. Each bin produces one output row with a
' percentage, a count, the bin number and a label, and an optional median row comes first. All
' output rows are collected in vysl and written once at the end with zapsatSoubor.
Imports DLLTOOLS
Imports DLLTOOLS.ClassIO
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "histogramy hodnot v nádržích"

    Public Sub Histogramprfvscas(typgrafu, typobdobi, pocetintervalu, indexsloupce, medianyn)
        Dim retezec As Object = ""
        Dim median As Object = 0
        Dim pocetmezivysl As Object = -1
        ' Upper bound -1 marks the buffer as empty; pocetmezivysl follows the index of the last
        ' filled column.
        Dim vysl(,) As Object = New Object(7, -1) {}
        Dim zac, kon, sirka, volarrey, i, sou, navratoveh, rozdil, pocetval, ci, cr, vyrazsestaspred, sestavalod, sestaval, vysledek, normdistr As Object

        ' The grouping and median below only work if rows sharing a column-0 key are adjacent
        ' after this call.
        If typgrafu = grafHQDELTANA Then prfvscas = ClassArrays.raditPole2d(prfvscas, "0;32", "C;N", "A;A", LblUkN) Else prfvscas = ClassArrays.raditPole2d(prfvscas, "0;24", "C;N", "A;A", LblUkN)
        For i = 0 To UBound(prfvscas, 2)
            ' A group starts at the first row of a new key that also has "N" in column 33 and a
            ' numeric value. retezec changes only when this succeeds, so later rows of the same
            ' key are skipped.
            If retezec <> prfvscas(0, i) And prfvscas(33, i) = "N" And IsNumeric(prfvscas(indexsloupce, i)) Then

                pocetval = 0
                For sou = i To UBound(prfvscas, 2) ' nejprve si zjistim kolik obdobi jednoho prfu v celem poly mam
                    ' Counts consecutive rows from i with the same key. These rows are both the
                    ' median window and the rows sorted into bins.
                    If prfvscas(0, sou) <> prfvscas(0, i) Then Exit For Else pocetval = pocetval + 1
                Next
                retezec = prfvscas(0, i)

                zac = 0
                kon = 0

                If typgrafu = grafHQDELTANA Then 'a ted dopocitam minimum a maximum v grafu
                    zac = -120
                    kon = 120
                    normdistr = "0"
                Else
                    For sou = 0 To UBound(nadrz, 2)
                        If nadrz(0, sou) = prfvscas(0, i) Then
                            ' The last matching nadrz row wins. With no match, zac and kon stay 0,
                            ' so sirka is 0.
                            zac = OdecetKotyHladiny(1000, nadrz(0, sou), 0, nadrz(3, sou))
                            kon = OdecetKotyHladiny(1000, nadrz(0, sou), nadrz(4, sou), nadrz(3, sou))
                        End If
                    Next
                    normdistr = "0.000"
                End If

                If ci > cr Then volarrey = ci Else volarrey = cr
                ' With zac -120, kon 120 and 10 intervals, sirka is 24. Bin 1 is then -120 to -96.
                sirka = Math.Abs((zac - kon) / pocetintervalu)

                ' Median comes from row position, not value. For pocetval 4 it averages rows i+1
                ' and i+2. For 5 it takes row i+2.
                If Math.Floor(pocetval / 2) = pocetval / 2 Then
                    navratoveh = pocetval / 2 - 1
                    median = (CDbl(prfvscas(indexsloupce, i + navratoveh)) + CDbl(prfvscas(indexsloupce, i + navratoveh + 1))) / 2
                Else '(pokud je pocet kroku neparny tak najdu median jako trivialni)
                    navratoveh = Math.Floor(pocetval / 2)
                    median = CDbl(prfvscas(indexsloupce, i + navratoveh))
                End If

                If medianyn = "Y" Then
                    pocetmezivysl = pocetmezivysl + 1
                    If pocetmezivysl > UBound(vysl, 2) Then
                        ' Grows the buffer 1000 columns at a time so ReDim Preserve runs rarely.
                        ReDim Preserve vysl(7, pocetmezivysl + 1000)
                    End If
                    vysl(0, pocetmezivysl) = typgrafu
                    vysl(1, pocetmezivysl) = prfvscas(0, i)
                    vysl(2, pocetmezivysl) = typobdobi
                    vysl(3, pocetmezivysl) = "MEDIAN"
                    vysl(4, pocetmezivysl) = ""
                    vysl(5, pocetmezivysl) = ""
                    vysl(6, pocetmezivysl) = Format(median, "0.000")
                    vysl(7, pocetmezivysl) = "madián"
                End If

                For rozdil = 1 To pocetintervalu

                    vyrazsestaspred = 0
                    sestavalod = zac + (rozdil - 1) * sirka 'sestupny vyraz od: 
                    sestaval = sestavalod + sirka 'sestupny vyraz do 

                    For sou = i To (i + pocetval) - 1
                        ' Bin 1 has no lower bound and the last bin has no upper bound, so
                        ' out-of-range values still land in an edge bin. Inner bins are half-open,
                        ' lower bound included.
                        If (prfvscas(indexsloupce, sou) < sestaval And rozdil = 1) Or (prfvscas(indexsloupce, sou) >= sestavalod And rozdil = pocetintervalu) Or (prfvscas(indexsloupce, sou) >= sestavalod And prfvscas(indexsloupce, sou) < sestaval) Then


                            vyrazsestaspred = vyrazsestaspred + 1
                        End If
                    Next

                    pocetmezivysl = pocetmezivysl + 1
                    If pocetmezivysl > UBound(vysl, 2) Then
                        ReDim Preserve vysl(7, pocetmezivysl + 1000)
                    End If
                    vysl(0, pocetmezivysl) = typgrafu
                    vysl(1, pocetmezivysl) = prfvscas(0, i)
                    vysl(2, pocetmezivysl) = typobdobi
                    vysl(3, pocetmezivysl) = ""
                    ' Percent of the group. For 3 hits among 12 rows this gives 25.000.
                    vysl(4, pocetmezivysl) = Format(((vyrazsestaspred / pocetval) * 100), "0.000")
                    vysl(5, pocetmezivysl) = vyrazsestaspred
                    vysl(6, pocetmezivysl) = rozdil
                    ' Only grafHQDELTANA labels its edge bins as open-ended. Other graphs show
                    ' both bounds even though the edge bins still collect out-of-range values.
                    If typgrafu = grafHQDELTANA And rozdil = 1 Then
                        vysl(7, pocetmezivysl) = "méně než " & Format(sestaval, normdistr)
                    ElseIf typgrafu = grafHQDELTANA And rozdil = pocetintervalu Then
                        vysl(7, pocetmezivysl) = "více než " & Format(sestavalod, normdistr)
                    Else
                        vysl(7, pocetmezivysl) = Format(sestavalod, normdistr) & " až " & Format(sestaval, normdistr)
                    End If

                Next rozdil
            End If

            ' Updates the label every 10000 rows as a sign of progress.
            If i / 10000 = Math.Round(i / 10000) Then LblUkN.Text = i ' informacni vypis ze programu jeste bezi 

        Next i

        LblUkN.Text = i

        ' Trims the spare columns. With no output the upper bound returns to -1.
        ReDim Preserve vysl(7, pocetmezivysl)
        vysledek = zapsatSoubor(vysl, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2), Nothing) 'nejedna se tedy o datovy typ string, takže budu predpokladat jako column delimited file
        ' A -1 from the write raises VB error 75, a path/file access error.
        If vysledek = -1 Then Err.Raise(75)
        ReDim vysl(7, -1)
    End Sub

#End Region

End Class
