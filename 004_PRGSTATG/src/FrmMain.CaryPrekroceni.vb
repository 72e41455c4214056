' Turns a table of values into interpolated percentile points for plotting. It sorts prfvscas and
' walks it one group of rows at a time. For each group it interpolates values at 5%, 10% … 95%,
' 97.5%, 98.5%, 99.5% and the top-rank position, using the plotting position (i − 0.3)/(n + 0.4).
' Every point is appended to the shared array grafypq. When paramcpq is "Y", points are also
' buffered in grafypqX and written to a file in batches, and LblUkN shows progress throughout.
Imports DLLTOOLS.ClassVb6
Partial Public Class FrmMain
    Inherits Form


    ''' <summary>
    ''' ovlivneni picks the value column and label: O uses column 8 with grukMQO, P uses column 7
    ''' with grukMQOP, N uses column 5 with grukMQP. obdobi picks the grouping: R groups by column
    ''' 0, M by columns 0 and 2, and L by column 0 with rows filtered by the column 2 range.
    ''' </summary>
    Sub CaryPrekroceni(ovlivneni, obdobi, paramcpq)
        ' An empty table leaves grafypq untouched.
        If UBound(prfvscas, 2) = -1 Then Exit Sub
        Dim grukcelk, sloupechodnot, poc, j, grafe, pom, typobd
        Dim dataok, dataok2, meze, grafpqzac, grafpqok, grafPQX, I, l
        If ovlivneni = "O" And obdobi = "R" Then
            ' The sort keys make every group contiguous, and the value column is the last key so
            ' that consecutive rows in a group are rank-ordered, which the interpolation below
            ' relies on.
            prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;8", "C;N", "A;D", LblUkN)
            grukcelk = grukMQO
            sloupechodnot = 8
        ElseIf ovlivneni = "O" And obdobi = "M" Then
            prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;2;8", "C;N;N", "A;A;D", LblUkN)
            grukcelk = grukMQO
            sloupechodnot = 8
        ElseIf ovlivneni = "O" And obdobi = "L" Then
            prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;29;8", "C;C;N", "A;A;D", LblUkN)
            grukcelk = grukMQO
            sloupechodnot = 8
        ElseIf ovlivneni = "P" And obdobi = "R" Then
            prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;7", "C;N", "A;D", LblUkN)
            grukcelk = grukMQOP
            sloupechodnot = 7
        ElseIf ovlivneni = "P" And obdobi = "M" Then
            prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;2;7", "C;N;N", "A;A;D", LblUkN)
            grukcelk = grukMQOP
            sloupechodnot = 7
        ElseIf ovlivneni = "P" And obdobi = "L" Then
            prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;29;7", "C;C;N", "A;A;D", LblUkN)
            grukcelk = grukMQOP
            sloupechodnot = 7
        ElseIf ovlivneni = "N" And obdobi = "R" Then
            prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;5", "C;N", "A;D", LblUkN)
            grukcelk = grukMQP
            sloupechodnot = 5
        ElseIf ovlivneni = "N" And obdobi = "M" Then
            prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;2;5", "C;N;N", "A;A;D", LblUkN)
            grukcelk = grukMQP
            sloupechodnot = 5
        ElseIf ovlivneni = "N" And obdobi = "L" Then
            prfvscas = DLLTOOLS.ClassArrays.raditPole2d(prfvscas, "0;29;5", "C;C;N", "A;A;D", LblUkN)
            grukcelk = grukMQP
            sloupechodnot = 5
        End If
        Dim grafypqX(7, -1)
        Dim cpqblkl2, cpqblok, zapocet
        Dim grafpqtem As Object
        ' New points go after whatever grafypq already holds, and cpqblkl2 is the index of the
        ' last filled row.
        cpqblkl2 = UBound(grafypq, 2)
        cpqblok = -1
        j = 0
        Do
            poc = 0
            grafe = 0
            ' Scans forward from j to the end of the group. poc is the group size and grafe is the
            ' sample size n; for L, grafe counts only rows whose column 2 lies in
            ' typobdLod..typobdLdo.
            For I = j To UBound(prfvscas, 2)
                If prfvscas(0, I) <> prfvscas(0, j) Or (obdobi = "M" And prfvscas(2, I) <> prfvscas(2, j)) Then Exit For
                If obdobi = "M" Or obdobi = "R" Or (obdobi = "L" And prfvscas(2, I) >= typobdLod And prfvscas(2, I) <= typobdLdo) Then grafe = grafe + 1
                poc = poc + 1
            Next
            If obdobi = "R" Then
                typobd = typobdR
            ElseIf obdobi = "M" Then
                ' Column 2 holds a 1-based index into typobdM.
                typobd = typobdM(prfvscas(2, j) - 1)
            ElseIf obdobi = "L" Then
                typobd = typobdL
            End If
            ' grafpqtem is the current percentile target and only increases, so a group yields
            ' each percentile at most once.
            grafpqtem = 5
            For I = 0 To poc - 1
                If obdobi <> "L" Or (obdobi = "L" And prfvscas(2, j + I) >= typobdLod And prfvscas(2, j + I) <= typobdLdo) Then
                    ' pom is the 1-based rank of the row within its group.
                    pom = I + 1
                    Do
                        ' meze is the fractional rank of the target, inverting (i − 0.3)/(n +
                        ' 0.4)·100. A point is emitted while pom − 1 < meze ≤ pom, and pom > 1
                        ' ensures a previous row exists. For example, with n = 20 and a target of
                        ' 5, meze = 5·20.4/100 + 0.3 = 1.32, so pom = 2.
                        meze = ((grafpqtem * (grafe + 0.4)) / 100) + 0.3
                        If Not (pom >= meze And pom < meze + 1 And pom > 1) Then Exit Do
                        dataok = (((pom - 1) - 0.3) / (grafe + 0.4)) * 100
                        dataok2 = ((pom - 0.3) / (grafe + 0.4)) * 100
                        grafpqzac = prfvscas(sloupechodnot, (j + I) - 1)
                        grafpqok = prfvscas(sloupechodnot, j + I)
                        ' Linear interpolation between the two neighbouring rows. For n = 20:
                        ' dataok = 0.7/20.4·100 ≈ 3.431 and dataok2 = 1.7/20.4·100 ≈ 8.333, so the
                        ' value is v1 + (v2 − v1)·(5 − 3.431)/4.902.
                        grafPQX = grafpqzac + (((grafpqok - grafpqzac) / (dataok2 - dataok)) * (grafpqtem - dataok))
                        cpqblkl2 = cpqblkl2 + 1
                        ' Grows in steps of 1000 rows instead of one ReDim per point; the slack is
                        ' trimmed after the loop.
                        If cpqblkl2 > UBound(grafypq, 2) Then ReDim Preserve grafypq(7, cpqblkl2 + 1000)
                        grafypq(0, cpqblkl2) = grafPQ
                        grafypq(1, cpqblkl2) = prfvscas(0, j)
                        grafypq(2, cpqblkl2) = typobd
                        grafypq(3, cpqblkl2) = grukcelk
                        grafypq(4, cpqblkl2) = grafpqtem
                        grafypq(5, cpqblkl2) = Math.Round(grafpqtem, 3) & "%"
                        grafypq(6, cpqblkl2) = grafPQX
                        grafypq(7, cpqblkl2) = "Q" & grafypq(5, cpqblkl2)
                        'V pripade, ze se jedna o neprachovy parametr prelozeny na pravdepodobnost, potom se aktualizuje pole pro vystup. Pojistena pravdepodobnost zastoupena pouze u neprachovych parametru.
                        If paramcpq = "Y" Then
                            ' The file buffer repeats the point, with columns 4 and 6 formatted to
                            ' three decimals.
                            cpqblok = cpqblok + 1

                            If cpqblok > UBound(grafypqX, 2) Then ReDim Preserve grafypqX(7, cpqblok + 1000)
                            grafypqX(0, cpqblok) = grafypq(0, cpqblkl2)
                            grafypqX(1, cpqblok) = grafypq(1, cpqblkl2)
                            grafypqX(2, cpqblok) = grafypq(2, cpqblkl2)
                            grafypqX(3, cpqblok) = grafypq(3, cpqblkl2)
                            grafypqX(4, cpqblok) = Format(CDbl(grafypq(4, cpqblkl2)), "0.000")
                            grafypqX(5, cpqblok) = grafypq(5, cpqblkl2)
                            grafypqX(6, cpqblok) = Format(CDbl(grafypq(6, cpqblkl2)), "0.000")
                            grafypqX(7, cpqblok) = grafypq(7, cpqblkl2)
                            ' For N, column 35 of the group's first row is a column index into
                            ' prfjevhlg. Each row of prfjevhlg listed in grafPQQarr whose entry is
                            ' numeric adds a point at the same percentile, labelled from
                            ' grukMQQarr.
                            If ovlivneni = "N" And prfvscas(35, j) > -1 Then
                                For l = 0 To UBound(grafPQQarr)
                                    If IsNumeric(prfjevhlg(grafPQQarr(l), prfvscas(35, j))) Then
                                        cpqblok = cpqblok + 1
                                        If cpqblok > UBound(grafypqX, 2) Then ReDim Preserve grafypqX(7, cpqblok + 1000)
                                        grafypqX(0, cpqblok) = grafPQ
                                        grafypqX(1, cpqblok) = prfvscas(0, j)
                                        grafypqX(2, cpqblok) = typobd
                                        grafypqX(3, cpqblok) = grukMQQarr(grafPQQarr(l))
                                        grafypqX(4, cpqblok) = Format(CDbl(grafpqtem), "0.000")
                                        grafypqX(5, cpqblok) = Math.Round(grafpqtem, 3) & "%"
                                        grafypqX(6, cpqblok) = Format(CDbl(prfjevhlg(grafPQQarr(l), prfvscas(35, j))), "0.000")
                                        grafypqX(7, cpqblok) = grukMQQarr(grafPQQarr(l))
                                    End If
                                Next
                            End If
                        End If
                        ' The percentile ladder runs 5 to 95 in steps of 5, then 97.5, 98.5 and
                        ' 99.5, then the top rank's plotting position ((n − 0.3)/(n + 0.4)·100,
                        ' which is 96.57 for n = 20). After that, 999 puts meze beyond every rank
                        ' and ends output for the group.
                        If grafpqtem < 95 Then
                            grafpqtem = grafpqtem + 5
                        ElseIf grafpqtem = 95 Then
                            grafpqtem = 97.5
                        ElseIf grafpqtem = 97.5 Then
                            grafpqtem = 98.5
                        ElseIf grafpqtem = 98.5 Then
                            grafpqtem = 99.5
                        ElseIf grafpqtem = 99.5 Then
                            grafpqtem = ((grafe - 0.3) / (grafe + 0.4)) * 100
                        Else
                            grafpqtem = 999
                        End If

                    Loop
                End If
            Next
            ' Progress is shown whenever j is a multiple of 1000.
            If j / 1000 = Math.Round(j / 1000) Then LblUkN.Text = j
            j = j + poc
            ' The buffer is flushed only after a whole group, so it can exceed 100000 rows by one
            ' group's output. The last flush happens once the final group is done.
            If cpqblok >= 100000 Or j > UBound(prfvscas, 2) Then
                If paramcpq = "Y" Then
                    ReDim Preserve grafypqX(7, cpqblok)
                    zapocet = DLLTOOLS.ClassIO.zapsatSoubor(grafypqX, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2), Nothing)
                    ' A -1 result from the write raises runtime error 75 and leaves the method
                    ' before the final trims.
                    If zapocet = -1 Then Err.Raise(75)
                    ReDim grafypqX(7, -1)
                    cpqblok = -1
                End If
            End If
            If j > UBound(prfvscas, 2) Then Exit Do
        Loop
        LblUkN.Text = j
        ReDim grafypqX(7, -1)
        ' Cuts grafypq back to its last filled row, dropping the growth slack.
        ReDim Preserve grafypq(7, cpqblkl2)
    End Sub

End Class
