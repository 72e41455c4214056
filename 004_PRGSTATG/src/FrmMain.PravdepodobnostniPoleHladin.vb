' Builds graph rows of water levels for each profile and month group in prfvscas. For each group
' it can write up to two boundary levels, then the levels at which the running share of rows
' reaches 10, 20, 40, 60, 80, 90 and 100 percent, found by linear interpolation on column 25. The
' sort at the start makes each group contiguous. tvv, trv, pome and Pt carry state from row to row
' within a group and are reset when the profile or month changes. Output rows collect in
' kotyhraniczny, which is written out by DLLTOOLS.ClassIO.zapsatSoubor at the end.
Imports System.Data.OleDb

Imports VB = Microsoft.VisualBasic
Imports System.Xml.Serialization


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Sub PravdepodobnostniPoleHladin(ByVal parampph As Object)

        'cas na strane 2, kota na strane 6
        'Array musi byt serazeno podle casu
        'parampph - "N" hrebeny a propady, "YC" cary, "YP" plocha

        prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;2;24", "C;N;N", "A;A;D", LblUkN)

        ' Each output row has eight columns: graph key, profile, typobdR, level code, month, month
        ' code, level formatted to three decimals, and an empty column.
        Dim kotyhraniczny(,) As Object

        Dim i, j
        Dim nachodr, nachodp, prvep, kotaPt
        Dim aktprof = ""
        Dim aktmesic
        Dim tvv = 0
        Dim trv = 1
        Dim pome = 0
        ' Pt is the next percentage threshold. 999 is above any percentage, so no level is emitted
        ' until a group start sets it to 10.
        Dim Pt = 999
        Dim grukPt = ""
        Dim pokintx = -1
        ReDim kotyhraniczny(7, -1)
        For i = 0 To UBound(prfvscas, 2)
            If prfvscas(33, i) = "N" Then 'odektu jsou hladiny pocitany
                If prfvscas(0, i) <> aktprof Or prfvscas(2, i) <> aktmesic Then
                    Pt = 10
                    aktprof = prfvscas(0, i)
                    aktmesic = prfvscas(2, i)
                    pome = 0
                    trv = 1
                    tvv = 0

                    ' tvv is the number of consecutive rows from here that share this profile and
                    ' month. It is the denominator of the percentage.
                    For j = i To UBound(prfvscas, 2)
                        If prfvscas(0, j) <> prfvscas(0, i) Or prfvscas(2, j) <> prfvscas(2, i) Then
                            Exit For
                        End If
                        tvv = tvv + 1
                    Next j

                    nachodr = -1
                    nachodp = -1

                    ' parampph chooses where the two boundary levels come from. Any other value,
                    ' such as "N", leaves both at -1, so no boundary row is written.
                    If parampph = "YC" Then
                        'cara
                        For j = 0 To UBound(nachar, 2)
                            ' A charkotaAS match is kept while the search goes on, but the first
                            ' charkotaAZ match for the profile ends it.
                            If prfvscas(0, i) = nachar(0, j) And nachar(4, j) = charkotaAS Then
                                nachodr = nachar(1, j)
                            ElseIf prfvscas(0, i) = nachar(0, j) And nachar(4, j) = charkotaAZ Then
                                nachodp = nachar(1, j)
                                Exit For
                            End If
                        Next j
                    ElseIf parampph = "YP" Then

                        ' YP and YM differ only in the columns passed, 38/39 or 30/31. The first
                        ' call passes 0 where the second passes column 39 or 31.
                        nachodr = OdecetKotyHladiny(prfvscas(2, i), prfvscas(0, i), 0, prfvscas(38, i))
                        nachodp = OdecetKotyHladiny(prfvscas(2, i), prfvscas(0, i), prfvscas(39, i), prfvscas(38, i))
                    ElseIf parampph = "YM" Then
                        nachodr = OdecetKotyHladiny(prfvscas(2, i), prfvscas(0, i), 0, prfvscas(30, i))
                        nachodp = OdecetKotyHladiny(prfvscas(2, i), prfvscas(0, i), prfvscas(31, i), prfvscas(30, i))
                    ElseIf parampph = "YN" Then
                        nachodr = -1
                        nachodp = -1
                    End If

                    If nachodr > -1 Then
                        pokintx = pokintx + 1
                        ' Capacity grows in steps of 1000 columns and is trimmed after the loop.
                        If pokintx > UBound(kotyhraniczny, 2) Then ReDim Preserve kotyhraniczny(7, pokintx + 1000)
                        kotyhraniczny(0, pokintx) = grafPKOTANA
                        kotyhraniczny(1, pokintx) = prfvscas(0, i)
                        kotyhraniczny(2, pokintx) = typobdR
                        kotyhraniczny(3, pokintx) = grukAS
                        kotyhraniczny(4, pokintx) = prfvscas(2, i)
                        ' The month is 1-based, while rkodymesicu is indexed from 0.
                        kotyhraniczny(5, pokintx) = DLLTOOLS.ClassMath.rkodymesicu(prfvscas(2, i) - 1)
                        kotyhraniczny(6, pokintx) = Format(nachodr, "0.000")
                        kotyhraniczny(7, pokintx) = ""
                    End If

                    If nachodp > -1 Then
                        pokintx = pokintx + 1
                        If pokintx > UBound(kotyhraniczny, 2) Then ReDim Preserve kotyhraniczny(7, pokintx + 1000)
                        kotyhraniczny(0, pokintx) = grafPKOTANA
                        kotyhraniczny(1, pokintx) = prfvscas(0, i)
                        kotyhraniczny(2, pokintx) = typobdR
                        kotyhraniczny(3, pokintx) = grukAZ
                        kotyhraniczny(4, pokintx) = prfvscas(2, i)
                        kotyhraniczny(5, pokintx) = DLLTOOLS.ClassMath.rkodymesicu(prfvscas(2, i) - 1)
                        kotyhraniczny(6, pokintx) = Format(nachodp, "0.000")
                        kotyhraniczny(7, pokintx) = ""
                    End If

                End If

                ' prvep is the cumulative percentage of the group reached at this row, and pome is
                ' the percentage of the previous row.
                prvep = (trv / tvv) * 100
                If prvep >= Pt Then
