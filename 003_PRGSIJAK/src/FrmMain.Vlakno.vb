' Worker-thread routine for a simulation. Each worker walks its share of the profile columns in
' prfjev/prfcasj. For each active column it fills the time-step values from an upper-profile table
' or from a monitoring series, then calls vlivvstupu once per defined input with a concentration
' reduced according to the profile's settings. Start parameters arrive through the shared
' vlaknovlp array, lookups in shared tables run under vlaknozamek, and errors are signalled
' through chybavlakno and logtext. Results build up in prfcasjv, which one worker at a time hands
' to a separate writer thread (zapisprfcasjvtmp) once the other workers have paused.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports DLLTOOLS
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Worker routine; each thread handles every pocetvlaken-th profile column, starting at its own
    ''' index. vlaknovls states are 1 running, 0 paused and -1 finished.
    ''' </summary>
    Sub vlivvstupuvl()

        Dim k As Integer
        Dim l
        Dim m As Integer
        Dim vstup As Integer
        Dim kons As Double
        Dim vstid As String
        Dim redp As Double
        Dim redm As Double
        Dim hledani As Double
        Dim bezi As Boolean
        Dim zapisovat As Boolean
        ' The thread's index doubles as its starting column, so thread 0 handles columns 0, n, 2n
        ' and so on.
        Dim vl As Integer = vlaknovlp(0)
        Dim vj As Integer = vlaknovlp(0)
        Dim pocetvlaken As Integer = vlaknovlp(1)
        Dim jaku As Integer = vlaknovlp(2)
        Dim casovykrok As Integer = vlaknovlp(3)
        Dim i As Integer
        Dim j As Integer
        ' ReDim without Preserve resets every element to zero but keeps the size, so all
        ' parameters must be copied into locals before this line.
        ReDim vlaknovlp(UBound(vlaknovlp))

        ' A thread whose start index lies past the last column does no work and goes straight to
        ' the finished state (-1) without ever being marked running.
        If vj > UBound(prfjev, 2) Then GoTo konec

        vlaknovls(vl) = 1 ' vlákno právě probíhá , služba nerušit

        For k = vj To UBound(prfjev, 2) Step pocetvlaken

            ' kontrola zda vlákno nemá přestat pracovat
            If vlaknovlzapis = True Then
                ' State 0 lets the flushing thread see this worker as idle; the worker then
                ' busy-waits until the flag is cleared.
                vlaknovls(vl) = 0
                Do While vlaknovlzapis = True
                Loop
                vlaknovls(vl) = 1 ' vlákno právě probíhá , služba nerušit
            End If

            ' test aktivace řešení tohoto způsobu
            If prfjev(80, k) <> "Y" OrElse UBound(prfcasj(22, k)) = -1 AndAlso
                    prfjev(79, k) <> "H" AndAlso prfjev(81, k) = "N" Then
                ' netřeba žádný výpočet vstupů provádět, ale pokračuje se dalším profilem
            Else

                ' Reached only when column 80 is "Y" and the column has inputs, an upper profile
                ' ("H") or monitoring data. AndAlso binds tighter than OrElse, so all three of
                ' those absences are needed to skip a "Y" column. A cancel request turns into a
                ' thread error.
                If ukoncit = True Then
                    chybavlakno = True
                    Exit For
                End If

                logtext = "simulace - profil: " & prfcasj(0, k) & ", rok: " & prfcasj(1, k) & ", měsíc: " & prfcasj(2, k) & ", ukazatel: " & prfcasj(6, k)


                ' testy pro každý vstup

                If prfjev(79, k) = "H" Then ' zda je zadán horní profil

                    SyncLock vlaknozamek
                        ' vyhledání horního profilu v kolekci
                        hledani = -1
                        For i = 0 To UBound(vymezuzcasj, 2) Step 1
                            ' A match needs the same profile id, indicator, year and month.
                            ' Columns 1–16 are copied, and hledani takes column 11, with -1
                            ' meaning no row was found.
                            If vymezuzcasj(0, i) = prfjev(6, k) And vymezuzcasj(6, i) = prfcasj(6, k) And
                        vymezuzcasj(1, i) = prfcasj(1, k) And vymezuzcasj(2, i) = prfcasj(2, k) Then
                                For m = 1 To 16 Step 1
                                    prfcasj(m, k) = vymezuzcasj(m, i) ' matice prfcasj je jinak prázdná, proto se plní sloupci 1 až 16
                                Next m
                                hledani = vymezuzcasj(11, i)
                                Exit For
                            End If
                        Next
                    End SyncLock

                    If hledani = -1 Then
                        logtext = "Nebyla nalezena data časových aktivit v horním profilu vymezeného zájmového území !" & vbLf _
                    & "Profil: " & prfjev(6, k) & ", ukazatel: " & ukjak(0, jaku) & ", rok: " & prfcasj(1, k) & ", měsíc: " & prfcasj(2, k)
                        chybavlakno = True
                        Exit For
                    End If

                    ' vlivvstupu gets the found value both as the input and as the reduced value,
                    ' with reduction 0. A False result ends this thread's loop with an error.
                    l = vlivvstupu(k, k, casovykrok, jaku, hledani, "", hledani, 0, 0, 100, False, True)
                    If l = False Then
                        chybavlakno = True
                        Exit For
                    End If
                End If
                If prfjev(81, k) = "Y" Then ' zda jsou definovány data ve Radách Jakoby
                    SyncLock vlaknozamek
                        hledani = -1
                        For i = 0 To UBound(radajakt, 2) Step 1
                            If radajakt(0, i) = prfjev(0, k) And radajakt(1, i) = ukjak(0, jaku) And
                             radajakt(2, i) = prfcasj(1, k) And radajakt(3, i) = prfcasj(2, k) Then

                                ' Value × flow × days in the month × 86400 s, divided by 10^6. For
                                ' example, value 2, flow 0.5 and a 30-day month give 2 × 0.5 × 30
                                ' × 86400 / 10^6 = 2.592. dnyvmesici is zero-based, so month 1
                                ' reads element 0.
                                hledani = radajakt(4, i) * (radajakt(5, i) * dnyvmesici(prfcasj(2, k) - 1) * 86400) / 10 ^ 6
                                prfcasj(4, k) = radajakt(5, i)
                                prfcasj(11, k) = hledani
                                prfcasj(12, k) = radajakt(4, i)
                                Exit For
                            End If
                        Next
                    End SyncLock

                    If hledani = -1 Then
                        logtext = "Nebyla nalezena data monitoringu pro daný ukazatel a časový krok !" & vbLf _
                        & "Profil: " & prfjev(6, k) & ", ukazatel: " & ukjak(0, jaku) & ", rok: " & prfcasj(1, k) & ", měsíc: " & prfcasj(2, k)
                        chybavlakno = True
                        Exit For
                    End If

                    l = vlivvstupu(k, k, casovykrok, jaku, hledani, "", hledani, 0, 0, 100, False, True)
                    If l = False Then
                        chybavlakno = True
                        Exit For
                    End If

                End If

                For j = 0 To UBound(prfcasj(22, k)) Step 1

                    ' vstup is read only for the error messages below.
                    vstup = prfjev(82, k)(j)


                    ' výpočet konc látky na přítoku z konc podle datumu odběru
                    kons = jakvstdatu(pomcas(2, casovykrok), prfcasj(22, k)(j))


                    vstid = jakvstdatu(0, prfcasj(22, k)(j))

                    redp = kons

                    ' Redukce
                    If prfjev(53, k) > 0 Then ' pokud je definovaná vnitřní redukce na profilu
                        If IsNumeric(jakvstdatu(15, prfcasj(22, k)(j))) Then ' Výpočet redukce látky ke dni odběru datum je stanoveno ZO, jinak jiná
                            ' The internal reduction is worked out from the value in row 15 and
                            ' the profile's reduction setting, then subtracted from redp.
                            l = odbouravaniREDP(redp, jakvstdatu(15, prfcasj(22, k)(j)), prfjev(53, k))
                            If l = Double.MinValue Then
                                logtext = "Nelze vypočítat redukci látky na přítoku !" & vbLf & "Profil vstupu: " & prfjev(0, k) & ", vstup: " & jakvstdatu(0, vstup) & ", ukazatel: " & ukjak(0, jaku)
                            End If
                            redp = redp - l
                        End If
                        ' redukce na nadřízených VD
                        If prfjev(70, k) = "R" Then

                            ' The reservoir-based reduction is computed on redp after the internal
                            ' one, so the two reductions chain.
                            l = odbouravaniNadrz(k, jaku, redp)
                            If l = Double.MinValue Then
                                logtext = "Nelze vypočítat redukci látky na přítoku podle doby zdržení !" & vbLf & "Profil vstupu: " & prfjev(0, k) & ", vstup: " & jakvstdatu(0, vstup) & ", ukazatel: " & ukjak(0, jaku)
                            End If
                            redp = redp - l
                        End If
                        ' redm carries the profile's internal reduction to vlivvstupu, or 0 when
                        ' none is defined.
                        redm = prfjev(53, k)
                    Else
                        redm = 0
                    End If

                    ' Both the original concentration and the reduced one are passed. The
                    ' comparison turns the paramodbourvst setting into a Boolean argument.
                    l = vlivvstupu(k, k, casovykrok, jaku, kons, vstid, redp, redm, 0, 100, paramodbourvst = "Y", True)

                    If l = False Then
                        chybavlakno = True
                        ' Unlike the other error exits, this jumps past the flush check straight
                        ' to konec.
                        GoTo konec
                    End If

                Next j

            End If

            ' When the buffer reaches 1,000,000 records, the thread that sets vlaknovlzapis pauses
            ' the others. It waits until no thread is in state 1. The test and the set run under
            ' the lock, so two threads never flush at once.
            zapisovat = False
            SyncLock vlaknozamek
                If idxprfcasjv >= 1000000 And Not vlaknovlzapis Then
                    vlaknovlzapis = True
                    zapisovat = True
                End If
            End SyncLock
            If zapisovat Then
                ' The flushing thread marks itself idle so the wait loop does not count it;
                ' workers in state 0 or -1 never block the flush.
                vlaknovls(vl) = 0
                Do
                    bezi = False
                    For i = 0 To UBound(vlaknovls)
                        If vlaknovls(i) = 1 Then
                            bezi = True
                            Exit For
                        End If
                    Next
                    If bezi = False Then Exit Do
                Loop

                ' The previous writer thread must finish before prfcasjvtmp is replaced.
                If vlaknozapis IsNot Nothing Then vlaknozapis.Join()

                ' idxprfcasjv is the last used column, so the buffer is first trimmed to the
                ' filled part and then copied whole into prfcasjvtmp.
                ReDim Preserve prfcasjv(UBound(prfcasjv, 1), idxprfcasjv)
                ReDim prfcasjvtmp(UBound(prfcasjv, 1), UBound(prfcasjv, 2))
                Array.Copy(prfcasjv, prfcasjvtmp, prfcasjv.Length)
                ' An upper bound of -1 leaves the buffer empty, and the index is reset to match,
                ' so the next record lands at column 0.
                ReDim prfcasjv(UBound(prfcasjv, 1), -1)
                idxprfcasjv = -1
                vlaknozapis = New System.Threading.Thread(AddressOf zapisprfcasjvtmp)
                vlaknozapis.Start()
                ' The state goes back to 1 before the flag is cleared, so paused workers resume
                ' only after this thread counts as running again.
                vlaknovls(vl) = 1 ' vlákno opět probíhá , služba nerušit
                vlaknovlzapis = False

            End If

            ' chybavlakno is shared, so an error in any thread stops every worker before its next
            ' column.
            If chybavlakno = True Then Exit For

        Next k

konec:
        ' Every exit path, including errors and an empty range, ends with state -1 (finished).
        vlaknovls(vl) = -1
    End Sub

End Class
