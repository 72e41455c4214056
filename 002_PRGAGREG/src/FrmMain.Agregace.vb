Imports DLLTOOLS

Partial Public Class FrmMain

    ' *************************************************************************************************
    ' HLAVNÍ VÝPOČET: VOLBY, KONFIGURACE, TABULKY, BLOKY VÝPOČTU V POŘADÍ JEJICH ZÁVISLOSTÍ A ZÁPIS
    ' *************************************************************************************************
    '
    ' Sloupce tabulek (pořadí hlaviček v prg.cfg):
    ' PRF_JEV  0 PRFJEV_ID, 1 PRFVS_ID, 2 NAZ_PRF, 3 TOK_ID, 4 NAZ_TOK, 5 HLGP_ID, 6 UTOK_ID, 7 CISPOL (poloha
    '          na úseku 0 = horní, 1 = dolní styčník), 8 RICKM, 9 DIST (vzdálenost od úseku, m), 10 KOTA,
    '          11 SOURX, 12 SOURY, 13 TYP_PVS, 14 POR_RES, 15-19 poloha v druhé struktuře úseků (_JH),
    '          20-21 SOURX/Y_XYTOK, 22 PLO_HLGPX, 23 DLK_UTOKX, 24 PRFQM_ID, 25 KF_ANLG, 26 PRFQMP_Z,
    '          27 EX_NAL, 28 TYPOVL_Z, 29 PRFJEVN_ID, 30 PRFVSN_ID, 31 NADRN_ID, 32 POC_NAD,
    '          33 DIST_PRFJEVN, 34 DIST_PRFVSN, 35 POC_OBV
    ' UTOK, UTOK_JH  0 TOK_ID, 1 NAZ_TOK, 2 UTOK_ID, 3 PRAM_UTOK, 4 RICKM_HS, 5 RICKM_DS, 6-9 SOURX/Y_HS/DS,
    '          10 KOTA_HS, 11 KOTA_DS, 12 SKL_UTOK, 13 PLO_HLGPX, 14 DLK_UTOKX, 15 PRFQM_ID, 16 KF_ANLG,
    '          17 UTOKQMPR_Z, 18 EX_JH, 19 V_UTOK, 20 KX_UTOK (PRGSIJAK), 21 HLGP_ID
    ' TOK      0 TOK_ID, 1 NAZ_TOK, 2 TOKN_ID (recipient), 3 RICKM_SOUT (km soutoku na recipientu), 4 DLK_TOK
    ' OBJ_JEV  1 PRFJEV_ID, 3 TYP_UZV, 4 PRM, 11-12 SOURX/Y (PRGVSTJAK), 13-24 M01-M12

    ' volby výpočtu (kódy voleb FrmParams)
    Private paramagr, paramxy, paramxyopt, paramxyoptpr, paramxyoptai, paramxyoptut, paramxybuffer
    Private paramq, paramqkf, paramqzpusob, paramkm, paramprftrim, paramkm2, paramutokjh, paramutoktok
    Private paramprfkota, paramstkm, parampram, paramprfdist, paramporres, paramprfrel, paramvymezuz

    ' načtené tabulky a tabulky změněné výpočtem (zapisují se na konci výpočtu)
    Private nactene As New List(Of String)
    Private zmeny As New List(Of String)

    ' síť úseků a profilů (sestavitSit)
    Private utokidx As Dictionary(Of String, Integer) ' UTOK_ID -> řádek utok
    Private utokdolni() As Integer ' úsek, do kterého úsek ústí, -1 = závěr sítě
    Private utokvtok() As Double ' poloha vtoku úseku na dolním úseku (0 = horní styčník)
    Private utokzaver() As Double ' km od dolního styčníku úseku k závěru sítě
    Private utokpritoky() As List(Of Integer) ' úseky, které do úseku ústí
    Private prfidx As Dictionary(Of String, Integer) ' PRFJEV_ID -> řádek prfjev
    Private prfdolni() As Integer ' další profil po toku, -1 = žádný
    Private prfzaver() As Double ' km od profilu k závěru sítě, -1 = profil mimo síť
    Private prfnauseku As Dictionary(Of Integer, List(Of Integer)) ' řádek utok -> profily na úseku po toku

    Private Sub Agregace()
        If Not ClassPrg.nacistStart(Me, FrmParams, povparams, souborcfg, adresarvar, startproc, starttime,
                                    FrmParams.GroupAgr, FrmParams.GroupXY, FrmParams.GroupXYOpt, FrmParams.ChkXYOptPR, FrmParams.ChkXYOptAI,
                                    FrmParams.ChkXYOptUT, FrmParams.TxtXYBuffer, FrmParams.GroupQ, FrmParams.GroupQOpt1, FrmParams.GroupQOpt2,
                                    FrmParams.GroupKm, FrmParams.GroupPrfTrim, FrmParams.GroupKm2, FrmParams.GroupUtokJH, FrmParams.GroupUtokTok,
                                    FrmParams.GroupPrfKota, FrmParams.GroupStKm, FrmParams.ChkPram, FrmParams.ChkPrfDist, FrmParams.ChkPorRes,
                                    FrmParams.ChkPrfRel, FrmParams.ChkVymezUz) Then Exit Sub
        Dim chyba As Exception = Nothing
        Try
            ClassPrg.nacistKonfiguraci(Me, souborcfg, adresarvar)
            nacistVolby()
            krok(True, 0, "start výpočtu (data: " & adresarvar & ", volby: " & paramagr & " " & paramxy & " " & paramq & " " & paramkm & " " & paramprftrim & " " & paramkm2 & " " & paramutokjh & " " & paramutoktok & " " & paramprfkota & " " & paramstkm & " " & parampram & " " & paramprfdist & " " & paramporres & " " & paramprfrel & " " & paramvymezuz & ")")
            ' bloky v pořadí, ve kterém každý dostane výsledky těch, na kterých závisí
            If krok(paramutoktok = "Y" Or paramutoktok = "U", 2, "úseky toků z " & If(paramutoktok = "Y", "jemné struktury", "toků a km soutoků")) Then useky()
            If krok(paramstkm = "Y" Or paramstkm = "F", 5, "km styčníků úseků toků (" & paramstkm & ")") Then kmStycniku()
            If krok(paramxy = "U", 8, "souřadnice styčníků úseků toků") Then souradniceStycniku()
            If krok(paramutoktok = "T", 10, "toky a km soutoků z úseků toků") Then tokyZUseku()
            If krok(paramutokjh <> "N" And paramutokjh <> "", 12, "příznaky úseků v druhé struktuře (" & paramutokjh & ")") Then priznakyJH()
            If krok(parampram = "Y", 14, "pramenné úseky toků") Then pramenneUseky()
            If krok(paramxy = "Y" Or paramxy = "F", 20, "polohy profilů ze souřadnic (" & paramxy & ", " & paramxyopt & ", buffer " & paramxybuffer & " m)") Then polohaZeSouradnic()
            If krok(paramxy = "H" Or paramxy = "I" Or paramxy = "J" Or paramxy = "K", 25, "polohy profilů v druhé struktuře úseků (" & paramxy & ")") Then polohaPrevod()
            If krok(paramkm <> "N" And paramkm <> "", 30, "říční km a polohy profilů (" & paramkm & ")") Then kmPolohy()
            If krok(paramxy = "P" Or paramxy = "R", 35, "souřadnice profilů z polohy (" & paramxy & ")") Then souradniceZPolohy()
            If krok(paramprfkota <> "N" And paramprfkota <> "", 40, "nadmořské výšky (" & paramprfkota & ")") Then kotyProfilu()
            If krok(paramkm2 <> "N" And paramkm2 <> "", 45, "celkové plochy povodí a délky toků (" & paramkm2 & ")") Then plochyPovodi()
            If krok(paramq <> "N" And paramq <> "", 50, "průtokové řady (" & paramq & ", " & paramqkf & ", " & paramqzpusob & ")") Then prutokoveRady()
            If krok(paramprftrim <> "N" And paramprftrim <> "", 55, "odstranění profilů mimo oblast (" & paramprftrim & ")") Then odstranitProfily()
            If krok(paramporres = "Y", 60, "pořadí profilů pro vodohospodářské řešení") Then poradiProfilu()
            If krok(paramprfrel = "Y", 65, "relace mezi profily") Then relaceProfilu()
            If krok(paramprfdist = "Y", 70, "vzdálenosti mezi profily") Then vzdalenostiProfilu()
            If krok(paramvymezuz = "Y", 75, "místa vymezení území") Then mistaVymezeni()
            If krok(paramagr = "A" Or paramagr = "I" Or paramagr = "AI" Or paramagr = "C", 80, "agregace užívání vody (" & paramagr & ")") Then agregaceMnozstvi()
            If krok(paramagr = "J" Or paramagr = "JX" Or paramagr = "K", 90, "agregace vstupů jakosti (" & paramagr & ")") Then agregaceJakosti()
            If krok(zmeny.Count > 0, 95, "zápis tabulek " & Join(zmeny.ToArray(), ", ")) Then zapsatTabulky()
        Catch chyba
        End Try
        ClassPrg.ukoncitVypocet(chyba, ukoncit, varovani, paramlock, souborerr, soubormsg, souborlog, startproc, starttime, prgname, ProgressUk, LblUk, LblUkT)
    End Sub

    ''' <summary>
    ''' Volby z FrmParams po uplatnění jejích pravidel (nastavitVolbyRBXY, nastavitVolbyRBQ), takže
    ''' start z UI i ruční volba dávají stejné hodnoty.
    ''' </summary>
    Private Sub nacistVolby()
        FrmParams.nastavitVolbyRBXY()
        FrmParams.nastavitVolbyRBQ()
        paramagr = ClassPrg.hodnotaVolby(FrmParams.GroupAgr)
        paramxy = ClassPrg.hodnotaVolby(FrmParams.GroupXY)
        paramxyopt = ClassPrg.hodnotaVolby(FrmParams.GroupXYOpt)
        paramxyoptpr = ClassPrg.hodnotaVolby(FrmParams.ChkXYOptPR)
        paramxyoptai = ClassPrg.hodnotaVolby(FrmParams.ChkXYOptAI)
        paramxyoptut = ClassPrg.hodnotaVolby(FrmParams.ChkXYOptUT)
        paramxybuffer = ClassPrg.hodnotaVolby(FrmParams.TxtXYBuffer)
        paramq = ClassPrg.hodnotaVolby(FrmParams.GroupQ)
        paramqkf = ClassPrg.hodnotaVolby(FrmParams.GroupQOpt1)
        paramqzpusob = ClassPrg.hodnotaVolby(FrmParams.GroupQOpt2)
        paramkm = ClassPrg.hodnotaVolby(FrmParams.GroupKm)
        paramprftrim = ClassPrg.hodnotaVolby(FrmParams.GroupPrfTrim)
        paramkm2 = ClassPrg.hodnotaVolby(FrmParams.GroupKm2)
        paramutokjh = ClassPrg.hodnotaVolby(FrmParams.GroupUtokJH)
        paramutoktok = ClassPrg.hodnotaVolby(FrmParams.GroupUtokTok)
        paramprfkota = ClassPrg.hodnotaVolby(FrmParams.GroupPrfKota)
        paramstkm = ClassPrg.hodnotaVolby(FrmParams.GroupStKm)
        parampram = ClassPrg.hodnotaVolby(FrmParams.ChkPram)
        paramprfdist = ClassPrg.hodnotaVolby(FrmParams.ChkPrfDist)
        paramporres = ClassPrg.hodnotaVolby(FrmParams.ChkPorRes)
        paramprfrel = ClassPrg.hodnotaVolby(FrmParams.ChkPrfRel)
        paramvymezuz = ClassPrg.hodnotaVolby(FrmParams.ChkVymezUz)
        If paramxy = "Y" Or paramxy = "F" Then
            If Not ClassPrg.jeCislo(paramxybuffer) Then Throw New Exception("Poloměr bufferu """ & paramxybuffer & """ není číslo!")
            paramxybuffer = CDbl(paramxybuffer)
        End If
    End Sub

    ''' <summary>
    ''' Zapíše začátek bloku do průběhu a protokolu; False, když blok není zvolen nebo byl výpočet
    ''' ukončen uživatelem.
    ''' </summary>
    Private Function krok(ByVal zvoleno As Boolean, ByVal procenta As Double, ByVal text As String) As Boolean
        Return ClassPrg.krok(zvoleno, ukoncit, startproc, procenta, text, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
    End Function

    Private Sub upozorneni(ByVal text As String)
        ClassPrg.upozorneni(varovani, text, souborlog, prgname)
    End Sub

    ''' <summary>
    ''' Načte tabulku jednou za výpočet. Nepovinná tabulka bez řádku v prg.cfg nebo bez souboru
    ''' zůstane prázdná.
    ''' </summary>
    Private Sub nacist(ByRef pole(,) As Object, ByVal soubor() As Object, ByVal kod As String, Optional ByVal povinna As Boolean = True)
        If nactene.Contains(kod) Then Exit Sub
        If soubor(3) Is Nothing Then soubor(3) = kod
        pole = ClassPrg.nacistTabulku(soubor, odd, LblUkN, , , povinna)
        nactene.Add(kod)
    End Sub

    ''' <summary>
    ''' Poslední index sloupce tabulky podle její hlavičky v prg.cfg; bez řádku tabulky chyba.
    ''' </summary>
    Private Function sirkaTabulky(ByVal soubor() As Object, ByVal kod As String) As Integer
        If soubor(0) & "" = "" Then Throw New Exception("V konfiguračním souboru chybí definice tabulky " & kod & "!")
        Return UBound(Split(soubor(1) & "", ";"))
    End Function

    ''' <summary>
    ''' Přepíše vstupní tabulky změněné výpočtem; během zápisu nelze aplikaci ukončit.
    ''' </summary>
    Private Sub zapsatTabulky()
        paramlock = "Y"
        If zmeny.Contains("PRF_JEV") Then ClassPrg.zapsatTabulku(prfjev, souborprfjev, odd, LblUkN)
        If zmeny.Contains("UTOK") Then ClassPrg.zapsatTabulku(utok, souborutok, odd, LblUkN)
        If zmeny.Contains("UTOK_JH") Then ClassPrg.zapsatTabulku(utokjh, souborutokjh, odd, LblUkN)
        If zmeny.Contains("TOK") Then ClassPrg.zapsatTabulku(tok, soubortok, odd, LblUkN)
        If zmeny.Contains("PRFJEV_REL") Then ClassPrg.zapsatTabulku(prfjevrel, souborprfjevrel, odd, LblUkN)
        If zmeny.Contains("RADA_QM") Then ClassPrg.zapsatTabulku(radaqm, souborradaqm, odd, LblUkN)
        If zmeny.Contains("VYMEZ_UZ") Then ClassPrg.zapsatTabulku(vymezuz, souborvymezuz, odd, LblUkN)
        paramlock = "N"
    End Sub

    Private Sub zmenit(ByVal kod As String)
        If Not zmeny.Contains(kod) Then zmeny.Add(kod)
    End Sub

    ' *************************************************************************************************
    ' SÍŤ ÚSEKŮ A PROFILŮ: ÚSEK POD ÚSEKEM (STEJNÝ TOK NEBO SOUTOK PODLE TABULKY TOKŮ), PROFILY PO TOKU
    ' *************************************************************************************************
    Private Function delkaUseku(ByVal r As Integer) As Double
        If ClassPrg.jeCislo(utok(4, r)) And ClassPrg.jeCislo(utok(5, r)) Then Return utok(4, r) - utok(5, r)
        Return 0
    End Function

    ''' <summary>
    ''' Načte profily, úseky a toky (tabulka toků je nepovinná) a sestaví z nich síť.
    ''' </summary>
    Private Sub nacistSit()
        nacist(prfjev, souborprfjev, "PRF_JEV")
        nacist(utok, souborutok, "UTOK")
        nacist(tok, soubortok, "TOK", False)
        sestavitSit()
    End Sub

    Private Sub sestavitSit()
        Const eps = 0.0005
        Dim n = UBound(utok, 2)
        utokidx = New Dictionary(Of String, Integer)
        Dim potoku As New Dictionary(Of String, List(Of Integer))
        For r = 0 To n
            If utok(2, r) & "" <> "" AndAlso Not utokidx.ContainsKey(utok(2, r)) Then utokidx.Add(utok(2, r), r)
            If Not potoku.ContainsKey(utok(0, r) & "") Then potoku.Add(utok(0, r) & "", New List(Of Integer))
            potoku(utok(0, r) & "").Add(r)
        Next
        Dim tokidx As New Dictionary(Of String, Integer)
        For t = 0 To UBound(tok, 2)
            If tok(0, t) & "" <> "" AndAlso Not tokidx.ContainsKey(tok(0, t)) Then tokidx.Add(tok(0, t), t)
        Next
        ReDim utokdolni(n)
        ReDim utokvtok(n)
        ReDim utokzaver(n)
        For r = 0 To n
            utokdolni(r) = -1
            If Not (ClassPrg.jeCislo(utok(4, r)) And ClassPrg.jeCislo(utok(5, r))) Then Continue For
            ' úsek téhož toku, jehož horní styčník je dolním styčníkem úseku
            For Each q In potoku(utok(0, r) & "")
                If q <> r AndAlso ClassPrg.jeCislo(utok(4, q)) AndAlso Math.Abs(utok(4, q) - utok(5, r)) < eps Then
                    utokdolni(r) = q
                    utokvtok(r) = 0
                    Exit For
                End If
            Next
            ' nejnižší úsek toku ústí do recipientu v km soutoku
            If utokdolni(r) = -1 AndAlso tokidx.ContainsKey(utok(0, r) & "") Then
                Dim t = tokidx(utok(0, r))
                If ClassPrg.jeCislo(tok(3, t)) AndAlso potoku.ContainsKey(tok(2, t) & "") Then
                    Dim km As Double = tok(3, t)
                    For Each q In potoku(tok(2, t) & "")
                        If ClassPrg.jeCislo(utok(4, q)) AndAlso ClassPrg.jeCislo(utok(5, q)) AndAlso utok(5, q) < km - eps AndAlso km <= utok(4, q) + eps Then
                            utokdolni(r) = q
                            utokvtok(r) = If(delkaUseku(q) > 0, Math.Min(1, (utok(4, q) - km) / delkaUseku(q)), 0)
                            Exit For
                        End If
                    Next
                End If
            End If
        Next
        ' vzdálenost k závěru sítě; cyklus v síti se přeruší
        ReDim utokpritoky(n)
        For r = 0 To n
            utokpritoky(r) = New List(Of Integer)
        Next
        Dim stav(n) As Integer
        For r = 0 To n
            Dim cesta As New List(Of Integer)
            Dim q = r
            Do While q <> -1 AndAlso stav(q) = 0
                stav(q) = 1
                cesta.Add(q)
                q = utokdolni(q)
            Loop
            If q <> -1 AndAlso stav(q) = 1 Then
                upozorneni("úseky toků tvoří cyklus, síť je přerušena pod úsekem " & utok(2, cesta(cesta.Count - 1)) & "!")
                utokdolni(cesta(cesta.Count - 1)) = -1
            End If
            For k = cesta.Count - 1 To 0 Step -1
                Dim d = utokdolni(cesta(k))
                If d > -1 Then utokpritoky(d).Add(cesta(k))
                utokzaver(cesta(k)) = If(d = -1, 0, utokzaver(d) + (1 - utokvtok(cesta(k))) * delkaUseku(d))
                stav(cesta(k)) = 2
            Next
        Next
        ' profily na úsecích seřazené po toku
        Dim np = UBound(prfjev, 2)
        prfidx = New Dictionary(Of String, Integer)
        ReDim prfdolni(np)
        ReDim prfzaver(np)
        prfnauseku = New Dictionary(Of Integer, List(Of Integer))
        For p = 0 To np
            If prfjev(0, p) & "" <> "" AndAlso Not prfidx.ContainsKey(prfjev(0, p)) Then prfidx.Add(prfjev(0, p), p)
            prfdolni(p) = -1
            prfzaver(p) = -1
            If utokidx.ContainsKey(prfjev(6, p) & "") AndAlso ClassPrg.jeCislo(prfjev(7, p)) Then
                Dim r = utokidx(prfjev(6, p))
                prfzaver(p) = utokzaver(r) + (1 - prfjev(7, p)) * delkaUseku(r)
                If Not prfnauseku.ContainsKey(r) Then prfnauseku.Add(r, New List(Of Integer))
                prfnauseku(r).Add(p)
            End If
        Next
        For Each seznam In prfnauseku.Values
            seradit(seznam, prfjev, 7)
        Next
        For Each r In prfnauseku.Keys
            Dim seznam = prfnauseku(r)
            For k = 0 To seznam.Count - 2
                prfdolni(seznam(k)) = seznam(k + 1)
            Next
            ' pod posledním profilem úseku první profil na dolních úsecích pod místem vtoku
            prfdolni(seznam(seznam.Count - 1)) = prvniProfil(utokdolni(r), utokvtok(r))
        Next
    End Sub

    ''' <summary>
    ''' První profil po toku od polohy odpolohy na úseku r (a dál na úsecích pod ním), -1 = žádný.
    ''' </summary>
    Private Function prvniProfil(ByVal r As Integer, ByVal odpolohy As Double) As Integer
        Dim kroku = 0
        Do While r <> -1 AndAlso kroku <= UBound(utok, 2)
            If prfnauseku.ContainsKey(r) Then
                For Each p In prfnauseku(r)
                    If prfjev(7, p) >= odpolohy - 0.000001 Then Return p
                Next
            End If
            odpolohy = utokvtok(r)
            r = utokdolni(r)
            kroku += 1
        Loop
        Return -1
    End Function

    ''' <summary>
    ''' Sečte hodnoty profilů (kategorie, profil, měsíc) do všech profilů po toku, každý profil
    ''' tedy dostane součet za celé povodí nad sebou včetně sebe.
    ''' </summary>
    Private Function sectiPoSiti(ByVal mistni(,,) As Double) As Double(,,)
        Dim nk = UBound(mistni, 1), np = UBound(mistni, 2), nm = UBound(mistni, 3)
        Dim celkem(nk, np, nm) As Double
        For s = 0 To np
            Dim nenulovy = False
            For k = 0 To nk
                For m = 0 To nm
                    If mistni(k, s, m) <> 0 Then nenulovy = True
                Next
            Next
            If Not nenulovy Then Continue For
            Dim cesta = poToku(s)
            cesta.Insert(0, s)
            For Each q In cesta
                For k = 0 To nk
                    For m = 0 To nm
                        celkem(k, q, m) += mistni(k, s, m)
                    Next
                Next
            Next
            If s Mod 100 = 0 Then LblUkN.Text = s
        Next
        Return celkem
    End Function

    ''' <summary>
    ''' První profil po toku od profilu p (včetně něj) s typem profilu typ, -1 = žádný.
    ''' </summary>
    Private Function profilPoToku(ByVal p As Integer, ByVal typ As String) As Integer
        If p = -1 Then Return -1
        Dim cesta = poToku(p)
        cesta.Insert(0, p)
        For Each q In cesta
            If prfjev(13, q) & "" = typ Then Return q
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Profily po toku pod profilem p (bez něj), k závěru sítě.
    ''' </summary>
    Private Function poToku(ByVal p As Integer) As List(Of Integer)
        Dim dolni As New List(Of Integer)
        Dim q = If(p = -1, -1, prfdolni(p))
        Do While q <> -1 AndAlso dolni.Count <= UBound(prfjev, 2)
            dolni.Add(q)
            q = prfdolni(q)
        Loop
        Return dolni
    End Function

    ' *************************************************************************************************
    ' AGREGACE UŽÍVÁNÍ VODY (A - MEZIPOVODÍ PROFILŮ SOUSTAVY, I - CELKOVÉ V PROFILECH, AI, C - ÚPLNÝ VÝPOČET)
    ' *************************************************************************************************
    '
    ' Užívání objektů OBJ_JEV se převádí na průtok (naprutok podle jednotky PRM) a sčítá do kategorií:
    ' ODZ odběry podzemní vody (POD), ODP odběry povrchové vody (POV, OPR), VYP a VYZ vypouštění,
    ' VPA (VPA), CEL všechna užívání, OVL ovlivnění průtoku (vypouštění kladně, ostatní záporně).
    ' Typ I přidává nádrže nad profilem: NAZ zásobní objem (NA_ZANA, jinak NADRZ.OBJ_ZO), NAR stálé
    ' nadržení (NA_STNA, jinak NADRZ.OBJ_SN), NAC oba, převedené z mil. m3 na průtok. Typ C zapíše
    ' všechny kategorie všech profilů, ostatní typy jen nenulové řádky.
    Private Function kategorieUzivani(ByVal typ) As Integer
        If typ = uzvPOD Then Return 2
        If typ = uzvPOV Or typ = uzvOPR Then Return 3
        If typ = uzvVYP Then Return 4
        If typ = uzvVYZ Then Return 5
        If typ = uzvVPA Then Return 6
        Return -1
    End Function

    Private Sub agregaceMnozstvi()
        Dim typA = paramagr <> "I", typI = paramagr <> "A", uplny = paramagr = "C"
        nacistSit()
        nacist(objjev, souborobjjev, "OBJ_JEV")
        nacist(nadrz, soubornadrz, "NADRZ", False)
        nacist(nazana, soubornazana, "NA_ZANA", False)
        nacist(nastna, soubornastna, "NA_STNA", False)
        If typI Then nacist(prfjevhlg, souborprfjevhlg, "PRFJEV_HLG", False)
        Dim np = UBound(prfjev, 2)
        ' kategorie 0-9 podle kódů, 10 počet objektů, 11 počet nádrží (měsíc 1)
        Dim kody() = {agrCEL, agrOVL, agrODZ, agrODP, agrVYP, agrVYZ, agrVPA, agrNAZ, agrNAR, agrNAC}
        Dim mistni(11, np, 12) As Double
        For o = 0 To UBound(objjev, 2)
            Dim kat = kategorieUzivani(objjev(3, o))
            If Not prfidx.ContainsKey(objjev(1, o) & "") Then
                upozorneni("objekt " & objjev(0, o) & " má neznámý profil " & objjev(1, o) & ", do agregace nevstupuje!")
            ElseIf kat = -1 Or Not (objjev(4, o) = prmOBM Or objjev(4, o) = prmOV Or objjev(4, o) = prmQ) Then
                upozorneni("objekt " & objjev(0, o) & " má neznámý typ užívání " & objjev(3, o) & " nebo jednotku " & objjev(4, o) & ", do agregace nevstupuje!")
            Else
                Dim p = prfidx(objjev(1, o))
                mistni(10, p, 1) += 1
                For m = 1 To 12
                    If Not ClassPrg.jeCislo(objjev(12 + m, o)) Then Continue For
                    Dim q As Double = naprutok(objjev(12 + m, o), objjev(4, o), m)
                    mistni(kat, p, m) += q
                    mistni(0, p, m) += q
                    mistni(1, p, m) += If(kat = 4 Or kat = 5, q, -q)
                Next
            End If
            If o Mod 100 = 0 Then LblUkN.Text = o
            If ukoncit Then Exit Sub
        Next
        Dim nadrzna(np) As Boolean
        For nd = 0 To UBound(nadrz, 2)
            If Not prfidx.ContainsKey(nadrz(2, nd) & "") Then
                upozorneni("nádrž " & nadrz(0, nd) & " má neznámý profil " & nadrz(2, nd) & ", do agregace nevstupuje!")
                Continue For
            End If
            Dim p = prfidx(nadrz(2, nd))
            nadrzna(p) = True
            mistni(11, p, 1) += 1
            Dim zana = radekTabulky(nazana, nadrz(0, nd)), stna = radekTabulky(nastna, nadrz(0, nd))
            For m = 1 To 12
                Dim objz = If(zana > -1, nazana(m, zana), nadrz(4, nd)), objs = If(stna > -1, nastna(m, stna), nadrz(3, nd))
                If ClassPrg.jeCislo(objz) Then mistni(7, p, m) += naprutok(objz, prmOBM, m)
                If ClassPrg.jeCislo(objs) Then mistni(8, p, m) += naprutok(objs, prmOBM, m)
            Next
            For m = 1 To 12
                mistni(9, p, m) = mistni(7, p, m) + mistni(8, p, m)
            Next
        Next
        Dim celkem = sectiPoSiti(mistni)
        If ukoncit Then Exit Sub
        ' příznaky profilů: nádrž v profilu, typ ovlivnění průtoku
        For p = 0 To np
            prfjev(27, p) = If(nadrzna(p), anoneAno, anoneNe)
            If celkem(11, p, 1) > 0 Then
                prfjev(28, p) = ovlRGL
            ElseIf celkem(10, p, 1) > 0 Then
                prfjev(28, p) = ovlOV
            Else
                prfjev(28, p) = ovlN
            End If
        Next
        zmenit("PRF_JEV")
        paramlock = "Y"
        If typI Then
            Dim ids As New List(Of String)
            For p = 0 To np
                ids.Add(prfjev(0, p))
            Next
            uzvagdat2cel = poleAgregace(ids, celkem, 0, kody, uplny)
            uzvagdat2ovl = poleAgregace(ids, celkem, 1, kody, uplny)
            uzvagdat2odz = poleAgregace(ids, celkem, 2, kody, uplny)
            uzvagdat2odp = poleAgregace(ids, celkem, 3, kody, uplny)
            uzvagdat2vyp = poleAgregace(ids, celkem, 4, kody, uplny)
            uzvagdat2vyz = poleAgregace(ids, celkem, 5, kody, uplny)
            uzvagdat2vpa = poleAgregace(ids, celkem, 6, kody, uplny)
            uzvagdat2naz = poleAgregace(ids, celkem, 7, kody, uplny)
            uzvagdat2nar = poleAgregace(ids, celkem, 8, kody, uplny)
            uzvagdat2nac = poleAgregace(ids, celkem, 9, kody, uplny)
            zapsatAgregace(souborprfjevag, "PRFJEV_AG", "I", uzvagdat2cel, uzvagdat2ovl, uzvagdat2odz, uzvagdat2odp, uzvagdat2vyp, uzvagdat2vyz, uzvagdat2vpa, uzvagdat2naz, uzvagdat2nar, uzvagdat2nac)
        End If
        If typA Then
            ' mezipovodí profilu soustavy: užívání na profilech od něj proti toku po další profily soustavy
            Dim ids As New List(Of String)
            For p = 0 To np
                If prfjev(13, p) & "" = dvsS AndAlso prfjev(1, p) & "" <> "" AndAlso Not ids.Contains(prfjev(1, p)) Then ids.Add(prfjev(1, p))
            Next
            Dim mezipovodi(11, ids.Count - 1, 12) As Double
            For s = 0 To np
                If mistni(10, s, 1) = 0 Then Continue For
                Dim cil = profilPoToku(s, dvsS)
                If cil = -1 OrElse prfjev(1, cil) & "" = "" Then
                    upozorneni("profil " & prfjev(0, s) & " s užíváním vody nemá pod sebou profil soustavy, do agregace typu A nevstupuje!")
                    Continue For
                End If
                Dim i = ids.IndexOf(prfjev(1, cil))
                For k = 0 To 10
                    For m = 1 To 12
                        mezipovodi(k, i, m) += mistni(k, s, m)
                    Next
                Next
            Next
            uzvagdat1cel = poleAgregace(ids, mezipovodi, 0, kody, uplny)
            uzvagdat1ovl = poleAgregace(ids, mezipovodi, 1, kody, uplny)
            uzvagdat1odz = poleAgregace(ids, mezipovodi, 2, kody, uplny)
            uzvagdat1odp = poleAgregace(ids, mezipovodi, 3, kody, uplny)
            uzvagdat1vyp = poleAgregace(ids, mezipovodi, 4, kody, uplny)
            uzvagdat1vyz = poleAgregace(ids, mezipovodi, 5, kody, uplny)
            uzvagdat1vpa = poleAgregace(ids, mezipovodi, 6, kody, uplny)
            zapsatAgregace(souborprfvsag, "PRFVS_AG", "A", uzvagdat1cel, uzvagdat1ovl, uzvagdat1odz, uzvagdat1odp, uzvagdat1vyp, uzvagdat1vyz, uzvagdat1vpa)
        End If
        paramlock = "N"
    End Sub

    ''' <summary>
    ''' Řádek tabulky podle id v prvním sloupci, -1 = není.
    ''' </summary>
    Private Function radekTabulky(ByVal pole(,) As Object, ByVal id As Object) As Integer
        For i = 0 To UBound(pole, 2)
            If pole(0, i) & "" = id & "" Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Seřadí čísla řádků tabulky podle číselného sloupce; řádky se stejnou hodnotou zůstanou v pořadí tabulky.
    ''' </summary>
    Private Sub seradit(ByVal radky As List(Of Integer), ByVal pole(,) As Object, ByVal sloupec As Integer)
        Dim klice(1, radky.Count - 1) As Object
        For k = 0 To radky.Count - 1
            klice(0, k) = pole(sloupec, radky(k))
            klice(1, k) = radky(k)
        Next
        klice = ClassArrays.raditPole2d(klice, "0;1", "N;N", "A;A", LblUkN)
        For k = 0 To radky.Count - 1
            radky(k) = klice(1, k)
        Next
    End Sub

    ''' <summary>
    ''' Řádky tabulky (bez masky vybrane všechny) po skupinách se stejnou hodnotou sloupce, skupiny
    ''' v pořadí svých prvních řádků.
    ''' </summary>
    Private Function skupiny(ByVal pole(,) As Object, ByVal sloupec As Integer, Optional ByVal vybrane() As Boolean = Nothing) As List(Of List(Of Integer))
        Dim vysledek As New List(Of List(Of Integer)), indexy As New Dictionary(Of String, Integer)
        For r = 0 To UBound(pole, 2)
            If vybrane IsNot Nothing AndAlso Not vybrane(r) Then Continue For
            If Not indexy.ContainsKey(pole(sloupec, r) & "") Then
                indexy.Add(pole(sloupec, r) & "", vysledek.Count)
                vysledek.Add(New List(Of Integer))
            End If
            vysledek(indexy(pole(sloupec, r) & "")).Add(r)
        Next
        Return vysledek
    End Function

    ''' <summary>
    ''' Pole řádků jedné kategorie k pro zapisagdat: 0 id, 1 kód, 2-13 měsíce, 14 počet objektů
    ''' (u nádrží počet nádrží). Bez volby vsechny jen řádky s nenulovou hodnotou.
    ''' </summary>
    Private Function poleAgregace(ByVal ids As List(Of String), ByVal hodnoty(,,) As Double, ByVal k As Integer, ByVal kody() As Object, ByVal vsechny As Boolean) As Object(,)
        Dim radky As New List(Of Integer)
        For i = 0 To ids.Count - 1
            Dim nenulovy = False
            For m = 1 To 12
                If hodnoty(k, i, m) <> 0 Then nenulovy = True
            Next
            If vsechny Or nenulovy Then radky.Add(i)
        Next
        Dim pole(14, radky.Count - 1) As Object
        For r = 0 To radky.Count - 1
            pole(0, r) = ids(radky(r))
            pole(1, r) = kody(k)
            For m = 1 To 12
                pole(m + 1, r) = hodnoty(k, radky(r), m)
            Next
            pole(14, r) = hodnoty(If(k >= 7, 11, 10), radky(r), 1)
        Next
        Return pole
    End Function

    ''' <summary>
    ''' Pole (sloupec, řádek) z řádků seznamu.
    ''' </summary>
    Private Function poleRadku(ByVal radky As List(Of Object()), ByVal posledni As Integer) As Object(,)
        Dim pole(posledni, radky.Count - 1) As Object
        For r = 0 To radky.Count - 1
            For c = 0 To posledni
                pole(c, r) = radky(r)(c)
            Next
        Next
        Return pole
    End Function

    ''' <summary>
    ''' Zapíše hlavičku tabulky a za ni řádky polí (zapisagdat zapisuje jen řádky do souboru 1).
    ''' </summary>
    Private Sub zapsatAgregace(ByVal soubor() As Object, ByVal kod As String, ByVal typ As String, ByVal ParamArray pole() As Object)
        ClassPrg.zapsatTabulku(Nothing, soubor, odd, LblUkN)
        FileOpen(1, soubor(0), OpenMode.Append)
        Try
            For Each kategorie In pole
                If zapisagdat(kategorie, typ) = -1 Then Throw New Exception("Chyba při zápisu tabulky " & kod & " (soubor " & soubor(0) & ")!")
            Next
        Finally
            FileClose(1)
        End Try
    End Sub

    ' *************************************************************************************************
    ' AGREGACE VSTUPŮ JAKOSTI (J - VŠECHNY TYPY VSTUPŮ, JX - VYBRANÉ TYPY, K - KOMBINOVANĚ)
    ' *************************************************************************************************
    '
    ' Měsíční vstupy JAKVST_DAT se podle typu vstupu JAK_VST.TYP_VST (vstj*) sčítají v každém profilu
    ' za celé povodí nad ním, po ukazatelích UK_JAK, do kategorií agrj* stejného názvu a do celku
    ' agrjLCE. JX bere jen typy vstupů uvedené v JAKVST_SCE (s jejich koeficientem KOEF), K všechny typy,
    ' uvedené v JAKVST_SCE s jejich koeficientem. Kde jsou definována místa vymezení území (VYMEZ_UZ),
    ' zapíše se agregace jejich profilů i do VYMEZUZ_JAKVSTAG.
    Private Sub agregaceJakosti()
        nacistSit()
        nacist(ukjak, souborukjak, "UK_JAK")
        nacist(jakvst, souborjakvst, "JAK_VST")
        nacist(jakvstdat, souborjakvstdat, "JAKVST_DAT")
        Dim sce(3, -1) As Object
        If paramagr <> "J" Then nacist(sce, souborjakvstsce, "JAKVST_SCE", paramagr = "JX")
        nacist(vymezuz, souborvymezuz, "VYMEZ_UZ", False)
        Dim np = UBound(prfjev, 2)
        Dim typy() = {vstjLVY, vstjLPL, vstjLNA, vstjNAT, vstjPLN, vstjPLE, vstjOBV, vstjPRU, vstjRYB, vstjATM, vstjOSN, vstjOST}
        Dim kody() = {agrjLVY, agrjLPL, agrjLNA, agrjNAT, agrjPLN, agrjPLE, agrjOBV, agrjPRU, agrjRYB, agrjATM, agrjOSN, agrjOST, agrjLCE}
        Dim vstupy As New Dictionary(Of String, Integer)
        For v = 0 To UBound(jakvst, 2)
            If Not vstupy.ContainsKey(jakvst(0, v) & "") Then vstupy.Add(jakvst(0, v) & "", v)
        Next
        ' řádky po kategoriích: 0 PRFJEV_ID, 1 UKJAK_ID, 2 AGRJ, 3-14 měsíce, 15 SUMA
        Dim radky(12) As List(Of Object())
        For k = 0 To 12
            radky(k) = New List(Of Object())
        Next
        For u = 0 To UBound(ukjak, 2)
            Dim mistni(12, np, 12) As Double
            For d = 0 To UBound(jakvstdat, 2)
                If jakvstdat(13, d) & "" <> ukjak(0, u) & "" Then Continue For
                If Not vstupy.ContainsKey(jakvstdat(0, d) & "") Then
                    upozorneni("vstup " & jakvstdat(0, d) & " chybí v tabulce JAK_VST, do agregace nevstupuje!")
                    Continue For
                End If
                Dim v = vstupy(jakvstdat(0, d))
                Dim kat = Array.IndexOf(typy, jakvst(2, v))
                If Not prfidx.ContainsKey(jakvst(1, v) & "") Or kat = -1 Then
                    upozorneni("vstup " & jakvst(0, v) & " má neznámý profil " & jakvst(1, v) & " nebo typ vstupu " & jakvst(2, v) & ", do agregace nevstupuje!")
                    Continue For
                End If
                Dim koef As Double = 1
                If paramagr <> "J" Then
                    Dim s = -1
                    For i = 0 To UBound(sce, 2)
                        If sce(1, i) & "" = jakvst(2, v) & "" And (sce(2, i) & "" = "" Or sce(2, i) & "" = ukjak(0, u) & "") Then s = i
                    Next
                    If s = -1 And paramagr = "JX" Then Continue For
                    If s > -1 AndAlso ClassPrg.jeCislo(sce(3, s)) Then koef = sce(3, s)
                End If
                Dim p = prfidx(jakvst(1, v))
                For m = 1 To 12
                    If Not ClassPrg.jeCislo(jakvstdat(m, d)) Then Continue For
                    mistni(kat, p, m) += jakvstdat(m, d) * koef
                    mistni(12, p, m) += jakvstdat(m, d) * koef
                Next
                If ukoncit Then Exit Sub
            Next
            Dim celkem = sectiPoSiti(mistni)
            For p = 0 To np
                For k = 0 To 12
                    Dim radek(15) As Object
                    Dim nenulovy = False
                    Dim suma As Double = 0
                    For m = 1 To 12
                        radek(m + 2) = celkem(k, p, m)
                        suma += celkem(k, p, m)
                        If celkem(k, p, m) <> 0 Then nenulovy = True
                    Next
                    If Not nenulovy Then Continue For
                    radek(0) = prfjev(0, p)
                    radek(1) = ukjak(0, u)
                    radek(2) = kody(k)
                    radek(15) = suma
                    radky(k).Add(radek)
                Next
            Next
        Next
        jakvstaglvy = poleRadku(radky(0), 15)
        jakvstaglpl = poleRadku(radky(1), 15)
        jakvstaglna = poleRadku(radky(2), 15)
        jakvstagnat = poleRadku(radky(3), 15)
        jakvstagpln = poleRadku(radky(4), 15)
        jakvstagple = poleRadku(radky(5), 15)
        jakvstagobv = poleRadku(radky(6), 15)
        jakvstagpru = poleRadku(radky(7), 15)
        jakvstagryb = poleRadku(radky(8), 15)
        jakvstagatm = poleRadku(radky(9), 15)
        jakvstagosn = poleRadku(radky(10), 15)
        jakvstagost = poleRadku(radky(11), 15)
        jakvstaglce = poleRadku(radky(12), 15)
        paramlock = "Y"
        Dim soubor = If(paramagr = "K", souborjakvstagk, souborjakvstag)
        ClassPrg.zapsatTabulku(Nothing, soubor, odd, LblUkN)
        For Each pole In {jakvstaglce, jakvstaglvy, jakvstaglpl, jakvstaglna, jakvstagnat, jakvstagpln, jakvstagple, jakvstagobv, jakvstagpru, jakvstagryb, jakvstagatm, jakvstagosn, jakvstagost}
            ClassPrg.zapsatTabulku(pole, soubor, odd, LblUkN, True)
        Next
        ' agregace v profilech míst vymezení území
        If UBound(vymezuz, 2) > -1 Then
            Dim mista As New List(Of Object())
            For i = 0 To UBound(vymezuz, 2)
                For k = 0 To 12
                    For Each radek In radky(k)
                        If radek(0) & "" = vymezuz(1, i) & "" Then
                            Dim r(16) As Object
                            r(0) = vymezuz(0, i)
                            Array.Copy(radek, 0, r, 1, 16)
                            mista.Add(r)
                        End If
                    Next
                Next
            Next
            vymezuzjakvstag = poleRadku(mista, 16)
            ClassPrg.zapsatTabulku(vymezuzjakvstag, souborvymezuzjakvstag, odd, LblUkN)
        End If
        paramlock = "N"
    End Sub

End Class