1:                  If trv = 1 And nachodp = -1 Then
                        kotaPt = -1
                    ElseIf trv = 1 Then
                        ' On a group's first row pome is 0, so the level is interpolated between
                        ' nachodp at 0 percent and this row's column 25 at prvep. For example,
                        ' tvv=4, column 25=100.0 and nachodp=100.5 give prvep=25, and Pt=10 gives
                        ' 100.0+15*0.5/25=100.3.
                        kotaPt = prfvscas(25, i) + ((prvep - Pt) * (nachodp - prfvscas(25, i))) / (prvep - pome)
                    Else
                        ' Later rows interpolate between the previous row's column 25 at pome and
                        ' this row's at prvep.
                        kotaPt = prfvscas(25, i) + ((prvep - Pt) * (prfvscas(25, i - 1) - prfvscas(25, i))) / (prvep - pome)
                    End If

                    If kotaPt <> -1 Then
                        If Pt = 10 Then
                            grukPt = grukP10
                        ElseIf Pt = 20 Then
                            grukPt = grukP20
                        ElseIf Pt = 40 Then
                            grukPt = grukP40
                        ElseIf Pt = 60 Then
                            grukPt = grukP60
                        ElseIf Pt = 80 Then
                            grukPt = grukP80
                        ElseIf Pt = 90 Then
                            grukPt = grukP90
                        ElseIf Pt = 100 Then
                            grukPt = grukP100
                        End If

                        pokintx = pokintx + 1
                        If pokintx > UBound(kotyhraniczny, 2) Then ReDim Preserve kotyhraniczny(7, pokintx + 1000)
                        kotyhraniczny(0, pokintx) = grafPKOTANA
                        kotyhraniczny(1, pokintx) = prfvscas(0, i)
                        kotyhraniczny(2, pokintx) = typobdR
                        kotyhraniczny(3, pokintx) = grukPt
                        kotyhraniczny(4, pokintx) = prfvscas(2, i)
                        kotyhraniczny(5, pokintx) = DLLTOOLS.ClassMath.rkodymesicu(prfvscas(2, i) - 1)
                        kotyhraniczny(6, pokintx) = Format(kotaPt, "0.000")
                        kotyhraniczny(7, pokintx) = ""
                    End If

                    ' After 100 the threshold becomes 999, which no percentage reaches, so the
                    ' group emits no more levels.
                    If Pt = 10 Then
                        Pt = 20
                    ElseIf Pt = 20 Then
                        Pt = 40
                    ElseIf Pt = 40 Then
                        Pt = 60
                    ElseIf Pt = 60 Then
                        Pt = 80
                    ElseIf Pt = 80 Then
                        Pt = 90
                    ElseIf Pt = 90 Then
                        Pt = 100
                    ElseIf Pt = 100 Then
                        Pt = 999
                    End If

                    ' One row can cross several thresholds. Continuing the example, Pt=20 is also
                    ' at most 25 and gives 100.1; then Pt=40 stops the loop.
                    If prvep >= Pt Then GoTo 1

                End If

                ' These values are kept for the next row's interpolation.
                pome = prvep
                trv = trv + 1
                aktprof = prfvscas(0, i)
                aktmesic = prfvscas(2, i)

            End If

            ' The label is refreshed only on every thousandth row.
            If (i / 1000) = Math.Round(i / 1000) Then LblUkN.Text = i

        Next i

        LblUkN.Text = i

        ' Trims to the used rows. With none, pokintx is -1 and the array is empty.
        ReDim Preserve kotyhraniczny(7, pokintx)
        Dim vysledek = DLLTOOLS.ClassIO.zapsatSoubor(kotyhraniczny, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2), Nothing)
        ' A -1 result from zapsatSoubor is raised as runtime error 75.
        If vysledek = -1 Then Err.Raise(75)
        ReDim kotyhraniczny(7, -1)

    End Sub


End Class
