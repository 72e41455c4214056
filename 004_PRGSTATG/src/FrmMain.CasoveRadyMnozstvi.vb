' Turns the time-series table prfvscas into flat eight-field output rows and writes them out in
' batches. After sorting, it walks each entry (second dimension), counts entries within each run
' of equal row-0 values, and can replace that count with a formatted time label. Mode VS emits one
' row per value flagged in parametry, while mode HN emits one main value plus up to four optional
' ones. Rows collect in vystup and go to ClassIO.zapsatSoubor when 10000 are reached or the table
' ends, and LblUkN shows progress.
Imports DLLTOOLS

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

Public Sub CasoveRadyMnozstvi(typ As Object, paramcrdt As Object, parametry As Object)
    ' Sorts on rows 0 to 4 of every entry; the grouping below needs entries sharing a row-0 value
    ' to be adjacent, so this must run first.
    prfvscas = ClassArrays.raditPole2d( _
    prfvscas, _
    "0;1;2;3;4", _
     "C;N;N;N;N", _
     "A;A;A;A;A", _
     LblUkN)
    Dim vypoctyornd As Object = ""
    Dim puv As Object = 0
    Dim pocvz As Object = -1
    Dim i As Object
    Dim cispres As Object
    Dim j As Object
    Dim vysl As Object
    ' Starts empty with upper bound -1, so the first stored row forces a ReDim; the second index
    ' is the output row.
    Dim vystup(7, -1) As Object
    For i = 0 To UBound(prfvscas, 2) ' oddělení výpočtů

        ' A new row-0 value starts a new group, so puv restarts at 1 for its first entry.
        If prfvscas(0, i) <> vypoctyornd Then
            puv = 0
            vypoctyornd = prfvscas(0, i)
        End If
        puv += 1

        cispres = puv
        ' With paramcrdt Y the running number is replaced by a label built from rows 1 to 4, e.g.
        ' under krok M row 2 = 3 and row 1 = 7 give "03.7".
        If paramcrdt = "Y" Then
            If krok = "M" Then
                cispres = Format(prfvscas(2, i), "00") & "." & prfvscas(1, i)
            ElseIf krok = "D" Then
                cispres = Format(prfvscas(3, i), "00") & "." & Format(prfvscas(2, i), "00") & "." & prfvscas(1, i)
            Else
                cispres = Format(prfvscas(3, i), "00") & "." & Format(prfvscas(2, i), "00") & "." & prfvscas(1, i) & " " & Format(prfvscas(4, i), "00") & ":00"
            End If
        End If
        If typ = "VS" Then
            For j = 0 To 17
                ' Character j+1 of parametry selects value row j+5, covering rows 5 to 22;
                ' positions past the string's end yield no Y and are skipped.
                If Mid(parametry, j + 1, 1) = "Y" Then
                    pocvz += 1
                    ' Grows the buffer 1000 rows past the current index whenever a row would
                    ' overflow it.
                    If pocvz > UBound(vystup, 2) Then ReDim Preserve vystup(7, pocvz + 1000)
                    vystup(0, pocvz) = grafCVS
                    vystup(1, pocvz) = prfvscas(0, i)
                    vystup(2, pocvz) = typobdR
                    vystup(3, pocvz) = grukCVSarr(j)
                    vystup(4, pocvz) = puv
                    vystup(5, pocvz) = cispres
                    vystup(6, pocvz) = Format(CDbl(prfvscas(j + 5, i)), "0.000")
                    vystup(7, pocvz) = ""
                End If
            Next
        ElseIf typ = "HN" And IsNumeric(prfvscas(25, i)) Then
            ' Reserves room for up to five rows at once: from pocvz = -1 and bound -1, 4 > -1
            ' grows it to 999.
            If pocvz + 5 > UBound(vystup, 2) Then ReDim Preserve vystup(7, pocvz + 1000)
            pocvz += 1
            vystup(0, pocvz) = grafCHN
            vystup(1, pocvz) = prfvscas(0, i)
            vystup(2, pocvz) = typobdR
            vystup(3, pocvz) = grukCHNarr(0)
            vystup(4, pocvz) = puv
            vystup(5, pocvz) = cispres
            vystup(6, pocvz) = Format(CDbl(prfvscas(25, i)), "0.000")
            vystup(7, pocvz) = ""


            ' Rows 40 to 43 hold -1 when absent; only other values add a row.
            If prfvscas(43, i) <> -1 Then
                pocvz += 1
                vystup(0, pocvz) = grafCHN
                vystup(1, pocvz) = prfvscas(0, i)
                vystup(2, pocvz) = typobdR
                vystup(3, pocvz) = grukHNAN
                vystup(4, pocvz) = puv
                vystup(5, pocvz) = cispres
                vystup(6, pocvz) = Format(CDbl(prfvscas(43, i)), "0.000")
                vystup(7, pocvz) = ""
            End If
            If prfvscas(42, i) <> -1 Then
                pocvz += 1
                vystup(0, pocvz) = grafCHN
                vystup(1, pocvz) = prfvscas(0, i)
                vystup(2, pocvz) = typobdR
                vystup(3, pocvz) = grukHNAO
                vystup(4, pocvz) = puv
                vystup(5, pocvz) = cispres
                vystup(6, pocvz) = Format(CDbl(prfvscas(42, i)), "0.000")
                vystup(7, pocvz) = ""
            End If
            If prfvscas(41, i) <> -1 Then
                pocvz += 1
                vystup(0, pocvz) = grafCHN
                vystup(1, pocvz) = prfvscas(0, i)
                vystup(2, pocvz) = typobdR
                vystup(3, pocvz) = grukHNAZ
                vystup(4, pocvz) = puv
                vystup(5, pocvz) = cispres
                vystup(6, pocvz) = Format(CDbl(prfvscas(41, i)), "0.000")
                vystup(7, pocvz) = ""
            End If
            If prfvscas(40, i) <> -1 Then
                pocvz += 1
                vystup(0, pocvz) = grafCHN
                vystup(1, pocvz) = prfvscas(0, i)
                vystup(2, pocvz) = typobdR
                vystup(3, pocvz) = grukHNAS
                vystup(4, pocvz) = puv
                vystup(5, pocvz) = cispres
                vystup(6, pocvz) = Format(CDbl(prfvscas(40, i)), "0.000")
                vystup(7, pocvz) = ""
            End If

        End If
        ' Checked once per entry, so a batch can pass 10000 by the rows that entry added.
        If pocvz >= 10000 Or i = UBound(prfvscas, 2) Then
            ' Trims the reserved but unused slots so only filled rows are written.
            ReDim Preserve vystup(7, pocvz)
            vysl = ClassIO.zapsatSoubor(vystup, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2))
            ' A result of -1 from the write is turned into run-time error 75.
            If vysl = -1 Then
                Err.Raise(75)
            End If
            ReDim vystup(7, -1)
            pocvz = -1
        End If
        ' True when i is a multiple of 1000, including 0, limiting label refreshes.
        If i / 1000 = System.Math.Round(i / 1000) Then LblUkN.Text = i
    Next
    ' After the loop i is one past the last index, the number of entries processed.
    LblUkN.Text = i
End Sub


End Class
