Imports DLLTOOLS

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ' *************************************************************************************************
    ' HLAVNÍ VÝPOČET: VOLBY, KONFIGURACE, NAČTENÍ TABULEK A VÝPOČET GRAFŮ A STATISTIK PODLE VOLEB
    ' *************************************************************************************************
    Private Sub Statistiky()
        ' volby v pořadí prvků FrmParams shora dolů (jak je předává UI)
        If Not ClassPrg.nacistStart(Me, FrmParams, povparams, souborcfg, adresarvar, startproc, starttime,
                                    FrmParams.ChkZBS, FrmParams.ChkZBSP, FrmParams.ChkCPQ, FrmParams.ChkCPQQ, FrmParams.ChkHZP, FrmParams.ChkHKH,
                                    FrmParams.ChkPPH, FrmParams.ChkPPHN, FrmParams.ChkCRAM, FrmParams.ChkCRAMA, FrmParams.ChkOV, FrmParams.ChkPPOOV,
                                    FrmParams.ChkSTATS, FrmParams.ChkSTATY, FrmParams.ChkRQP, FrmParams.ChkJakVSJ, FrmParams.ChkJakCRJ, FrmParams.ChkJakPPJ,
                                    FrmParams.ChkJakCRJA, FrmParams.ChkJakVZO, FrmParams.ChkCRHN, FrmParams.ChkNOVN, FrmParams.ChkMVEL, FrmParams.ChkCRAMD,
                                    FrmParams.ChkGfUDat) Then Exit Sub
        ' chyba stays Nothing on success. Every Exit Try below skips the remaining steps but still
        ' reaches ukoncitVypocet at the end. An exception from any step is caught here and handed
        ' to that same final call.
        Dim chyba As Exception = Nothing
        Try
            ClassPrg.nacistKonfiguraci(Me, souborcfg, adresarvar)
            ' pokracovat logs progress and returns False once a stop was requested. The run then
            ' leaves the Try block with the tables computed so far.
            If Not pokracovat(0, "Načtení voleb a konfigurace, data: " & adresarvar) Then Exit Try

            Dim cpq As Boolean = zvoleno(FrmParams.ChkCPQ)
            Dim hzp As Boolean = zvoleno(FrmParams.ChkHZP)
            Dim hkh As Boolean = zvoleno(FrmParams.ChkHKH)
            Dim pph As Boolean = zvoleno(FrmParams.ChkPPH)
            Dim cram As Boolean = zvoleno(FrmParams.ChkCRAM)
            Dim crhn As Boolean = zvoleno(FrmParams.ChkCRHN)
            Dim novn As Boolean = zvoleno(FrmParams.ChkNOVN)
            Dim mvel As Boolean = zvoleno(FrmParams.ChkMVEL)
            Dim ov As Boolean = zvoleno(FrmParams.ChkOV)
            Dim ppoov As Boolean = zvoleno(FrmParams.ChkPPOOV)
            Dim jakvsj As Boolean = zvoleno(FrmParams.ChkJakVSJ)
            Dim jakcrj As Boolean = zvoleno(FrmParams.ChkJakCRJ)
            Dim zbs As Boolean = zvoleno(FrmParams.ChkZBS)
            Dim statz As Boolean = zvoleno(FrmParams.ChkSTATS)
            ' rozšířená statistika jen se základní
            Dim staty As Boolean = statz And zvoleno(FrmParams.ChkSTATY)
            Dim rqp As Boolean = zvoleno(FrmParams.ChkRQP)
            Dim gfudat As Boolean = zvoleno(FrmParams.ChkGfUDat)
            ' In the ElseIf rqp branch below, cpq is False, so CaryPrekroceni receives "N" there.
            Dim paramcpq As Object = If(cpq, "Y", "N")
            ' "Y" a kód hranic zásobního prostoru (N, C, P, M)
            Dim parampph As Object = "Y" & ClassPrg.hodnotaVolby(FrmParams.ChkPPHN)
            Dim paramcrdt As Object = ClassPrg.hodnotaVolby(FrmParams.ChkCRAMD)
            Dim paramcram As Object = ClassPrg.hodnotaVolby(FrmParams.ChkCRAMA)
            Dim paramjcrj As Object = ClassPrg.hodnotaVolby(FrmParams.ChkJakCRJA)
            Dim paramjppj As Object = ClassPrg.hodnotaVolby(FrmParams.ChkJakPPJ)
            Dim paramjvzo As Object = ClassPrg.hodnotaVolby(FrmParams.ChkJakVZO)
            ' Holds one flag character per item of ChkCPQQ, in the item order. Mid reads it
            ' position by position in the loop below.
            Dim paramcpqq As String = ClassPrg.hodnotaVolby(FrmParams.ChkCPQQ)
            Dim paramzbsp As Object = ClassPrg.hodnotaVolby(FrmParams.ChkZBSP)
            ' The longitudinal-profile quality outputs are produced if either the PPJ option or
            ' the VZO option is "Y".
            Dim jakppj As Boolean = paramjppj = "Y" Or paramjvzo = "Y"
            Dim nadrze As Boolean = hzp Or hkh Or pph Or crhn Or novn
            Dim statistikyprf As Boolean = zbs Or statz Or rqp
            ' mnozstvi decides whether PRFVS_CAS is loaded and completed by DoplneniPrfvscas.
            ' Every option in it reads that table.
            Dim mnozstvi As Boolean = nadrze Or cpq Or cram Or mvel Or statistikyprf Or gfudat

            ' kódy, které nejsou v prg.cfg (pole): měsíce, popisy řad podle položek voleb
            Dim l As Integer
            ' Fills month codes 0 to 11 from ClassMath, since they are not in the configuration.
            For l = 0 To 11
                typobdM(l) = ClassMath.rkodymesicu(l)
            Next
            For l = 0 To FrmParams.ChkCRAMA.Items.Count - 1
                grukCVSarr(l) = FrmParams.ChkCRAMA.Items(l).ToString
            Next
            For l = 0 To FrmParams.ChkJakCRJA.Items.Count - 1
                ' Item l of ChkJakCRJA goes to index l + 7. This loop leaves the first seven
                ' entries of grukJCRVarr untouched.
                grukJCRVarr(l + 7) = FrmParams.ChkJakCRJA.Items(l).ToString
            Next
            ' vybrané hydrologické charakteristiky = sloupce 3 až 16 tabulky PRFJEV_HLG
            ReDim grafPQQarr(-1)
            For l = 0 To Len(paramcpqq) - 1
                If Mid(paramcpqq, l + 1, 1) = "Y" Then
                    ReDim Preserve grafPQQarr(UBound(grafPQQarr) + 1)
                    grafPQQarr(UBound(grafPQQarr)) = l + 3
                    grukMQQarr(l + 3) = UCase(FrmParams.ChkCPQQ.Items(l).ToString)
                End If
            Next

            ' výstupní tabulky počítaných voleb se zapisují znovu (rutiny do nich připisují)
            paramlock = "Y"
            ' zalozit writes an empty table, so the routines below append to a fresh file rather
            ' than to an earlier run. paramlock "Y" marks that a write is in progress.
            If nadrze Or cpq Or cram Or mvel Or ov Or gfudat Then zalozit(souborgrafprf)
            If statistikyprf Then zalozit(souborstatprf)
            If gfudat Then zalozit(souborpozcas)
            If ppoov Then zalozit(souborgraftok)
            If jakcrj Then zalozit(souborgrafjprf)
            If jakppj Then zalozit(souborgrafjtok)
            If jakvsj Then
                zalozit(souborstatjprf)
                zalozit(souborstatjradaj)
            End If
            paramlock = "N"

            If Not pokracovat(5, "Načtení tabulek") Then Exit Try
            Dim zdrpoz As Object = Nothing
            ' PRF_JEV is loaded only for options that walk the profiles. For exceedance curves,
            ' that means at least one selected characteristic column.
            If (cpq And UBound(grafPQQarr) > -1) Or ov Or ppoov Or jakppj Or gfudat Then
                prfjev = nacist(souborprfjev)
                ' profily podle PRFJEV_ID: rutiny grafů podélných profilů je procházejí s ukazatelem
                prfjev = ClassArrays.raditPole2d(prfjev, "0", "C", "A", LblUkN)
                ' úseky toků nejsou povinné, bez nich se tok bere z profilu
                utok = nacist(souborutok, False)
            End If
            If mnozstvi Then
                ' The same table is completed up to column 43 by DoplneniPrfvscas.
                prfvscas = ClassPrg.nacistTabulku(souborprfvscas, odd, LblUkN, "", 43)
                ' řada hladin se v grafech označí názvem sloupce kót
                grukCHNarr(0) = Split(souborprfvscas(1), ";")(25)
                If cpq And UBound(grafPQQarr) > -1 Then prfjevhlg = nacist(souborprfjevhlg)
                If nadrze Or zbs Then nadrz = nacist(soubornadrz)
                If nadrze Then nachar = nacist(soubornachar)
                If gfudat Then
                    grafprfudat = nacist(souborgrafprfudat)
                    pozdat = nacist(souborpozdat)
                    jevpoz = nacist(souborjevpoz)
                    zdrpoz = nacist(souborzdrpoz)
                End If
                ' parampph is "Y" plus the boundary code, so "YM" means the monthly code M. Only
                ' then are the monthly reservoir tables read, which DoplneniPrfvscas uses for
                ' columns 30 and 31.
                If pph And parampph = "YM" Then
                    nastna = nacist(soubornastna)
                    nazana = nacist(soubornazana)
                End If
                If Not pokracovat(10, "Doplnění údajů časových řad v profilech") Then Exit Try
                ' Must run after NADRZ, NA_CHAR, PRFJEV_HLG and the monthly tables are loaded. It
                ' must also run before every graph and statistic that reads the added columns.
                DoplneniPrfvscas()
            End If
            If ov Or ppoov Then prfjevag = nacist(souborprfjevag)

            If cpq Then
                Dim ovlivneni, obdobi As Object
                ' Runs 3 × 3 = 9 curve combinations. Each one can be interrupted, and all of them
                ' report progress 15.
                For Each ovlivneni In {"N", "P", "O"}
                    For Each obdobi In {"R", "M", "L"}
                        If Not pokracovat(15, "Čáry překročení průtoků (" & ovlivneni & ", " & obdobi & ")") Then Exit Try
                        CaryPrekroceni(ovlivneni, obdobi, paramcpq)
                    Next
                Next
            ElseIf rqp Then
                ' pro rezervy jen čáry celé řady přirozených průtoků a odtoků, bez zápisu grafů
                If Not pokracovat(15, "Čáry překročení průtoků pro rezervy průtoků") Then Exit Try
                CaryPrekroceni("N", "R", paramcpq)
                CaryPrekroceni("O", "R", paramcpq)
            End If
            ' AndAlso calls pokracovat, and so logs a step, only for selected options. After a
            ' stop request pokracovat returns False, so the remaining steps are skipped without
            ' leaving the block.
            If hzp AndAlso pokracovat(25, "Histogramy změn průtoků v nádržích") Then Histogramprfvscas(grafHQDELTANA, typobdR, 24, 32, "Y")
            If hkh AndAlso pokracovat(30, "Histogramy kót hladin v nádržích") Then Histogramprfvscas(grafHKOTANA, typobdR, 10, 25, "Y")
            If pph AndAlso pokracovat(35, "Pravděpodobnostní pole překročení hladin v nádržích") Then PravdepodobnostniPoleHladin(parampph)
            If cram AndAlso pokracovat(40, "Grafy časových řad aktivit množství") Then CasoveRadyMnozstvi("VS", paramcrdt, paramcram)
            If crhn AndAlso pokracovat(45, "Grafy časových řad hladin v nádržích") Then CasoveRadyMnozstvi("HN", paramcrdt, "")
            If novn AndAlso pokracovat(50, "Grafy nevyužitých objemů vody v nádržích") Then NevyuziteObjemyNadrzi()
            If mvel AndAlso pokracovat(55, "Grafy měsíční výroby elektrické energie") Then MesicniVyrobaEnergie()
            If ov AndAlso pokracovat(60, "Grafy ovlivnění průtoků odběry a vypouštěním") Then GrafyOvlivneni()
            If ppoov AndAlso pokracovat(65, "Podélné profily ovlivnění odběry a vypouštěním") Then PodelneProfilyOvlivneni(65)
            If gfudat AndAlso pokracovat(66, "Uživatelsky zadaná data v grafech") Then UzivatelskaData(paramcrdt, zdrpoz)
            ' A stop request during the steps above ends the run here, before any statistics are
            ' started.
            If ukoncit Then Exit Try
            If statistikyprf Then
                ReDim stats(7, -1)
                If zbs AndAlso pokracovat(67, "Plnění požadavků, zabezpečenosti a bilanční stavy") Then PlneniPozadavku(paramzbsp)
                If statz AndAlso pokracovat(68, "Základní statistika časových aktivit") Then ZakladniStatistika()
                If staty AndAlso pokracovat(69, "Rozšířená statistika") Then RozsirenaStatistika()
                If rqp AndAlso pokracovat(69, "Rezervy průtoků v profilech") Then RezervyPrutoku()
                ' If the user stopped during the statistics, the partial stats table is not
                ' written.
                If ukoncit Then Exit Try
                ClassPrg.zapsatTabulku(stats, souborstatprf, odd, Nothing, True)
            End If

            If jakvsj Or jakcrj Or jakppj Then
                If Not pokracovat(70, "Načtení ukazatelů jakosti vody") Then Exit Try
                ukjak = nacist(souborukjak)
                If jakvsj Then jaklimit = nacist(souborjaklimit)
                Dim u As Integer
                For u = 0 To UBound(ukjak, 2)
                    Dim ukazatel As Object = ukjak(0, u)
                    ' Progress spreads the indicators over 70 to 95 %. Example: with 4 indicators,
                    ' u = 2 gives 70 + 25 * 2 / 4 = 82.5.
                    If Not pokracovat(70 + 25 * u / (UBound(ukjak, 2) + 1), "Jakost vody v profilech, ukazatel " & ukazatel) Then Exit Try
                    ' The filter on column 6 with the indicator value matches column 6, which is
                    ' later passed as the indicator column.
                    prfcasj = ClassPrg.nacistTabulku(souborprfcasj, odd, LblUkN, "6:" & ukazatel)
                    ' Sorting by profile ID and then numerically by columns 1 and 2 keeps each
                    ' profile's rows contiguous and in order. The step count below relies on this.
                    prfcasj = ClassArrays.raditPole2d(prfcasj, "0;1;2", "C;N;N", "A;A;A", LblUkN)
                    ' počet časových kroků řady jednoho profilu
                    pocetkroku = 0
                    ' Counts the leading rows that share the first profile ID. Example: IDs A, A,
                    ' A, B… give pocetkroku = 3. An empty table gives 0 without reading row 0.
                    Do While pocetkroku <= UBound(prfcasj, 2)
                        If prfcasj(0, pocetkroku) <> prfcasj(0, 0) Then Exit Do
                        pocetkroku += 1
                    Loop
                    If jakcrj Then CasoveRadyJakost(paramcrdt, paramjcrj, ukazatel)
                    If jakppj Then PodelneProfilyJakost(paramjppj, paramjvzo, pocetkroku, ukazatel, 80)
                    If jakvsj Then
                        ' statistika mění hodnoty a pořadí pole, které dostane
                        Dim rada(,) As Object = prfcasj.Clone()
                        ' Columns for the profile series: ID 0, indicator 6, value 12, year 1.
                        ' StavyJakosti on the next line gets the original array, not the one
                        ' reordered by the statistics.
                        statistikaJakosti(rada, 0, 6, 12, souborstatjprf, 1)
                        StavyJakosti(prfcasj, 0, 6, 12, souborstatjprf)
                    End If
                Next
                If jakvsj Then
                    If Not pokracovat(95, "Statistiky řad jakosti vody") Then Exit Try
                    radajak = nacist(souborradajak)
                    ' The quality series table uses other columns: ID 0, indicator 1, value 5,
                    ' year 2.
                    statistikaJakosti(radajak, 0, 1, 5, souborstatjradaj, 2)
                    jakpoz = nacist(souborjakpoz)
                    StavyJakosti(jakpoz, 0, 1, 5, souborstatjradaj)
                End If
            End If
        Catch chyba
        End Try
        ' Reached on success, on a stop request and on an exception. It also receives paramlock,
        ' which is "Y" if an error occurred while an output was being created.
        ClassPrg.ukoncitVypocet(chyba, ukoncit, varovani, paramlock, souborerr, soubormsg, souborlog, startproc, starttime, prgname, ProgressUk, LblUk, LblUkT)
    End Sub

    Private Function nacist(ByVal soubor() As Object, Optional ByVal povinna As Boolean = True) As Object
        ' The table is required by default. A call with False, as for the stream sections, accepts
        ' a missing table.
        Return ClassPrg.nacistTabulku(soubor, odd, LblUkN, povinna:=povinna)
    End Function

    Private Sub zalozit(ByVal soubor() As Object)
        ' Writing Nothing creates the output table empty.
        ClassPrg.zapsatTabulku(Nothing, soubor, odd, LblUkN)
    End Sub

    Private Function zvoleno(ByVal volba As Control) As Boolean
        Return ClassPrg.hodnotaVolby(volba) = "Y"
    End Function

    ''' <summary>
    ''' Zápis postupu do ukazatele a protokolu; False, když uživatel požádal o ukončení výpočtu.
    ''' </summary>
    Private Function pokracovat(ByVal procenta As Double, ByVal text As String) As Boolean
        ' ClassPrg.krok receives the shared ukoncit flag. Its result is what the Statistiky steps
        ' test before running.
        Return ClassPrg.krok(True, ukoncit, startproc, procenta, text, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
    End Function

    ''' <summary>
    ''' Statistiky jakosti celé řady a jednotlivých roků, s počtem prázdných hodnot.
    ''' </summary>
    Private Sub statistikaJakosti(ByRef rada(,) As Object, ByVal sloupecid As Object, ByVal sloupecuk As Object, ByVal sloupechodnota As Object, ByVal vystupnisoubor() As Object, ByVal sloupecrok As Object)
        Dim jednotliveroky As Boolean
        ' The first pass (False) computes the whole series and the second (True) computes each
        ' year. A -1 result throws, and the Catch in Statistiky passes the exception to
        ' ukoncitVypocet.
        For Each jednotliveroky In {False, True}
            If StatistikaJakost(rada, sloupecid, sloupecuk, sloupechodnota, vystupnisoubor, sloupecrok, jednotliveroky, True) = -1 Then
                Throw New Exception("Chyba při výpočtu statistik jakosti do tabulky " & vystupnisoubor(3) & "!")
            End If
        Next
    End Sub

    ' *************************************************************************************************
    ' DOPLNĚNÍ VYPOČTENÝCH SLOUPCŮ ČASOVÝCH ŘAD V PROFILECH (ZA HLAVIČKOU TABULKY PRFVS_CAS)
    ' *************************************************************************************************
    ''' <summary>
    ''' 29 pořadí období L (měsíce typobdLod až typobdLdo "1" před ostatními "2"), 30/31 stálé
    ''' nadržení / zásobní objem v měsíci (NA_STNA/NA_ZANA, chybějící z NADRZ), 32 změna průtoku v
    ''' nádrži (odtok proti přítoku v %), 33 "N" nádrž, 35 řádek PRFJEV_HLG profilu (-1 žádný), 38/39
    ''' stálé nadržení / zásobní objem nádrže (NADRZ), 40-43 kóty AS, AZ, AO, AN z charakteristiky
    ''' (-1 chybí). Objemy nádrží v mil. m3 jsou převedeny na průtok časového kroku, jak je čte
    ''' OdecetKotyHladiny s měsícem. Vyplněnost se zjišťuje textem (tabulka má čísla nebo ""). Časový krok H, je-li vyplněna některá hodina (HOD > 0), D, je-li
    ''' vyplněn některý den (DEN > 0), jinak M.
    ''' </summary>
    Sub DoplneniPrfvscas()
        ' rnadrz, rstna, rzana, rjev and koty are looked up once per profile ID. They carry over
        ' to the following rows of the same profile.
        Dim i, k, mesic, id, rnadrz, rstna, rzana, rjev As Object
        Dim koty(3) As Object
        ' Starts at "M". A day > 0 sets "D" but scanning continues, because a later row may have
        ' an hour. The first hour > 0 sets "H" and stops the loop. Example: rows with DEN/HOD 0/0,
        ' 5/0, 5/3 give D and then H.
        krok = "M"
        For i = 0 To UBound(prfvscas, 2)
            If CStr(prfvscas(4, i)) <> "" AndAlso prfvscas(4, i) > 0 Then
                krok = "H"
                Exit For
            End If
            If CStr(prfvscas(3, i)) <> "" AndAlso prfvscas(3, i) > 0 Then krok = "D"
        Next
        prfvscas = ClassArrays.raditPole2d(prfvscas, "0;1;2;3;4", "C;N;N;N;N", "A;A;A;A;A", LblUkN)
        ' rejjev keys PRF_JEV on columns 1 and 13. The lookup below matches the profile ID
        ' together with pvsS.
        Dim rejnadrz = ClassPrg.rejstrik(nadrz, 0), rejstna = ClassPrg.rejstrik(nastna, 0), rejzana = ClassPrg.rejstrik(nazana, 0)
        Dim rejjev = ClassPrg.rejstrik(prfjev, 1, 13), rejhlg = ClassPrg.rejstrik(prfjevhlg, 0)
        id = Nothing
        For i = 0 To UBound(prfvscas, 2)
            If i = 0 OrElse prfvscas(0, i) <> id Then
                id = prfvscas(0, i)
                rnadrz = ClassPrg.radek(rejnadrz, id)
                rstna = ClassPrg.radek(rejstna, id)
                rzana = ClassPrg.radek(rejzana, id)
                'řádek sledovaného profilu řady (profil agregace nese stejné PRFVS_ID)
                rjev = ClassPrg.radek(rejjev, id, pvsS)
                ' Converts the PRF_JEV row into a PRFJEV_HLG row through the PRF_JEV ID in column
                ' 0. -1 is kept when no PRF_JEV row matched.
                If rjev > -1 Then rjev = ClassPrg.radek(rejhlg, prfjev(0, rjev))
                ' Reset for every profile, so a missing characteristic shows -1. If a type occurs
                ' twice for the profile, the last matching row wins.
                koty = New Object() {-1, -1, -1, -1}
                For k = 0 To UBound(nachar, 2)
                    If nachar(0, k) = id Then
                        If nachar(4, k) = charkotaAS Then koty(0) = nachar(1, k)
                        If nachar(4, k) = charkotaAZ Then koty(1) = nachar(1, k)
                        If nachar(4, k) = charkotaAO Then koty(2) = nachar(1, k)
                        If nachar(4, k) = charkotaAN Then koty(3) = nachar(1, k)
                    End If
                Next
            End If
            mesic = prfvscas(2, i)
            ' Example with typobdLod = 4 and typobdLdo = 9: month 6 gets "1" and month 11 gets
            ' "2".
            If mesic >= typobdLod And mesic <= typobdLdo Then prfvscas(29, i) = "1" Else prfvscas(29, i) = "2"
            ' Example: column 7 = 10 and column 8 = 12 give (12 - 10) / 10 * 100 = 20. An empty
            ' value or a zero in column 7 gives 0.
            If CStr(prfvscas(7, i)) <> "" AndAlso CStr(prfvscas(8, i)) <> "" AndAlso prfvscas(7, i) <> 0 Then
                prfvscas(32, i) = (prfvscas(8, i) - prfvscas(7, i)) / prfvscas(7, i) * 100
            Else
                prfvscas(32, i) = 0
            End If
            ' Reset on every row because the values below are written only for profiles found in
            ' NADRZ.
            prfvscas(33, i) = ""
            prfvscas(35, i) = rjev
            For k = 0 To 3
                prfvscas(40 + k, i) = koty(k)
            Next
            If rnadrz > -1 Then
                prfvscas(33, i) = "N"
                ' The volume in mil. m3 × 1000000 gives m3, which is converted into a flow for
                ' this month and time step krok.
                prfvscas(38, i) = ClassMath.ObjemNaPrutok(nadrz(3, rnadrz) * 1000000, 1, mesic, krok)
                prfvscas(39, i) = ClassMath.ObjemNaPrutok(nadrz(4, rnadrz) * 1000000, 1, mesic, krok)
                prfvscas(30, i) = prfvscas(38, i)
                prfvscas(31, i) = prfvscas(39, i)
                ' The month number selects the column of NA_STNA / NA_ZANA. A non-empty cell
                ' replaces the constant value copied on the lines above.
                If rstna > -1 AndAlso CStr(nastna(mesic, rstna)) <> "" Then prfvscas(30, i) = ClassMath.ObjemNaPrutok(nastna(mesic, rstna) * 1000000, 1, mesic, krok)
                If rzana > -1 AndAlso CStr(nazana(mesic, rzana)) <> "" Then prfvscas(31, i) = ClassMath.ObjemNaPrutok(nazana(mesic, rzana) * 1000000, 1, mesic, krok)
            End If
            ' i / 1000 equals its rounded value only at multiples of 1000, so the row counter is
            ' refreshed every 1000 rows.
            If i / 1000 = Math.Round(i / 1000) Then LblUkN.Text = i
        Next
    End Sub

End Class
