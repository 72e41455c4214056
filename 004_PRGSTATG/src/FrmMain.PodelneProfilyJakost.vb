' Builds the rows for longitudinal-profile charts of water-quality parameters and writes them to a
' file. PodelneProfilyJakost sorts the time series (prfcasj) and the profile list (prfjev) by
' profile id. For each selected profile it finds the river id, sums the profile's monthly records
' into per-month, whole-period and sub-period buckets, and emits one averaged row per enabled
' quantity and bucket into prfcasjposun. The buffer is trimmed, written through
' DLLTOOLS.ClassIO.zapsatSoubor and then emptied.
Imports DLLTOOLS

Partial Public Class FrmMain
    Inherits Form

#Region "vytvoření grafů podélných profilů"
    Sub PodelneProfilyJakost(ByVal paramjppj As Object, ByVal paramjvzo As Object, ByVal pocetmesicu As Object, ByVal ukazatel As Object, ByVal postupzpracovani As Object)
        '3.2.2019 - vytvoření podélných profilů pro parametry jakosti
        Dim p, i, j, k, mhodnota, l, popisj, maxlt, maxltokd, grukpopis, jednotka, prfcasjposun, typobd, vysledek As Object

        ' Slots 0–11 hold calendar months 1–12, slot 12 the whole span and slot 13 only months
        ' from typobdLod to typobdLdo; mpoc counts the records in each slot.
        Dim sumasch(13), sumsezvst(13), sumsezztr(13) As Double, mpoc(13) As Integer, idtoku As Object

        ' Both arrays sorted by the profile's id let the scan resume from p.
        Me.prfcasj = DLLTOOLS.ClassArrays.raditPole2d(Me.prfcasj, "0", "C", "A", Me.LblUkN) 'trideni podle ID toku

        'dom        raditPole (pole, sloupceminpole, ceistridic, idsloupec, lblukaz)
        prfjev = DLLTOOLS.ClassArrays.raditPole2d(prfjev, "0", "C", "A", Me.LblUkN) 'trideni podle ID profilu

        ' p is the resume position in the sorted prfcasj and carries over between profiles;
        ' mhodnota is the last used output column, so -1 means no rows yet.
        p = 0 : mhodnota = -1

        ' Upper bound -1 starts the output buffer with no columns; it grows in blocks as rows are
        ' added.
        ReDim prfcasjposun(8, -1)

        'cykly pro každý profil
        For i = 0 To UBound(prfjev, 2)

            'zjisteni id toku = nutno na prubezny rejstrik
            If prfjev(13, i) = pvsS Then
                'podminka pro nevyplneno => log a oprava => QC

                ReDim sumasch(13), sumsezvst(13), sumsezztr(13), mpoc(13)

                'zjisteni ID toku
                idtoku = ""
                ' When utok has rows, the river id is looked up by matching column 2 against the
                ' profile's column 6 and stays "" if nothing matches. When utok is empty, the
                ' profile's own column 3 is used instead.
                If UBound(utok, 2) <> -1 Then
                    For k = 0 To UBound(utok, 2)
                        If utok(2, k) = prfjev(6, i) Then
                            idtoku = utok(0, k)
                            Exit For
                        End If
                    Next
                Else
                    idtoku = prfjev(3, i)
                End If


                '########zpracovani na celou delku toku
                For j = p To UBound(prfcasj, 2)
                    ' Only the first matching row is used; it and the next pocetmesicu−1 rows are
                    ' read as that profile's record block.
                    If prfjev(0, i) = prfcasj(0, j) Then

                        For l = j To ((j + pocetmesicu) - 1)
                            ' The month number in column 2 picks the slot; for example, month 3
                            ' adds to slot 2. Column 12 feeds the concentration, column 8 the
                            ' input and column 10 the breakdown sums.
                            sumasch(prfcasj(2, l) - 1) = sumasch(prfcasj(2, l) - 1) + prfcasj(12, l)
                            sumasch(12) = sumasch(12) + prfcasj(12, l)

                            If prfcasj(2, l) >= typobdLod And prfcasj(2, l) <= typobdLdo Then sumasch(13) = sumasch(13) + prfcasj(12, l)

                            sumsezvst(prfcasj(2, l) - 1) = sumsezvst(prfcasj(2, l) - 1) + prfcasj(8, l)
                            sumsezvst(12) = sumsezvst(12) + prfcasj(8, l)

                            If prfcasj(2, l) >= typobdLod And prfcasj(2, l) <= typobdLdo Then sumsezvst(13) = sumsezvst(13) + prfcasj(8, l)

                            sumsezztr(prfcasj(2, l) - 1) = sumsezztr(prfcasj(2, l) - 1) + prfcasj(10, l)
                            sumsezztr(12) = sumsezztr(12) + prfcasj(10, l)

                            If prfcasj(2, l) >= typobdLod And prfcasj(2, l) <= typobdLdo Then sumsezztr(13) = sumsezztr(13) + prfcasj(10, l)

                            mpoc(prfcasj(2, l) - 1) = mpoc(prfcasj(2, l) - 1) + 1
                            mpoc(12) = mpoc(12) + 1

                            If prfcasj(2, l) >= typobdLod And prfcasj(2, l) <= typobdLdo Then mpoc(13) = mpoc(13) + 1

                            ' Moving p past the block lets the next profile's scan start after the
                            ' rows already used.
                            p = l + 1
                        Next
                        Exit For
                    End If
                Next

                For j = 0 To 13
                    ' Buckets with no records are skipped, so no row is emitted for them and no
                    ' division by zero occurs.
                    If mpoc(j) > 0 Then
                        For popisj = 0 To 2
                            ' popisj 0, the concentration, needs paramjppj "Y"; popisj 1 and 2,
                            ' input and breakdown, need paramjvzo "Y". A bucket can therefore emit
                            ' up to three rows.
                            If (popisj = 0 And paramjppj = "Y") Or (popisj > 0 And paramjvzo = "Y") Then

                                mhodnota = mhodnota + 1
                                ' The buffer grows by about 1000 columns at a time instead of on
                                ' every row.
                                If mhodnota > UBound(prfcasjposun, 2) Then ReDim Preserve prfcasjposun(8, mhodnota + 1000)

                                If popisj = 0 Then
                                    ' Each value is the mean of its bucket; with 24 months, slot 0
                                    ' holds the two January values, so maxlt is their sum divided
                                    ' by 2.
                                    maxlt = sumasch(j) / mpoc(j)
                                    maxltokd = Me.grafJPPJ
                                    grukpopis = Me.grukLODTK
                                    jednotka = "průměrná koncentrace, mg/l"

                                ElseIf popisj = 1 Then
                                    maxlt = sumsezvst(j) / mpoc(j)
                                    maxltokd = Me.grafJVZO

                                    grukpopis = Me.grukLVSTX
                                    jednotka = "průměrný vstup látky, t/měs"
                                ElseIf popisj = 2 Then
                                    maxlt = sumsezztr(j) / mpoc(j)
                                    maxltokd = Me.grafJVZO

                                    grukpopis = Me.grukLZTRX
                                    jednotka = "průměrné odbourání látky, t/měs"
                                End If

                                ' The period label follows the slot: a month label for slots 0–11,
                                ' typobdR for the whole span, typobdL for the sub-period.
                                If j <= 11 Then
                                    typobd = Me.typobdM(j)
                                ElseIf j = 12 Then
                                    typobd = Me.typobdR
                                ElseIf j = 13 Then
                                    typobd = Me.typobdL
                                End If

                                prfcasjposun(0, mhodnota) = maxltokd
                                prfcasjposun(1, mhodnota) = idtoku
                                prfcasjposun(2, mhodnota) = ukazatel
                                prfcasjposun(3, mhodnota) = typobd
                                prfcasjposun(4, mhodnota) = grukpopis
                                prfcasjposun(5, mhodnota) = prfjev(8, i)
                                prfcasjposun(6, mhodnota) = prfjev(2, i)
                                prfcasjposun(7, mhodnota) = Math.Round(maxlt, 3, MidpointRounding.AwayFromZero)

                                prfcasjposun(8, mhodnota) = jednotka 'jednotka

                            End If
                        Next
                    End If
                Next

                ' The rows are still written; the message only goes to the log and sets varovani.
                If idtoku = "" Or Not IsNumeric(prfjev(8, i)) Then
                    Call DLLTOOLS.ClassProgress.zpracProgress(Me.startproc, postupzpracovani, "! upozornění: k profilu " & prfjev(0, i) & " nelze přiřadit id toku nebo není platný údaj o říčním kilometru, hodnota se v grafu nebude zobrazovat správně (název profilu: " & prfjev(2, i) & ", id toku: " & idtoku & ", km: " & prfjev(8, i) & "), !", Nothing, Nothing, Nothing, Me.souborlog, Me.starttime, Me.prgname)
                    Me.varovani = True
                End If
            End If

            ' The progress label is refreshed only when i is a multiple of 1000.
            If i / 1000 = Math.Round(i / 1000) Then Me.LblUkN.Text = i

        Next

        Me.LblUkN.Text = i

        ' Cuts off the unused part of the growth blocks; with no rows the bound stays -1.
        ReDim Preserve prfcasjposun(8, mhodnota)

        vysledek = DLLTOOLS.ClassIO.zapsatSoubor(prfcasjposun, Me.souborgrafjtok(0), True, Me.odd, "ALL", Me.souborgrafjtok(1), Me.souborgrafjtok(2), Nothing)
        ' A return of -1 from the write is turned into runtime error 75.
        If vysledek = -1 Then Err.Raise(75)

        ' The buffer is emptied once the file is written.
        ReDim prfcasjposun(8, -1)

    End Sub

#End Region

End Class
