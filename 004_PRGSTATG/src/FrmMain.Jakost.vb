' Turns 2D object arrays, in which each column is one record, into summary-statistic rows and
' chart time-series rows, and hands each finished array to zapsatSoubor for writing.
' StatistikaJakost sorts the records so that each group sits in one contiguous run and its values
' are in order. It then emits one block of statistics each time a run ends, and uses percentil to
' read the median and the 90th percentile from inside that run. CasoveRadyJakost walks the field
' prfcasj in sorted order, expands each record into one row per enabled parameter, and writes its
' buffer out in chunks of about 10000 rows.
Imports DLLTOOLS.ClassArrays
Imports DLLTOOLS.ClassIO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the result of zapsatSoubor, or -1 if any step throws. Output rows have seven fields:
    ''' statistic code, id, indicator, period text, period type, value, and an empty last field.
    ''' </summary>
    Function StatistikaJakost(ByRef rada(,) As Object, sloupecid As Object, sloupecuk As Object, sloupechodnota As Object, vystupnisoubor() As Object, sloupecrok As Object, jednotliveroky As Object, prazdnehodnoty As Object) As Integer
        Dim vystup(6, -1), vysledek As Object, i, pocetRocni As Integer, textObdobi As String
        ' Empty values are replaced by Double.MaxValue so that, once the value column is sorted,
        ' they come after every real value in their group and form their own run.
        Dim sumaRocni As Double, textRok, textCR As String, j As Integer, nullhodnota As Double = Double.MaxValue
        textRok = "Rok "
        textCR = "Celá řada"
        j = -1
        Try
            For i = 0 To UBound(rada, 2)
                If rada(sloupechodnota, i).ToString = "" Then rada(sloupechodnota, i) = nullhodnota
            Next
            ' When jednotliveroky is True, year is also a sort key, so each year of an
            ' indicator/id pair becomes a separate group.
            If jednotliveroky = True Then
                rada = raditPole2d(rada, sloupecuk & ";" & sloupecid & ";" & sloupecrok & ";" & sloupechodnota, "C;C;N;N", "A;A;A;A", LblUkN)
            Else
                rada = raditPole2d(rada, sloupecuk & ";" & sloupecid & ";" & sloupechodnota, "C;C;N", "A;A;A", LblUkN)
            End If

            sumaRocni = 0
            pocetRocni = 0
            For i = 0 To UBound(rada, 2)
                sumaRocni = sumaRocni + rada(sloupechodnota, i)
                pocetRocni = pocetRocni + 1
                ' A run ends on the last row, on a change between missing and present values, or
                ' on a change of indicator, id or (per-year mode) year. OrElse short-circuits, so
                ' i + 1 is never read on the last row.
                If i = UBound(rada, 2) OrElse (rada(sloupechodnota, i) = nullhodnota AndAlso rada(sloupechodnota, i + 1) <> nullhodnota OrElse rada(sloupechodnota, i) <> nullhodnota AndAlso rada(sloupechodnota, i + 1) = nullhodnota) OrElse (rada(sloupecuk, i + 1) <> rada(sloupecuk, i) OrElse rada(sloupecid, i + 1) <> rada(sloupecid, i)) OrElse jednotliveroky = True AndAlso rada(sloupecrok, i + 1) <> rada(sloupecrok, i) Then
                    ' A run adds at most seven rows, so the buffer grows by 1000 whenever fewer
                    ' than ten free slots remain.
                    If UBound(vystup, 2) < j + 10 Then ReDim Preserve vystup(UBound(vystup, 1), UBound(vystup, 2) + 1000)

                    If jednotliveroky = True Then
                        textObdobi = textRok & rada(sloupecrok, i)
                    Else
                        textObdobi = textCR
                    End If

                    ' A run of missing values yields only a count row; its sum is never used.
                    If rada(sloupechodnota, i) = nullhodnota Then
                        j = j + 1
                        vystup(0, j) = statKONCNULL
                        vystup(1, j) = rada(sloupecid, i)
                        vystup(2, j) = rada(sloupecuk, i)
                        vystup(3, j) = textObdobi
                        vystup(4, j) = typobdR
                        vystup(5, j) = pocetRocni
                        vystup(6, j) = ""
                    Else
                        j = j + 1
                        vystup(0, j) = statKONCPOC
                        vystup(1, j) = rada(sloupecid, i)
                        vystup(2, j) = rada(sloupecuk, i)
                        vystup(3, j) = textObdobi
                        vystup(4, j) = typobdR
                        vystup(5, j) = pocetRocni
                        vystup(6, j) = ""

                        j = j + 1
                        vystup(0, j) = statKONCMIN
                        vystup(1, j) = rada(sloupecid, i)
                        vystup(2, j) = rada(sloupecuk, i)
                        vystup(3, j) = textObdobi
                        vystup(4, j) = typobdR
                        ' The run is ordered, so its first row, at index i - pocetRocni + 1, holds
                        ' the minimum and row i holds the maximum.
                        vystup(5, j) = rada(sloupechodnota, i - pocetRocni + 1)
                        vystup(6, j) = ""

                        j = j + 1
                        vystup(0, j) = statKONCMAX
                        vystup(1, j) = rada(sloupecid, i)
                        vystup(2, j) = rada(sloupecuk, i)
                        vystup(3, j) = textObdobi
                        vystup(4, j) = typobdR
                        vystup(5, j) = rada(sloupechodnota, i)
                        vystup(6, j) = ""

                        j = j + 1
                        vystup(0, j) = statKONCPRU
                        vystup(1, j) = rada(sloupecid, i)
                        vystup(2, j) = rada(sloupecuk, i)
                        vystup(3, j) = textObdobi
                        vystup(4, j) = typobdR
                        ' Example: the values 1, 2 and 4 give 7 / 3, which is stored as 2.333.
                        vystup(5, j) = Math.Round(sumaRocni / pocetRocni, 3, MidpointRounding.AwayFromZero)
                        vystup(6, j) = ""

                        j = j + 1
                        vystup(0, j) = statKONCMED
                        vystup(1, j) = rada(sloupecid, i)
                        vystup(2, j) = rada(sloupecuk, i)
                        vystup(3, j) = textObdobi
                        vystup(4, j) = typobdR
                        vystup(5, j) = percentil(50, pocetRocni, rada, sloupechodnota, i)
                        vystup(6, j) = ""

                        j = j + 1
                        vystup(0, j) = statKONCP90
                        vystup(1, j) = rada(sloupecid, i)
                        vystup(2, j) = rada(sloupecuk, i)
                        vystup(3, j) = textObdobi
                        vystup(4, j) = typobdR
                        vystup(5, j) = percentil(90, pocetRocni, rada, sloupechodnota, i)
                        vystup(6, j) = ""

                        ' With prazdnehodnoty set, a group that has no missing run after this one
                        ' gets an explicit missing count of 0. If a missing run follows, that run
                        ' writes its own count row instead.
                        If prazdnehodnoty = True Then
                            If i = UBound(rada, 2) OrElse rada(sloupechodnota, i + 1) <> nullhodnota OrElse rada(sloupecuk, i + 1) <> rada(sloupecuk, i) OrElse rada(sloupecid, i + 1) <> rada(sloupecid, i) OrElse jednotliveroky = True AndAlso rada(sloupecrok, i + 1) <> rada(sloupecrok, i) Then
                                j = j + 1
                                vystup(0, j) = statKONCNULL
                                vystup(1, j) = rada(sloupecid, i)
                                vystup(2, j) = rada(sloupecuk, i)
                                vystup(3, j) = textObdobi
                                vystup(4, j) = typobdR
                                vystup(5, j) = 0
                                vystup(6, j) = ""
                            End If
                        End If
                    End If
                    ' The counters reset at every boundary, so each run is summed and counted on
                    ' its own.
                    sumaRocni = 0
                    pocetRocni = 0
                End If
            Next
            ' Trims the unused capacity, so exactly j + 1 rows are written.
            ReDim Preserve vystup(UBound(vystup, 1), j)

            vysledek = zapsatSoubor(vystup, vystupnisoubor(0), True, odd, "ALL", vystupnisoubor(1), vystupnisoubor(2), LblUkN)
            ReDim vystup(6, -1)
            Return vysledek
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Reads a percentile from the ordered run that ends at index and holds pocethodnot rows.
    ''' Example: 10 values at 50 gives 5, the mean of the 5th and 6th values. 7 values at 50 gives
    ''' 3.5, so the 4th value is taken.
    ''' </summary>
    Function percentil(perc As Integer, pocethodnot As Integer, ByRef pole As Array, sloupec As Integer, index As Integer) As Double
        Dim realcislo
        realcislo = pocethodnot * perc / 100
        ' Zero occurs only for an empty run or a 0th percentile, and returns the first row of the
        ' run.
        If realcislo = 0 Then
            Return pole(sloupec, index - pocethodnot + 1)
        ElseIf pocethodnot = 1 Or Fix(realcislo) = pocethodnot Then
            Return pole(sloupec, index)
        ElseIf realcislo = Fix(realcislo) Then
            ' A whole-number rank averages that position with the next one, rounded to three
            ' decimals.
            Return Math.Round((pole(sloupec, index - pocethodnot + realcislo) + pole(sloupec, index - pocethodnot + realcislo + 1)) / 2, 3, MidpointRounding.AwayFromZero)
        Else
            ' A fractional rank rounds up to the next position in the run.
            Return pole(sloupec, index - pocethodnot + Fix(realcislo) + 1)
        End If
    End Function
    ''' <summary>
    ''' Each record of prfcasj yields one chart row per "Y" among the first six characters of
    ''' paramjcrj. A shorter flag string gives Mid an empty result, so that parameter is skipped.
    ''' </summary>
    Sub CasoveRadyJakost(paramcrdt, paramjcrj, ukazatel)
        Dim aktprof, uložprof, pocuk, pocparam As Object, prfcasraj(,), i, xpopis, vysledek
        aktprof = ""
        uložprof = 0
        pocuk = -1
        ReDim prfcasraj(8, -1)

        ' The sort groups rows by column 0, so the counter uložprof numbers each group's rows from
        ' 1 in column 1/2 order.
        prfcasj = raditPole2d(prfcasj, "0;1;2", "C;N;N", "A;A;A", LblUkN)

        For i = 0 To UBound(prfcasj, 2)
            If prfcasj(0, i) <> aktprof Then
                uložprof = 0
                aktprof = prfcasj(0, i)
            End If
            uložprof = uložprof + 1
            xpopis = uložprof
            ' In date mode the label becomes column 2 padded to two digits, a dot, then column 1.
            ' For example, 3 and 7 give "03.7".
            If paramcrdt = "Y" Then xpopis = Format(prfcasj(2, i), "00") & "." & prfcasj(1, i)
            For pocparam = 0 To 5
                If Mid(paramjcrj, pocparam + 1, 1) = "Y" Then
                    pocuk = pocuk + 1
                    If pocuk > UBound(prfcasraj, 2) Then ReDim Preserve prfcasraj(8, pocuk + 1000)
                    ' Parameter 5 is charted as a concentration. Parameters 0 to 4 are charted as
                    ' quantities and take their labels from grukJCRVarr at the same column offset
                    ' used for the value.
                    If pocparam = 5 Then
                        prfcasraj(0, pocuk) = grafJCRJ
                        prfcasraj(4, pocuk) = grukJCRJ
                        prfcasraj(8, pocuk) = "koncentrace, mg/l"
                    Else
                        prfcasraj(0, pocuk) = grafJCRV
                        prfcasraj(4, pocuk) = grukJCRVarr(pocparam + 7)
                        prfcasraj(8, pocuk) = "množství, t"
                    End If
                    prfcasraj(1, pocuk) = prfcasj(0, i)
                    prfcasraj(2, pocuk) = ukazatel
                    prfcasraj(3, pocuk) = typobdR
                    prfcasraj(5, pocuk) = uložprof
                    prfcasraj(6, pocuk) = xpopis
                    ' Non-numeric cells are written as empty strings rather than zeros.
                    If IsNumeric(prfcasj(pocparam + 7, i)) Then
                        prfcasraj(7, pocuk) = Format(CDbl(prfcasj(pocparam + 7, i)), "0.000")
                    Else
                        prfcasraj(7, pocuk) = ""
                    End If
                End If
            Next
            ' The check runs after each whole record, so a chunk may exceed 10000 rows by up to
            ' six. The last record always flushes what remains.
            If pocuk >= 10000 Or i = UBound(prfcasj, 2) Then
                ReDim Preserve prfcasraj(8, pocuk)
                vysledek = zapsatSoubor(prfcasraj, souborgrafjprf(0), True, odd, "ALL", souborgrafjprf(1), souborgrafjprf(2), Nothing)
                ' A failed write raises runtime error 75, which aborts the sub before later chunks
                ' are written.
                If vysledek = -1 Then Err.Raise(75)
                ReDim prfcasraj(8, -1)
                pocuk = -1
            End If
            ' The progress label updates once every 1000 records.
            If i / 1000 = Math.Round(i / 1000) Then LblUkN.Text = i
        Next
        ' After the loop completes, i equals the record count, so the label shows the final total.
        LblUkN.Text = i
    End Sub
End Class
