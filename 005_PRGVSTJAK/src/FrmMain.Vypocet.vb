Imports DLLTOOLS
Imports DLLTOOLS.ClassProgress
Imports DLLTOOLS.ClassPrg

Partial Public Class FrmMain

    'parametry výpočtu (volby FrmParams)
    Dim paramdist, paramopa, paramnat, paramost, paramprm, paramopakc, paramopaxanal

    'typy vstupů (TYP_VST) v pořadí sloupců zdrvst* tabulky SOBYV_ZNEC
    Dim typyvst() As String = {"NAT", "OSN", "PLN", "PLE", "PRU", "RYB", "ATM", "OBV", "OST"}

    'rejstříky řádků tabulek podle klíčových sloupců (ClassPrg.rejstrik)
    Dim rejprfjev, rejobjjev, rejobjjevdat, rejjakzdr, rejjakzdrdat, rejopaobj, rejopaobjdat, rejopazdrdat As Dictionary(Of String, List(Of Integer))

    ''' <summary>
    ''' Výpočet vstupů znečištění do sítě toků z objektů (OBJ_JEV, OBJJEV_DAT) a zdrojů znečištění
    ''' (JAK_ZDR, JAKZDR_DAT) úlohy, bez opatření plánu (N), s nimi (Y) nebo po alternativních
    ''' variantách opatření (X).
    ''' Zdroj: kategorie TYP_ZDR (klíč tabulek SJAK_ZDR, SJAKZDR_KVZ, SJAKZDR_KZZ a SOBYV_ZNEC),
    ''' množství látky v měsíci z = MNT (t/rok), jinak KONC (mg/l) × voda (MNO l/s, MNV tis. m3/rok,
    ''' obyvatelé × měrná voda, odtok PLO × QSPEC objektu), jinak obyvatelé × měrná produkce PRM
    ''' (g/obyv/den), jinak měrné zatížení plochy MNT (t/km2/rok) × PLO; rybník přidá RYBH (ha) ×
    ''' RYBK (kg/ha) rozložené do měsíců RYBN..RYBV. Obyvatelé zdroje = MNOP, jinak OBV × G (%)
    ''' objektu. Vstup = z × KVZ × (1 - KZZ) × (1 - SDR/100), rozdělený na typy vstupů podle podílů
    ''' (%) SOBYV_ZNEC (bez nich celý typ OST). Chybějící hodnoty zdroje doplní kategorie.
    ''' </summary>
    Private Sub Vypocet()
        If Not ClassPrg.nacistStart(Me, FrmParams, povparams, souborcfg, adresarvar, startproc, starttime,
                                    FrmParams.GroupDist, FrmParams.GroupOpa, FrmParams.ChkNat, FrmParams.ChkOst,
                                    FrmParams.ChkPrm, FrmParams.ChkOpaKc, FrmParams.ChkOpaXAnal) Then Exit Sub
        Dim chyba As Exception = Nothing
        Try
            ClassPrg.nacistKonfiguraci(Me, souborcfg, adresarvar)

            'volby; volba zakázaná pravidlem nastavitVolbyOpa se nepočítá
            paramdist = ClassPrg.hodnotaVolby(FrmParams.GroupDist)
            paramopa = ClassPrg.hodnotaVolby(FrmParams.GroupOpa)
            paramnat = ClassPrg.hodnotaVolby(FrmParams.ChkNat)
            paramost = ClassPrg.hodnotaVolby(FrmParams.ChkOst)
            paramprm = If(FrmParams.ChkPrm.Enabled, ClassPrg.hodnotaVolby(FrmParams.ChkPrm), anoneNe)
            paramopakc = If(FrmParams.ChkOpaKc.Enabled, ClassPrg.hodnotaVolby(FrmParams.ChkOpaKc), anoneNe)
            paramopaxanal = ClassPrg.hodnotaVolby(FrmParams.ChkOpaXAnal)
            krok(True, 0, "Volby výpočtu: vzdálenosti " & paramdist & ", opatření " & paramopa & ", přirozené vstupy " & paramnat & ", ostatní vstupy " & paramost &
                 ", parametry zdrojů " & paramprm & ", statistika opatření " & paramopakc & ", analýza variant " & paramopaxanal)
            krok(True, 5, "Načtení tabulek.")
            prfjev = nacist(souborprfjev)
            objjev = nacist(souborobjjev)
            objjevdat = nacist(souborobjjevdat)
            jakzdr = nacist(souborjakzdr)
            jakzdrdat = nacist(souborjakzdrdat)
            sjakzdr = nacist(souborsjakzdr)
            sjakzdrkvz = nacist(souborsjakzdrkvz)
            sjakzdrkzz = nacist(souborsjakzdrkzz)
            sobyvznec = nacist(souborsobyvznec)
            If paramopa <> anoneNe Or paramprm = anoneAno Or paramopakc = anoneAno Or paramopaxanal = anoneAno Then
                opaobj = nacist(souboropaobj)
                opaobjdat = nacist(souboropaobjdat)
                opazdr = nacist(souboropazdr)
                opazdrdat = nacist(souboropazdrdat)
            End If
            If paramopakc = anoneAno Then
                opautok = nacist(souboropautok)
                opanad = nacist(souboropanad)
                sdropa = nacist(souborsdropa)
            End If
            rejprfjev = rejstrik(prfjev, 0)
            rejobjjev = rejstrik(objjev, 0)
            rejobjjevdat = rejstrik(objjevdat, 0, 1)
            rejjakzdr = rejstrik(jakzdr, 0)
            rejjakzdrdat = rejstrik(jakzdrdat, 0, 1)
            rejopaobj = rejstrik(opaobj, 0)
            rejopaobjdat = rejstrik(opaobjdat, 0, 1)
            rejopazdrdat = rejstrik(opazdrdat, 0, 1, 2)
            If krok(paramdist <> anoneNe, 15, "Výpočet vzdáleností objektů k profilům.") Then vzdalenostiObjektu()
            If krok(paramopa = "X", 20, "Výpočet vstupů znečištění alternativních variant opatření.") Then vstupyVariant()
            If krok(paramopa <> "X", 20, "Výpočet vstupů znečištění" & If(paramopa = anoneAno, " s opatřeními plánu.", ".")) Then vstupyZnecisteni(paramopa = anoneAno)
            If krok(paramprm = anoneAno, 70, "Uložení dopočtených parametrů zdrojů.") Then parametryZdroju()
            If krok(paramopakc = anoneAno, 80, "Statistika aplikovaných opatření.") Then statistikaOpatreni()
            If krok(paramopaxanal = anoneAno, 90, "Analýza alternativních variant opatření.") Then analyzaVariant()
        Catch chyba
        End Try
        ClassPrg.ukoncitVypocet(chyba, ukoncit, varovani, paramlock, souborerr, soubormsg, souborlog, startproc, starttime, prgname, ProgressUk, LblUk, LblUkT)
    End Sub

    Private Function nacist(ByVal soubor() As Object) As Object
        Return ClassPrg.nacistTabulku(soubor, odd, LblUkN)
    End Function

    Private Function krok(ByVal zvoleno As Boolean, ByVal procenta As Double, ByVal text As String) As Boolean
        Return ClassPrg.krok(zvoleno, ukoncit, startproc, procenta, text, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
    End Function

    ''' <summary>
    ''' OBJ_JEV.DIST_PRFJEV: vzdálenost objektu k jeho profilu (km) ze souřadnic SOURX, SOURY
    ''' objektu a profilu (m); volba F doplní jen nevyplněné vzdálenosti.
    ''' </summary>
    Private Sub vzdalenostiObjektu()
        For o = 0 To UBound(objjev, 2)
            If paramdist = anoneAno Or Not jeCislo(objjev(5, o)) Then
                Dim p = radek(rejprfjev, objjev(1, o))
                If p > -1 AndAlso (jeCislo(objjev(11, o)) And jeCislo(objjev(12, o)) And jeCislo(prfjev(11, p)) And jeCislo(prfjev(12, p))) Then
                    objjev(5, o) = Math.Round(Math.Sqrt((objjev(11, o) - prfjev(11, p)) ^ 2 + (objjev(12, o) - prfjev(12, p)) ^ 2) / 1000, 3)
                Else
                    upozorneni(varovani, "vzdálenost objektu " & objjev(0, o) & " k profilu " & objjev(1, o) & " nelze vypočítat (chybí profil nebo souřadnice)", souborlog, prgname)
                End If
            End If
        Next
        zapsatTabulku(objjev, souborobjjev)
    End Sub

    ''' <summary>
    ''' JAK_VST, JAKVST_DAT a PRF_JEV.POC_OBV (průměrný počet obyvatel objektů profilu), bez
    ''' opatření nebo s opatřeními plánu, která nepatří žádné variantě.
    ''' </summary>
    Private Sub vstupyZnecisteni(splanem As Boolean)
        vypocetVstupu(splanem, "")
        If ukoncit Then Exit Sub
        zapsatTabulku(jakvst, souborjakvst)
        zapsatTabulku(jakvstdat, souborjakvstdat)

        Dim obyvatele As New Dictionary(Of String, Double)
        For o = 0 To UBound(objjev, 2)
            Dim io = If(splanem, radekPlanu("OBJ", objjev(0, o), ""), -1)
            Dim soucet As Double = 0, pocet As Integer = 0
            For mesic = 1 To 12
                Dim h = hodnota("OBJ", objjevdatOBV, o, io, mesic, 1)
                If jeCislo(h) Then
                    soucet += h
                    pocet += 1
                End If
            Next
            If Not obyvatele.ContainsKey(objjev(1, o)) Then obyvatele.Add(objjev(1, o), 0)
            obyvatele(objjev(1, o)) += prumer(soucet, pocet)
        Next
        For p = 0 To UBound(prfjev, 2)
            prfjev(35, p) = If(obyvatele.ContainsKey(prfjev(0, p)), obyvatele(prfjev(0, p)), 0)
        Next
        zapsatTabulku(prfjev, souborprfjev)
    End Sub

    ''' <summary>
    ''' OPAVST_DAT: vstupy každé varianty opatření (VAR_ID tabulky OPA_OBJ), tj. s opatřeními bez
    ''' varianty a s opatřeními varianty, která je u objektu či zdroje nahrazují.
    ''' </summary>
    Private Sub vstupyVariant()
        Dim opavstdat(16, -1)
        For Each varianta In variantyOpatreni()
            vypocetVstupu(True, varianta)
            If ukoncit Then Exit Sub
            Dim n = UBound(opavstdat, 2)
            ReDim Preserve opavstdat(16, n + UBound(jakvstdat, 2) + 1)
            For r = 0 To UBound(jakvstdat, 2)
                opavstdat(0, n + 1 + r) = varianta
                For c = 0 To 15
                    opavstdat(c + 1, n + 1 + r) = jakvstdat(c, r)
                Next
            Next
        Next
        zapsatTabulku(opavstdat, souboropavstdat)
    End Sub

    ''' <summary>
    ''' Vstupy všech zdrojů do jakvst (JAK_VST) a jakvstdat (JAKVST_DAT): jeden vstup na zdroj a typ
    ''' vstupu s nenulovým podílem, je-li typ volbou ChkNat (NAT) či ChkOst (ostatní) zahrnut.
    ''' </summary>
    Private Sub vypocetVstupu(splanem As Boolean, varianta As String)
        Dim poloha() = {zdrvstNAT, zdrvstOSN, zdrvstPLN, zdrvstPLE, zdrvstPRU, zdrvstRYB, zdrvstATM, zdrvstOBV, zdrvstOST}
        ReDim jakvst(7, (UBound(jakzdr, 2) + 1) * (UBound(typyvst) + 1) - 1)
        ReDim jakvstdat(15, UBound(jakvst, 2))
        Dim n = -1
        For s = 0 To UBound(jakzdr, 2)
            If s Mod 100 = 0 Or s = UBound(jakzdr, 2) Then LblUkN.Text = s + 1 & "/" & UBound(jakzdr, 2) + 1
            If ukoncit Then Exit Sub
            Dim o = radek(rejobjjev, jakzdr(1, s))
            If o = -1 Then
                upozorneni(varovani, "objekt " & jakzdr(1, s) & " zdroje " & jakzdr(0, s) & " nebyl nalezen, zdroj není zahrnut", souborlog, prgname)
                Continue For
            End If
            Dim io = If(splanem, radekPlanu("OBJ", objjev(0, o), varianta), -1)
            Dim iz = If(splanem, radekPlanu("ZDR", jakzdr(0, s), varianta), -1)
            Dim zdroj = vypocetZdroje(s, o, iz, io)
            Dim ipodil = radekSobyv(zdroj(16), jakzdr(2, s), ktgstrahA)
            For t = 0 To UBound(typyvst)
                Dim podil = If(ipodil > -1, cislo(sobyvznec(CInt(poloha(t)), ipodil), 0), If(typyvst(t) = "OST", 100, 0))
                If podil = 0 OrElse If(typyvst(t) = "NAT", paramnat, paramost) <> anoneAno Then Continue For
                n += 1
                jakvst(0, n) = jakzdr(0, s) & "_" & typyvst(t)
                jakvst(1, n) = objjev(1, o)
                jakvst(2, n) = typyvst(t)
                jakvst(3, n) = objjev(0, o)
                jakvst(4, n) = jakzdr(0, s)
                Dim p = radek(rejprfjev, objjev(1, o))
                jakvst(5, n) = If(p > -1, prfjev(6, p), "")
                jakvst(6, n) = objjev(5, o)
                jakvst(7, n) = If(iz > -1, opazdr(0, iz), If(io > -1, opaobj(0, io), ""))
                Dim suma As Double = 0
                jakvstdat(0, n) = jakvst(0, n)
                For mesic = 1 To 12
                    jakvstdat(mesic, n) = zdroj(mesic - 1) * podil / 100
                    suma += jakvstdat(mesic, n)
                Next
                jakvstdat(13, n) = jakzdr(2, s)
                jakvstdat(14, n) = suma
                jakvstdat(15, n) = zdroj(12)
            Next
        Next
        ReDim Preserve jakvst(7, n)
        ReDim Preserve jakvstdat(15, n)
    End Sub

    ''' <summary>
    ''' Zdroj s objektu o s řádky plánu iz (OPA_ZDR) a io (OPA_OBJ), -1 bez opatření: (0..11) vstup
    ''' v měsících (t), (12) KRED, (13) ZNEC (t/rok, před koeficienty), (14) KVZ, (15) KZZ (průměry
    ''' měsíců), (16) kategorie zdroje.
    ''' </summary>
    Private Function vypocetZdroje(s, o, iz, io) As Object
        Dim vysledek(16)
        Dim ktg = hodnota("ZDR", 3, s, iz, 1, 1)
        Dim uk = jakzdr(2, s)
        Dim isj = radekKategorie(sjakzdr, ktg, uk)
        Dim ikvz = radekKategorie(sjakzdrkvz, ktg, uk)
        Dim imer = radekSobyv(ktg, uk, ktgstrahB)
        Dim prm = If(imer > -1, sobyvznec(CInt(zpstvstPRM), imer), "")
        Dim mnvobyv = If(imer > -1, sobyvznec(CInt(zpstvstMNV), imer), "")
        Dim mntplo = If(imer > -1, sobyvznec(CInt(zpstvstMNT), imer), "")
        Dim kzzkat = koefKZZ(ktg, uk, objjev(5, o))
        Dim znec As Double = 0, sumakvz As Double = 0, sumakzz As Double = 0, sumakred As Double = 0, pockred As Integer = 0
        For mesic = 1 To 12
            Dim dny As Integer = ClassMath.dnyvmesici(mesic - 1)
            Dim plo = cislo(hodnota("OBJ", objjevdatPLO, o, io, mesic, 1), 0)
            Dim obyv = hodnota("ZDR", jakzdrdatMNOP, s, iz, mesic, 1)
            If Not jeCislo(obyv) Then
                Dim pocet = hodnota("OBJ", objjevdatOBV, o, io, mesic, 1)
                If jeCislo(pocet) Then obyv = pocet * cislo(hodnota("OBJ", objjevdatG, o, io, mesic, 1), 100) / 100
            End If
            Dim mnt = hodnota("ZDR", jakzdrdatMNT, s, iz, mesic, dny / 365)
            Dim konc = cislo(hodnota("ZDR", jakzdrdatKONC, s, iz, mesic, 1), standard(sjakzdr, 2, isj))
            Dim z As Double = 0
            If jeCislo(mnt) Then
                z = mnt
            ElseIf jeCislo(konc) Then
                Dim mno = cislo(hodnota("ZDR", jakzdrdatMNO, s, iz, mesic, 1), standard(sjakzdr, 3, isj))
                Dim mnv = hodnota("ZDR", jakzdrdatMNV, s, iz, mesic, dny / 365)
                Dim voda As Double
                If jeCislo(mno) Then
                    voda = ClassMath.PrutokNaObjem(mno, 1000, mesic, "M")
                ElseIf jeCislo(mnv) Then
                    voda = mnv * 1000
                ElseIf jeCislo(obyv) And jeCislo(mnvobyv) Then
                    voda = obyv * mnvobyv * dny / 1000
                Else
                    voda = ClassMath.PrutokNaObjem(plo * cislo(hodnota("OBJ", objjevdatQSPEC, o, io, mesic, 1), 0), 1000, mesic, "M")
                End If
                z = konc * voda / 10 ^ 6
            ElseIf jeCislo(obyv) And jeCislo(prm) Then
                z = obyv * prm * dny / 10 ^ 6
            ElseIf jeCislo(mntplo) Then
                z = mntplo * plo * dny / 365
            End If
            Dim rybh = hodnota("ZDR", jakzdrdatRYBH, s, iz, mesic, 1)
            If jeCislo(rybh) Then
                Dim od = cislo(hodnota("ZDR", jakzdrdatRYBN, s, iz, mesic, 1), 1)
                Dim [do] = cislo(hodnota("ZDR", jakzdrdatRYBV, s, iz, mesic, 1), 12)
                Dim mesicu = If(od <= [do], [do] - od + 1, 13 - od + [do])
                If (od <= [do] And mesic >= od And mesic <= [do]) Or (od > [do] And (mesic >= od Or mesic <= [do])) Then
                    z += rybh * cislo(hodnota("ZDR", jakzdrdatRYBK, s, iz, mesic, 1), 0) / 1000 / mesicu
                End If
            End If
            Dim kvz = cislo(hodnota("ZDR", jakzdrdatKVZ, s, iz, mesic, 1), cislo(standard(sjakzdrkvz, 2, ikvz), 1))
            Dim kzz = cislo(hodnota("ZDR", jakzdrdatKZZ, s, iz, mesic, 1), cislo(kzzkat, 0))
            Dim sdr = cislo(hodnota("OBJ", objjevdatSDR, o, io, mesic, 1), 0)
            vysledek(mesic - 1) = z * kvz * (1 - kzz) * (1 - sdr / 100)
            znec += z
            sumakvz += kvz
            sumakzz += kzz
            Dim kred = cislo(hodnota("ZDR", jakzdrdatKRED, s, iz, mesic, 1), standard(sjakzdr, 4, isj))
            If jeCislo(kred) Then
                sumakred += kred
                pockred += 1
            End If
        Next
        vysledek(12) = If(pockred > 0, prumer(sumakred, pockred), "")
        vysledek(13) = znec
        vysledek(14) = prumer(sumakvz, 12)
        vysledek(15) = prumer(sumakzz, 12)
        vysledek(16) = ktg
        Return vysledek
    End Function

    ''' <summary>
    ''' JAK_ZDR.ZNEC, KVZ, KZZ bez opatření a OPA_ZDR.ZNEC, KVZ, KZZ s opatřením řádku (a objektem
    ''' v téže variantě).
    ''' </summary>
    Private Sub parametryZdroju()
        For s = 0 To UBound(jakzdr, 2)
            Dim o = radek(rejobjjev, jakzdr(1, s))
            If o > -1 Then ulozitParametry(jakzdr, s, vypocetZdroje(s, o, -1, -1))
        Next
        zapsatTabulku(jakzdr, souborjakzdr)
        For r = 0 To UBound(opazdr, 2)
            Dim s = radek(rejjakzdr, opazdr(1, r))
            Dim o = If(s > -1, radek(rejobjjev, jakzdr(1, s)), -1)
            If o > -1 Then ulozitParametry(opazdr, r, vypocetZdroje(s, o, r, radekPlanu("OBJ", objjev(0, o), variantaOpatreni(opazdr(0, r)))))
        Next
        zapsatTabulku(opazdr, souboropazdr)
    End Sub

    Private Sub ulozitParametry(pole, r, zdroj)
        pole(CInt(jakzdrdatZNEC), r) = zdroj(13)
        pole(CInt(jakzdrdatKVZ), r) = zdroj(14)
        pole(CInt(jakzdrdatKZZ), r) = zdroj(15)
    End Sub

    ''' <summary>
    ''' STAT a STAT_DROPA: počet a cena (CENA) opatření plánu bez variant, po tabulkách OPA_OBJ (O),
    ''' OPA_UTOK (U), OPA_NAD (N) a celkem (X); STAT_DROPA po skupinách SDR_ID tabulky SDR_OPA.
    ''' Opatření (OPA_ID) se v tabulce počítá jednou, s cenou prvního řádku.
    ''' </summary>
    Private Sub statistikaOpatreni()
        Dim tabulky() = {Nothing, opaobj, opautok, opanad}
        Dim kodypocet() = {statcodeOPAEXPOCETX, statcodeOPAEXPOCETO, statcodeOPAEXPOCETU, statcodeOPAEXPOCETN}
        Dim kodycena() = {statcodeOPAEXCENAX, statcodeOPAEXCENAO, statcodeOPAEXCENAU, statcodeOPAEXCENAN}
        Dim skupiny As New List(Of String) From {""}
        For i = 0 To UBound(sdropa, 2)
            If Not skupiny.Contains(sdropa(0, i)) Then skupiny.Add(sdropa(0, i))
        Next
        ReDim stat(2, 7)
        ReDim statdropa(3, 8 * (skupiny.Count - 1) - 1)
        For g = 0 To skupiny.Count - 1
            Dim pocet = New Double(3) {}, cena = New Double(3) {}
            For k = 1 To 3
                Dim zapocteno As New List(Of String)
                For i = 0 To UBound(tabulky(k), 2)
                    Dim id = tabulky(k)(0, i)
                    If (k = 1 AndAlso CStr(opaobj(2, i)) <> "") OrElse zapocteno.Contains(id) Then Continue For
                    If g > 0 AndAlso Not veSkupine(skupiny(g), id) Then Continue For
                    zapocteno.Add(id)
                    pocet(k) += 1
                    cena(k) += cislo(tabulky(k)(5, i), 0)
                Next
                pocet(0) += pocet(k)
                cena(0) += cena(k)
            Next
            For k = 0 To 3
                If g = 0 Then
                    stat(0, 2 * k) = statOPAEXPOCET : stat(1, 2 * k) = kodypocet(k) : stat(2, 2 * k) = pocet(k)
                    stat(0, 2 * k + 1) = statOPAEXCENA : stat(1, 2 * k + 1) = kodycena(k) : stat(2, 2 * k + 1) = cena(k)
                Else
                    Dim r = 8 * (g - 1) + 2 * k
                    statdropa(0, r) = statOPAEXPOCET : statdropa(1, r) = skupiny(g) : statdropa(2, r) = kodypocet(k) : statdropa(3, r) = pocet(k)
                    statdropa(0, r + 1) = statOPAEXCENA : statdropa(1, r + 1) = skupiny(g) : statdropa(2, r + 1) = kodycena(k) : statdropa(3, r + 1) = cena(k)
                End If
            Next
        Next
        zapsatTabulku(stat, souborstat)
        zapsatTabulku(statdropa, souborstatdropa)
    End Sub

    Private Function veSkupine(skupina, id) As Boolean
        For i = 0 To UBound(sdropa, 2)
            If sdropa(0, i) = skupina And sdropa(1, i) = id Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' PRFCASJV_OPA a PRFJV_OPA: příspěvky vstupů v profilech (PRF_CASJV simulace vstupů
    ''' JAKVST_DAT) přepočtené pro každou variantu poměrem jejího vstupu (OPAVST_DAT) ke vstupu
    ''' JAKVST_DAT v měsíci; PRFJV_OPA je jejich součet za celé období (VSTKM nejmenší) s cenou
    ''' (CENA) opatření varianty z OPA_OBJ.
    ''' </summary>
    Private Sub analyzaVariant()
        prfcasjv = nacist(souborprfcasjv)
        jakvstdat = nacist(souborjakvstdat)
        Dim opavstdat = nacist(souboropavstdat)
        Dim rejvst = rejstrik(jakvstdat, 0)
        Dim rejopavst = rejstrik(opavstdat, 0, 1)
        Dim varianty As New List(Of String)
        For i = 0 To UBound(opavstdat, 2)
            If Not varianty.Contains(opavstdat(0, i)) Then varianty.Add(opavstdat(0, i))
        Next
        ReDim prfcasjvopa(16, varianty.Count * (UBound(prfcasjv, 2) + 1) - 1)
        ReDim prfjvopa(15, UBound(prfcasjvopa, 2))
        Dim rejjv As New Dictionary(Of String, Integer)
        Dim n = -1
        For v = 0 To varianty.Count - 1
            Dim cena As Double = 0
            For i = 0 To UBound(opaobj, 2)
                If opaobj(2, i) = varianty(v) Then cena += cislo(opaobj(5, i), 0)
            Next
            For p = 0 To UBound(prfcasjv, 2)
                If ukoncit Then Exit Sub
                Dim r = v * (UBound(prfcasjv, 2) + 1) + p
                Dim pomer As Double = 1
                Dim ivst = radek(rejvst, prfcasjv(4, p))
                Dim iopa = radek(rejopavst, varianty(v), prfcasjv(4, p))
                If ivst > -1 And iopa > -1 AndAlso cislo(jakvstdat(CInt(prfcasjv(2, p)), ivst), 0) <> 0 Then
                    pomer = cislo(opavstdat(CInt(prfcasjv(2, p)) + 1, iopa), 0) / jakvstdat(CInt(prfcasjv(2, p)), ivst)
                End If
                prfcasjvopa(0, r) = varianty(v)
                For c = 0 To 15
                    prfcasjvopa(c + 1, r) = If(c >= 5 And c <= 13 AndAlso jeCislo(prfcasjv(c, p)), prfcasjv(c, p) * pomer, prfcasjv(c, p))
                Next
                Dim klic = varianty(v) & "|" & prfcasjv(0, p) & "|" & prfcasjv(3, p) & "|" & prfcasjv(4, p)
                If Not rejjv.ContainsKey(klic) Then
                    n += 1
                    rejjv.Add(klic, n)
                    prfjvopa(0, n) = varianty(v) : prfjvopa(1, n) = prfcasjv(0, p) : prfjvopa(2, n) = prfcasjv(3, p) : prfjvopa(3, n) = prfcasjv(4, p)
                    For c = 4 To 12
                        prfjvopa(c, n) = 0
                    Next
                    prfjvopa(13, n) = prfcasjv(14, p) : prfjvopa(14, n) = prfcasjv(15, p) : prfjvopa(15, n) = cena
                End If
                Dim j = rejjv(klic)
                For c = 5 To 13
                    prfjvopa(c - 1, j) += cislo(prfcasjvopa(c + 1, r), 0)
                Next
                If jeCislo(prfcasjv(14, p)) AndAlso (Not jeCislo(prfjvopa(13, j)) OrElse prfcasjv(14, p) < prfjvopa(13, j)) Then prfjvopa(13, j) = prfcasjv(14, p)
            Next
        Next
        ReDim Preserve prfjvopa(15, n)
        zapsatTabulku(prfcasjvopa, souborprfcasjvopa)
        zapsatTabulku(prfjvopa, souborprfjvopa)
    End Sub

    ''' <summary>
    ''' Hodnota parametru objektu (OBJ) nebo zdroje (ZDR) na pozici poloha v měsíci mesic: měsíční
    ''' data (OBJJEV_DAT, JAKZDR_DAT s PARAM = poloha), přepsaná plánem (řádek idxopa tabulky
    ''' OPA_OBJ či OPA_ZDR, parametr na téže pozici, a jeho OPAOBJ_DAT, OPAZDR_DAT).
    ''' </summary>
    Private Function hodnota(objzdr, poloha, idx, idxopa, mesic, nasobitrok)
        Dim idxdat, idxdatopa
        poloha = CInt(poloha)
        If objzdr = "OBJ" Then
            idxdat = radek(rejobjjevdat, objjev(0, idx), poloha)
            idxdatopa = If(idxopa > -1, radek(rejopaobjdat, opaobj(0, idxopa), poloha), -1)
        Else
            idxdat = radek(rejjakzdrdat, jakzdr(0, idx), poloha)
            idxdatopa = If(idxopa > -1, radek(rejopazdrdat, opazdr(0, idxopa), opazdr(1, idxopa), poloha), -1)
        End If
        Dim h = hodnotaParametru(objzdr, poloha, idx, idxdat, poloha, idxopa, idxdatopa, mesic, nasobitrok)
        If CStr(h) = "ERR" Then Throw New Exception("Chybná hodnota parametru na pozici " & poloha & " (" & If(objzdr = "OBJ", "objekt " & objjev(0, idx), "zdroj " & jakzdr(0, idx)) & ", měsíc " & mesic & ")!")
        Return h
    End Function

    ''' <summary>
    ''' Řádek plánu (OPA_OBJ pro OBJ, OPA_ZDR pro ZDR) objektu či zdroje id: opatření varianty
    ''' varianta, jinak opatření bez varianty; -1, není-li v plánu.
    ''' </summary>
    Private Function radekPlanu(objzdr, id, varianta) As Integer
        Dim pole = If(objzdr = "OBJ", opaobj, opazdr)
        Dim nalez = -1
        For i = 0 To UBound(pole, 2)
            If pole(1, i) = id Then
                Dim v = If(objzdr = "OBJ", CStr(opaobj(2, i)), variantaOpatreni(pole(0, i)))
                If v = varianta Then Return i
                If v = "" And nalez = -1 Then nalez = i
            End If
        Next
        Return nalez
    End Function

    'varianta (VAR_ID) opatření podle OPA_OBJ; "" - opatření bez varianty
    Private Function variantaOpatreni(opaid) As String
        Dim i = radek(rejopaobj, opaid)
        Return If(i > -1, CStr(opaobj(2, i)), "")
    End Function

    Private Function variantyOpatreni() As List(Of String)
        Dim varianty As New List(Of String)
        For i = 0 To UBound(opaobj, 2)
            If CStr(opaobj(2, i)) <> "" AndAlso Not varianty.Contains(opaobj(2, i)) Then varianty.Add(opaobj(2, i))
        Next
        Return varianty
    End Function

    'řádek tabulky kategorií (SJAK_ZDR, SJAKZDR_KVZ: KTG, UKJAK_ID) nebo -1
    Private Function radekKategorie(pole, ktg, uk) As Integer
        For i = 0 To UBound(pole, 2)
            If pole(0, i) = ktg And pole(1, i) = uk Then Return i
        Next
        Return -1
    End Function

    'řádek SOBYV_ZNEC kategorie a ukazatele s typem typ (ktgstrahA - podíly typů vstupů, ktgstrahB - měrné hodnoty) nebo ktgstrahX (obojí)
    Private Function radekSobyv(ktg, uk, typ) As Integer
        For i = 0 To UBound(sobyvznec, 2)
            If sobyvznec(0, i) = ktg And sobyvznec(2, i) = uk And (sobyvznec(1, i) = typ Or sobyvznec(1, i) = ktgstrahX) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' KZZ kategorie a ukazatele podle vzdálenosti objektu: záznamy kategorie v SJAKZDR_KZZ na
    ''' pozicích ktgdistpA, B, C (pořadí v tabulce); platí první, jehož mez DIST (km) vzdálenost
    ''' nepřekročí nebo který mez nemá, jinak poslední z nich. "" bez záznamů.
    ''' </summary>
    Private Function koefKZZ(ktg, uk, dist)
        Dim zaznamy As New List(Of Integer)
        For i = 0 To UBound(sjakzdrkzz, 2)
            If sjakzdrkzz(0, i) = ktg And sjakzdrkzz(1, i) = uk Then zaznamy.Add(i)
        Next
        Dim kzz = ""
        For Each poloha In {ktgdistpA, ktgdistpB, ktgdistpC}
            If CInt(poloha) < zaznamy.Count Then
                Dim i = zaznamy(CInt(poloha))
                kzz = sjakzdrkzz(3, i)
                If Not jeCislo(sjakzdrkzz(2, i)) OrElse cislo(dist, 0) <= sjakzdrkzz(2, i) Then Exit For
            End If
        Next
        Return kzz
    End Function

    Private Function cislo(h, nahrada)
        If jeCislo(h) Then Return CDbl(h)
        Return nahrada
    End Function

    Private Function standard(pole, sloupec, idx)
        If idx > -1 Then Return pole(sloupec, idx)
        Return ""
    End Function

    'tabulka zapsaná celá znovu (ClassPrg.zapsatTabulku); během zápisu nelze aplikaci ukončit
    Private Sub zapsatTabulku(pole, soubor)
        paramlock = "Y"
        ClassPrg.zapsatTabulku(pole, soubor, odd, LblUkN)
        paramlock = "N"
    End Sub

End Class
