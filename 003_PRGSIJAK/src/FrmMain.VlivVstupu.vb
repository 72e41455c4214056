' Traces how one substance input spreads downstream through a chain of profiles and records its
' effects, plus a rows-merging file export and a flow-to-velocity lookup. vlivvstupu starts at
' profile ii and repeatedly applies reservoir loss, the abstraction effect and stream loss over
' the accumulated distance. It adds the results into the shared prfcasj columns under vlaknozamek
' and optionally appends detail rows to prfcasjv. Reservoir linearization splits part of the
' amount into a recursive call. zapisprfcasjvtmp sorts prfcasjvtmp, merges rows with equal columns
' 0 and 4, writes the array out and empties it. rychlostVQ reads velocity from the utokqv table by
' bracketing the discharge.
Imports DLLTOOLS.ClassIO
Imports DLLTOOLS.ClassMath
Imports DLLTOOLS.ClassArrays

Partial Public Class FrmMain
    Inherits Form

    'jevy

    'zkraceny casovy profil


    'pole prfcasjv
    'pole prfcasjvtmp

    Public Function vlivvstupu(ByVal i As Integer, ByVal ii As Integer, ByVal j As Integer, ByVal u As Integer, ByVal vst As Double, ByVal vstid As String, ByVal sumalatky As Double, ByVal vstkm As Double, ByVal vstovlx As Double, ByVal qprocx As Double, ByVal zapisvstupu As Boolean, ByVal zapiscelkem As Boolean) As Boolean
        ' Every failure path returns False and leaves a message in logtext. Double.MinValue from
        ' the helper calculations is the error signal.
        Try
            Dim i1 As Integer
            Dim sumalatkyovlx As Double = 0
            Dim ztratatoku As Double = 0
            Dim sumalatkyovodu As Double = 0

            'sleduje se vliv jevu na stav nadrze
            Do
                ' Loss inside the reservoir is computed only for profiles flagged "Y" in column
                ' 70; elsewhere it is zero.
                If prfjev(70, ii) = "Y" Then
                    sumalatkyovodu = odbouravaniNadrz(ii, u, sumalatky)
                    If sumalatkyovodu = Double.MinValue Then
                        logtext = "Chybná metoda, parametry metody nebo data pro výpočet ztráty látky v nádrži !" & vbLf & "Profil nádrže: " & prfjev(0, ii) & ", ukazatel: " & ukjak(0, u) & ", metoda: " & Join(prfjev(76, ii), " ")
                        Return False
                    End If
                Else
                    sumalatkyovodu = 0
                End If

                'ovlivneni prutoku v nadrzi odberem nebo manipulaci
                sumalatkyovlx = ovlivneniQOVL(ii, sumalatky - sumalatkyovodu)
                If sumalatkyovlx = Double.MinValue Then
                    logtext = "Chybné parametry výpočtu změny množství látky v důsledku ovlivnění průtoku odběrem nebo manipulací na nádrži !" & vbLf & "Profil: " & prfjev(0, i) & ", ukazatel: " & ukjak(0, u)
                    Return False
                End If
                ' vstovlx is carried by value through the chain and into recursive branches, so
                ' later profiles see the sum of all earlier abstraction effects.
                vstovlx += sumalatkyovlx

                ' Accumulation happens when the profile type in column 13 matches the aggregation
                ' mode, or on any profile when mode is "X". Column 87 = "Y" forces it regardless
                ' of mode.
                If Not (Not (paramaktcasjprf = "S" AndAlso (prfjev(13, ii) = pvsS)) AndAlso
                    Not (paramaktcasjprf = "A" AndAlso ((prfjev(13, ii) = pvsS) OrElse (prfjev(13, ii) = pvsA))) AndAlso
                    Not (paramaktcasjprf = "X")) OrElse (prfjev(87, ii) = "Y") Then

                    ' prfcasj and the prfcasjv buffer are shared, so all writes to them are
                    ' serialized on vlaknozamek.
                    SyncLock vlaknozamek
                        ' When the source profile is of kind "H", the source's own column 8 is
                        ' propagated to downstream profiles, scaled by the flow percentage.
                        ' Otherwise the raw input is propagated.
                        If prfjev(79, i) = "H" AndAlso Not ii = i Then
                            prfcasj(8, ii) += prfcasj(8, i) * qprocx / 100
                        ElseIf prfjev(79, i) <> "H" AndAlso prfjev(81, i) = "N" Then
                            prfcasj(8, ii) += vst * qprocx / 100
                            'vstup látky v profilu samém
                            If ii = i Then prfcasj(7, ii) += vst * qprocx / 100
                        End If
                        If sumalatky > 0 AndAlso zapiscelkem Then
                            'akumulace vstup jevu
                            prfcasj(9, ii) += sumalatkyovodu
                            prfcasj(16, ii) -= sumalatkyovlx

                            ' Column 13 collects only amounts arriving from upstream, so the
                            ' source profile itself never adds to it.
                            If (prfjev(79, i) <> "H" Or Not ii = i) And (prfjev(81, ii) = "N" Or Not ii = i) Then
                                If Not ii = i Then prfcasj(13, ii) += sumalatky

                                If prfjev(81, ii) = "N" Then prfcasj(11, ii) = prfcasj(11, ii) + sumalatky - sumalatkyovodu + sumalatkyovlx
                            End If
                            If ((prfjev(13, ii) = pvsS AndAlso prfjev(81, ii) = "N") OrElse prfjev(87, ii) = "Y") AndAlso IsNumeric(prfcasj(4, ii)) Then
                                If prfcasj(4, ii) > 0 Then
                                    ' Concentration from column 11 and column 4. Example: column
                                    ' 11 = 1000, column 4 = 2 and 30 days gives
                                    ' 1000/(2*30*86400)*10^6 ≈ 192.9. A non-positive column 4
                                    ' yields 0.
                                    prfcasj(12, ii) = prfcasj(11, ii) / (prfcasj(4, ii) * dnyvmesici(prfcasj(2, ii) - 1) * 86400) * 10 ^ 6 '(kg/m3)
                                Else
                                    prfcasj(12, ii) = 0
                                End If
                            ElseIf prfjev(81, ii) = "N" Then
                                ' An empty string marks a concentration that does not apply to
                                ' this profile type.
                                prfcasj(12, ii) = ""
                            End If
                        End If

                        'kumulace vstupu do nadrze
                        prfcasj(10, ii) = prfcasj(8, ii) - prfcasj(11, ii)

                        'kumulace vlivu odberu na kumulovane vstupy do nadrze
                        prfcasj(15, ii) -= vstovlx
                        ' Column 14 is the accumulated input minus the accumulated abstraction
                        ' effect, so it depends on columns 10 and 15 being updated just above.
                        prfcasj(14, ii) = prfcasj(10, ii) - prfcasj(15, ii)

                        'zapis vstupu latek do pole prfcasjv, pokud si to uzivatel zada
                        If zapisvstupu AndAlso (Not (Not (paramaktcasjprf = "S" AndAlso (prfjev(13, ii) = pvsS)) AndAlso
                            Not (paramaktcasjprf = "A" AndAlso ((prfjev(13, ii) = pvsS) OrElse (prfjev(13, ii) = pvsA)))) OrElse
                            paramaktcasjprf = "X") Then

                            'navysit index pole vystupu
                            idxprfcasjv += 1

                            'rozsireni pole o 100000 prvku
                            If idxprfcasjv > UBound(prfcasjv, 2) Then
                                ' The buffer grows in steps of 100000 columns rather than one per
                                ' row, keeping ReDim Preserve copies rare.
                                ReDim Preserve prfcasjv(UBound(prfcasjv, 1), UBound(prfcasjv, 2) + 100000)
                            End If

                            prfcasjv(0, idxprfcasjv) = prfjev(0, ii)      'profil nádrže
                            prfcasjv(1, idxprfcasjv) = pomcas(1, j)       'datum
                            prfcasjv(2, idxprfcasjv) = pomcas(2, j)       'čas
                            prfcasjv(3, idxprfcasjv) = ukjak(0, u)        'ukazatel
                            prfcasjv(4, idxprfcasjv) = vstid
                            prfcasjv(5, idxprfcasjv) = vst * qprocx / 100 'hmotnost látky ve vstupu
                            prfcasjv(6, idxprfcasjv) = sumalatkyovodu                'hmotnost látky odbourané v nádrži
                            ' Column 7 is the input share minus what arrives here plus what this
                            ' reservoir removes.
                            prfcasjv(7, idxprfcasjv) = vst * qprocx / 100 - sumalatky + sumalatkyovodu
                            If ii = i Then
                                prfcasjv(8, idxprfcasjv) = 0
                            Else
                                prfcasjv(8, idxprfcasjv) = sumalatky
                            End If

                            prfcasjv(9, idxprfcasjv) = sumalatky - sumalatkyovodu + sumalatkyovlx


                            prfcasjv(10, idxprfcasjv) = -1
                            prfcasjv(11, idxprfcasjv) = -1 * vstovlx 'ovlivnění odběrem
                            prfcasjv(12, idxprfcasjv) = -1 * sumalatkyovlx 'ovlivnění průtoku odběrem
                            prfcasjv(13, idxprfcasjv) = vst
                            prfcasjv(14, idxprfcasjv) = vstkm
                            prfcasjv(15, idxprfcasjv) = prfjev(0, i)
                        End If

                        ' During the first time step the farthest profile reached from source i is
                        ' stored in column 23. Later steps stop there (see below), limiting the
                        ' walk to that reach.
                        If j = 0 AndAlso ii > prfcasj(23, i) Then prfcasj(23, i) = ii

                    End SyncLock


                End If

                ' Past a profile flagged "Y" in column 81, totals are no longer written for the
                ' rest of this walk.
                If prfjev(81, ii) = "Y" And Not ii = i Then zapiscelkem = False

                ' Column 23 is only set while j = 0, so for later steps this comparison ends the
                ' walk at the stored farthest profile.
                If j > 0 AndAlso ii = prfcasj(23, i) Then Return True

                'aktualizace sumalatky po vlivu profilu jevu na vstupujici mnozstvi
                sumalatky = sumalatky - sumalatkyovodu + sumalatkyovlx


                'ošetření kumulace zaokrouhlovacích chyb
                If sumalatky < 0.0000005 * qprocx / 100 Then sumalatky = 0
                ' Column 61 holds the next downstream profile; -1 means none, which ends the walk
                ' at the next check.
                i1 = prfjev(61, ii)

                If i1 = -1 OrElse prfjev(80, i1) <> "Y" Then Return True

                Dim dtm As Double = 0
                ' Consecutive plain stream profiles on the same reach (column 6), with none of the
                ' excluded types or flags, are merged. Their distances (column 62) add into dtm,
                ' and one loss calculation covers the whole stretch.
                Do
                    vstkm += prfjev(62, ii)
                    dtm += prfjev(62, ii)
                    If prfjev(13, i1) <> pvsS AndAlso prfjev(70, i1) <> "Y" AndAlso prfjev(13, i1) <> "~TMPZU" AndAlso prfjev(13, i1) <> "~TMPKU" AndAlso prfjev(81, i1) <> "Y" AndAlso paramaktcasjprf = "S" AndAlso prfjev(6, i1) = prfjev(6, ii) Then
                        ii = i1
                        i1 = prfjev(61, ii)
                    Else
                        Exit Do
                    End If
                Loop
                ' Stream loss is skipped when nothing is left or no distance was covered, so
                ' odbouravaniTok never sees zero amount or length.
                If sumalatky > 0 AndAlso dtm > 0 Then
                    ztratatoku = odbouravaniTok(ii, u, sumalatky, dtm)
                    If ztratatoku = Double.MinValue Then
                        logtext = "Chybná metoda nebo parametry metody výpočtu ztráty látky v toku !" & vbLf & "Úsek toku: " & prfjev(6, ii) & ", ukazatel: " & ukjak(0, u) & ", metoda: " & Join(prfjev(75, ii), " ")
                        Return False
                    End If
                    sumalatky -= ztratatoku

                    '13.6.2014
                    'ošetření kumulace zaokrouhlovacích chyb
                    If sumalatky < 0.0000005 * qprocx / 100 Then sumalatky = 0
                End If

                'linearizace nádrže
                If prfjev(84, ii) > -1 Then
                    ' Column 85 is the percentage diverted into the branch starting at column 84.
                    ' With 30, the branch gets 30% of the amount and flow share, and the main walk
                    ' continues with the other 70%.
                    Dim vysledekvetve As Boolean = vlivvstupu(i, prfjev(84, ii), j, u, vst, vstid, sumalatky * prfjev(85, ii) / 100, vstkm, vstovlx, qprocx * prfjev(85, ii) / 100, zapisvstupu, zapiscelkem)
                    If vysledekvetve = False Then Return vysledekvetve
                    sumalatky = sumalatky * (100 - prfjev(85, ii)) / 100
                    qprocx = qprocx * (100 - prfjev(85, ii)) / 100
                End If

                ' The outer loop moves on to the first profile that was not merged above.
                ii = i1

            Loop

        Catch ex As Exception
            ' Any exception yields False, with its message added to the step that logtext names.
            logtext = logtext & vbLf & ex.Message
            Return False
        End Try
    End Function

    'zapise pole prfcasjvtmp do souboru
    Public Sub zapisprfcasjvtmp()
        Dim i As Object, ipridano As Boolean

        ' Sorting by profile (column 0) and then input id (column 4) puts duplicates next to each
        ' other, which the single-pass merge below relies on.
        prfcasjvtmp = raditPole2d(prfcasjvtmp, "0;4", "C;C", "A;A")
        For i = 0 To UBound(prfcasjvtmp, 2)
            ' Only a row that repeats both the profile and the input id of the row before it is
            ' treated as a duplicate.
            If i >= 1 AndAlso prfcasjvtmp(0, i) = prfcasjvtmp(0, i - 1) Then
                ipridano = (prfcasjvtmp(4, i) = prfcasjvtmp(4, i - 1)) 'pokud se jedna o shodny vstup pricti se
            Else
                ipridano = False
            End If

            If ipridano Then
                ' Sums move forward into the later row, so a run of duplicates collapses into its
                ' last row.
                prfcasjvtmp(5, i) += prfcasjvtmp(5, i - 1)
                prfcasjvtmp(6, i) += prfcasjvtmp(6, i - 1)
                prfcasjvtmp(7, i) += prfcasjvtmp(7, i - 1)
                prfcasjvtmp(8, i) += prfcasjvtmp(8, i - 1)
                prfcasjvtmp(9, i) += prfcasjvtmp(9, i - 1)
                prfcasjvtmp(11, i) += prfcasjvtmp(11, i - 1)
                prfcasjvtmp(12, i) += prfcasjvtmp(12, i - 1)
                ' Column 14 keeps the smallest value in the run.
                If prfcasjvtmp(14, i - 1) < prfcasjvtmp(14, i) Then prfcasjvtmp(14, i) = prfcasjvtmp(14, i - 1)
                ' Clearing column 0 marks the earlier row so the NOTNULL filter drops it.
                prfcasjvtmp(0, i - 1) = "" 'vyfiltruje se prazdnym profilem - duplikovany vstup
            End If

            ' Column 10 is recomputed for every row, merged or not, as column 7 minus column 11.
            prfcasjvtmp(10, i) = prfcasjvtmp(7, i) - prfcasjvtmp(11, i)
        Next

        'filtrovat pole prfcasjvtmp
        prfcasjvtmp = filtrovatPole2d(prfcasjvtmp, "0", "#NOTNULL#")

        ' A return of -1 is the only failure signal checked; it sets chybavlakno for the calling
        ' thread logic.
        Dim vysvzap = zapsatSouborRozdelit(prfcasjvtmp, souborprfcasjvtmp(0), True, odd, "ALL", souborprfcasjvtmp(1), souborprfcasjvtmp(2), "0")

        ' The array is emptied after writing so the next batch starts fresh.
        prfcasjvtmp = New Object(-1, -1) {}

        If vysvzap = -1 Then
            logtext = "Chyba v průběhu zápisu dočasných souborů vlivu jednotlivých vstupů látek!"
            chybavlakno = True
        End If
    End Sub

    ''' <summary>
    ''' utokqvidx must point at the first row of the utokid block in utokqv. Rows are assumed
    ''' ordered by rising discharge (column 1), with velocity in column 2.
    ''' </summary>
    Function rychlostVQ(utokid As String, prutok As Double, utokqvidx As Integer) As Double

        Dim idx As Object
        Dim qVmin As Double = utokqv(1, utokqvidx) 'prvni hodnota prutoku v profilu
        Dim qvod As Double = qVmin
        Dim v1 As Double = utokqv(2, utokqvidx)
        Dim v2 As Double = v1

        ' The scan stops at the first row with larger discharge, or at the end of the block.
        ' Example rows (10;0.5),(20;0.8),(40;1.1) and prutok 25 give bounds 20 and 40 with
        ' velocities 0.8 and 1.1.
        For idx = utokqvidx + 1 To UBound(utokqv, 2)
            If utokqv(0, idx) <> utokid Then Exit For
            'prvek profilu
            qvod = utokqv(1, idx) 'velikost prutoku nasledujiciho prvku profilu
            v2 = utokqv(2, idx)
            If qvod > prutok Then Exit For
            qVmin = qvod
            v1 = v2
        Next

        ' Equal velocities occur when prutok exceeds the last discharge of the block, or when the
        ' block has a single row. The boundary velocity is then returned without interpolating.
        If v1 = v2 Then
            rychlostVQ = v2
        Else
            rychlostVQ = interpolovat(qVmin, qvod, v1, v2, prutok)
        End If

    End Function


End Class
