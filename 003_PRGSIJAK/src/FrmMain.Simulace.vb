Imports System.IO
Imports DLLTOOLS
Imports DLLTOOLS.ClassIO
Imports DLLTOOLS.ClassArrays
Imports DLLTOOLS.ClassProgress

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    'údaje profilů připravené před simulací (index = řádek prfjev)
    Dim typpvs() As Object                                     'typ profilu před označením ~TMPZU/~TMPKU
    Dim typnadrze() As String                                  'Y nádrž v profilu, R nádrž nad profilem, N bez nádrže
    Dim zdrzeniprofilu() As Object                             'doby zdržení nádrže po měsících (NA_ZDRZ)
    Dim objemprofilu() As Object                               'objemy nádrže po měsících (NA_ZDRO)
    Dim radaprofilu() As String                                'klíč průtokové řady profilu
    Dim koefprofilu() As Double                                'koeficient analogie průtokové řady
    Dim qvprofilu() As Integer                                 'první řádek Q-V charakteristiky úseku, -1 = bez ní
    Dim rychlostprofilu() As Double                            'rychlost proudění úseku bez Q-V charakteristiky
    Dim idxprofilu As Dictionary(Of String, Integer)           'řádek profilu podle PRFJEV_ID
    Dim prutoky As New Dictionary(Of String, Double)           'průtok podle řady, roku a měsíce
    Dim krokod As Integer = Integer.MaxValue                   'první a poslední měsíc průtokových řad (rok*12+měsíc-1)
    Dim krokdo As Integer = -1
    Dim qovlprofilu As Dictionary(Of String, List(Of Integer)) 'řádky radaqovl podle profilu, roku a měsíce

    ''' <summary>
    ''' The whole run: the options, the tables of prg.cfg, the profiles prepared for the routines,
    ''' then per indicator and month the inputs traced downstream by the threads vlivvstupuvl, each
    ''' step's results written, and at the end the per-input results merged from the temporary files.
    ''' </summary>
    Private Sub Simulace()
        If Not ClassPrg.nacistStart(Me, FrmParams, povparams, souborcfg, adresarvar, startproc, starttime,
                                    FrmParams.ChkQvscas, FrmParams.ChkQV, FrmParams.ChkMtdjX, FrmParams.GroupPrfcasjAT,
                                    FrmParams.GroupUtokcasj, FrmParams.ChkRadaJakT, FrmParams.ChkOdbourVst, FrmParams.ChkOpa) Then Exit Sub
        Dim chyba As Exception = Nothing
        Try
            ClassPrg.nacistKonfiguraci(Me, souborcfg, adresarvar)
            paramqvscas = ClassPrg.hodnotaVolby(FrmParams.ChkQvscas)
            paramqv = ClassPrg.hodnotaVolby(FrmParams.ChkQV)
            parammtdjx = ClassPrg.hodnotaVolby(FrmParams.ChkMtdjX)
            paramaktcasjprf = ClassPrg.hodnotaVolby(FrmParams.GroupPrfcasjAT)
            paramaktcasjutok = ClassPrg.hodnotaVolby(FrmParams.GroupUtokcasj)
            paramradajakt = ClassPrg.hodnotaVolby(FrmParams.ChkRadaJakT)
            paramodbourvst = ClassPrg.hodnotaVolby(FrmParams.ChkOdbourVst)
            paramopa = ClassPrg.hodnotaVolby(FrmParams.ChkOpa)

            postup(0, "Načtení vstupních tabulek")
            nacistTabulky()
            If ukoncit Then Exit Try
            postup(5, "Příprava profilů a časových kroků")
            pripravitProfily()
            pripravitCasoveKroky()
            paramlock = "Y"
            zalozitVystupy()
            paramlock = "N"

            For jaku As Integer = 0 To UBound(ukjak, 2)
                postup(10 + 85 * jaku / (UBound(ukjak, 2) + 1), "Simulace ukazatele " & ukjak(0, jaku))
                pripravitUkazatel(jaku)
                For j As Integer = 0 To UBound(pomcas, 2)
                    If ukoncit Then Exit Try
                    LblUkN.Text = pomcas(2, j) & "/" & pomcas(1, j)
                    pripravitKrok(jaku, j)
                    simulovatKrok(jaku, j)
                    If ukoncit Then Exit Try
                    paramlock = "Y"
                    zapsatKrok()
                    paramlock = "N"
                Next
            Next

            If paramodbourvst = "Y" Then
                postup(95, "Sloučení vlivu jednotlivých vstupů")
                paramlock = "Y"
                sloucitVstupy()
            End If
        Catch chyba
        End Try
        ClassPrg.ukoncitVypocet(chyba, ukoncit, varovani, paramlock, souborerr, soubormsg, souborlog, startproc, starttime, prgname, ProgressUk, LblUk, LblUkT)
    End Sub

    Private Sub postup(ByVal procenta As Double, ByVal text As String)
        zpracProgress(startproc, procenta, text, ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
    End Sub

    Private Sub zalozit(ByVal soubor() As Object)
        ClassPrg.zapsatTabulku(Nothing, soubor, odd, LblUkN)
    End Sub

    Private Function nacist(ByVal soubor() As Object, Optional ByVal povinna As Boolean = True) As Object
        Return ClassPrg.nacistTabulku(soubor, odd, LblUkN, povinna:=povinna)
    End Function

    Private Sub nacistTabulky()
        prfjev = ClassPrg.nacistTabulku(souborprfjev, odd, LblUkN, , 89)
        ukjak = nacist(souborukjak)
        jakvst = nacist(souborjakvst)
        jakvstdat = nacist(souborjakvstdat)
        utok = nacist(souborutok, False)
        nadrz = nacist(soubornadrz, False)
        nazdrz = nacist(soubornazdrz, False)
        nazdro = nacist(soubornazdro, False)
        vymezuz = nacist(souborvymezuz, False)
        sredp = nacist(souborsredp, False)
        radaqovl = nacist(souborradaqovl, False)
        sutmtdj = nacist(souborsutmtdj, False)
        sutmtdjkf = nacist(souborsutmtdjkf, False)
        snamtdj = nacist(souborsnamtdj, False)
        snamtdjkf = nacist(souborsnamtdjkf, False)
        'průtokové řady: z výstupů simulace množství (PRFVS_ID) nebo z řad RADA_QM (PRFQM_ID)
        If paramqvscas = "Y" Then nacistPrutoky(nacist(souborprfvscas), "VS", 8)
        radaqm = ClassPrg.nacistTabulku(souborradaqm, odd, LblUkN, , , paramqvscas <> "Y")
        nacistPrutoky(radaqm, "QM", 3)
        'řádky jednoho úseku za sebou se vzestupným průtokem (rychlostVQ)
        If paramqv = "Y" Then utokqv = raditPole2d(nacist(souborutokqv), "0;1", "C;N", "A;A")
        If parammtdjx = "Y" Then
            utmtdj = nacist(souborutmtdj)
            namtdj = nacist(soubornamtdj)
        End If
        If paramradajakt = "Y" Then radajakt = nacist(souborradajakt)
        If paramopa = "Y" Then
            opautok = nacist(souboropautok)
            opanad = nacist(souboropanad)
            opanadz = nacist(souboropanadz)
            opanado = nacist(souboropanado)
        End If
    End Sub

    ''' <summary>
    ''' Monthly flows of a series table (id, year, month in columns 0-2) by the key "rada|id|year|month|":
    ''' the mean of the rows of a month (a table with daily rows gives the monthly mean).
    ''' </summary>
    Private Sub nacistPrutoky(ByVal pole As Object, ByVal rada As String, ByVal sloupecq As Integer)
        Dim pocty As New Dictionary(Of String, Integer)
        For r As Integer = 0 To UBound(pole, 2)
            If Not ClassPrg.jeCislo(pole(sloupecq, r)) OrElse Not ClassPrg.jeCislo(pole(1, r)) OrElse Not ClassPrg.jeCislo(pole(2, r)) Then Continue For
            Dim klic As String = ClassPrg.klic(rada, pole(0, r), pole(1, r), pole(2, r))
            If prutoky.ContainsKey(klic) Then
                prutoky(klic) = (prutoky(klic) * pocty(klic) + pole(sloupecq, r)) / (pocty(klic) + 1)
                pocty(klic) += 1
            Else
                prutoky.Add(klic, pole(sloupecq, r))
                pocty.Add(klic, 1)
                prutoky(rada & "|" & pole(0, r) & "|") = 0 'řada existuje
            End If
            krokod = Math.Min(krokod, pole(1, r) * 12 + pole(2, r) - 1)
            krokdo = Math.Max(krokdo, pole(1, r) * 12 + pole(2, r) - 1)
        Next
    End Sub

    ''' <summary>
    ''' The twelve monthly values of a row (M01..M12 from column prvni on); without a row, twelve
    ''' empty values.
    ''' </summary>
    Private Function mesice(ByVal pole As Object, ByVal radky As List(Of Integer), ByVal prvni As Integer) As Object()
        Dim hodnoty(11) As Object
        For m As Integer = 0 To 11
            hodnoty(m) = If(radky.Count > 0, pole(prvni + m, radky(0)), "")
        Next
        Return hodnoty
    End Function

    ''' <summary>
    ''' Column 61 = the row of the next profile downstream (PRFJEV_ID in PRFJEVN_ID), -1 at the end.
    ''' </summary>
    Private Sub navaznostProfilu()
        idxprofilu = New Dictionary(Of String, Integer)
        For k As Integer = 0 To UBound(prfjev, 2)
            If Not idxprofilu.ContainsKey(CStr(prfjev(0, k))) Then idxprofilu.Add(CStr(prfjev(0, k)), k)
        Next
        For k As Integer = 0 To UBound(prfjev, 2)
            prfjev(61, k) = If(idxprofilu.ContainsKey(CStr(prfjev(29, k))), idxprofilu(CStr(prfjev(29, k))), -1)
        Next
    End Sub

    ''' <summary>
    ''' The per-profile columns beyond the header that do not depend on the indicator, with the
    ''' profiles ordered along the flow (each before the one it flows into), as the furthest profile
    ''' of an input (prfcasj 23) assumes.
    ''' </summary>
    Private Sub pripravitProfily()
        Dim n As Integer = UBound(prfjev, 2)
        navaznostProfilu()
        For k As Integer = 0 To n
            Dim i1 As Integer = prfjev(61, k), pocet As Integer = 0
            Do While i1 > -1 AndAlso pocet <= n
                pocet += 1
                i1 = prfjev(61, i1)
            Loop
            prfjev(61, k) = pocet 'počet profilů pod profilem
        Next
        prfjev = raditPole2d(prfjev, "61", "N", "D")
        navaznostProfilu()

        ReDim typpvs(n), typnadrze(n), zdrzeniprofilu(n), objemprofilu(n), radaprofilu(n), koefprofilu(n), qvprofilu(n), rychlostprofilu(n)
        Dim useky = ClassPrg.rejstrik(utok, 2)
        Dim qv = ClassPrg.rejstrik(utokqv, 0)
        Dim mista = ClassPrg.rejstrik(vymezuz, 1)
        Dim nadrze = ClassPrg.rejstrik(nadrz, 2)
        Dim zdrzeni = ClassPrg.rejstrik(nazdrz, 0)
        Dim objemy = ClassPrg.rejstrik(nazdro, 0)
        exvymezuzh = False
        For k As Integer = 0 To n
            Dim usek As Object = prfjev(6, k)
            prfjev(62, k) = If(ClassPrg.jeCislo(prfjev(33, k)), prfjev(33, k), 0)
            prfjev(84, k) = -1
            prfjev(85, k) = 0
            prfjev(88, k) = "N"
            prfjev(89, k) = -1
            'úsek toku: koeficient x modelu R1 a rychlost proudění bez Q-V charakteristiky
            prfjev(69, k) = 0
            rychlostprofilu(k) = 0
            For Each r In ClassPrg.radky(useky, usek)
                If ClassPrg.jeCislo(utok(20, r)) Then prfjev(69, k) = utok(20, r)
                If ClassPrg.jeCislo(utok(19, r)) Then rychlostprofilu(k) = utok(19, r)
            Next
            qvprofilu(k) = ClassPrg.radek(qv, usek)

            'místa vymezení území: H = horní profil vymezeného území
            prfjev(79, k) = ""
            For Each r In ClassPrg.radky(mista, prfjev(0, k))
                If prfjev(79, k) <> vymezuzH Then prfjev(79, k) = vymezuz(3, r)
            Next
            If prfjev(79, k) = vymezuzH Then
                prfjev(79, k) = "H"
                exvymezuzh = True
            End If
            'profily zápisu časových řad pro místa vymezení (V) nebo konce úseků (A)
            Dim konecuseku As Boolean = prfjev(61, k) = -1 OrElse prfjev(6, prfjev(61, k)) <> usek
            If paramaktcasjutok = "V" Then
                prfjev(87, k) = If(ClassPrg.radky(mista, prfjev(0, k)).Count > 0, "Y", "N")
            ElseIf paramaktcasjutok = "A" Then
                prfjev(87, k) = If(konecuseku, "Y", "N")
            Else
                prfjev(87, k) = "N"
            End If
            typpvs(k) = prfjev(13, k)
            'v režimu S se úseky slučují jen po konec úseku (~TMPKU) a po místo zápisu (~TMPZU)
            If paramaktcasjprf = "S" AndAlso prfjev(13, k) <> pvsS Then
                If konecuseku Then
                    prfjev(13, k) = "~TMPKU"
                ElseIf prfjev(87, k) = "Y" Then
                    prfjev(13, k) = "~TMPZU"
                End If
            End If

            'nádrž v profilu (PRFVS_ID profilu) nebo nádrž nad profilem (jiný PRFVS_ID)
            typnadrze(k) = "N"
            For Each r In ClassPrg.radky(nadrze, prfjev(0, k))
                If typnadrze(k) <> "Y" Then typnadrze(k) = If(CStr(nadrz(0, r)) = CStr(prfjev(1, k)), "Y", "R")
            Next
            zdrzeniprofilu(k) = mesice(nazdrz, ClassPrg.radky(zdrzeni, prfjev(0, k)), 1)
            objemprofilu(k) = mesice(nazdro, ClassPrg.radky(objemy, prfjev(0, k)), 1)

            radaprofilu(k) = ""
            koefprofilu(k) = 1
            If paramqvscas = "Y" AndAlso prutoky.ContainsKey(ClassPrg.klic("VS", prfjev(1, k))) Then
                radaprofilu(k) = ClassPrg.klic("VS", prfjev(1, k))
            ElseIf prutoky.ContainsKey(ClassPrg.klic("QM", prfjev(24, k))) Then
                radaprofilu(k) = ClassPrg.klic("QM", prfjev(24, k))
                If ClassPrg.jeCislo(prfjev(25, k)) Then koefprofilu(k) = prfjev(25, k)
            End If
            prfjev(80, k) = If(radaprofilu(k) <> "" OrElse prfjev(79, k) = "H", "Y", "N")
            If prfjev(80, k) <> "Y" Then ClassPrg.upozorneni(varovani, "profil " & prfjev(0, k) & " nemá průtokovou řadu, simulace jím neprochází", souborlog, prgname)
        Next
        If exvymezuzh Then vymezuzcasj = nacist(souborvymezuzcasj)
        qovlprofilu = ClassPrg.rejstrik(radaqovl, 0, 2, 3)
    End Sub

    ''' <summary>
    ''' pomcas: the months from the first to the last month of the flow series (1 = year, 2 = month).
    ''' </summary>
    Private Sub pripravitCasoveKroky()
        If krokdo = -1 Then Throw New Exception("Nebyla nalezena průtoková data (tabulka " & If(paramqvscas = "Y", souborprfvscas(3), souborradaqm(3)) & ")!")
        rokod = krokod \ 12
        pocetmesicu = krokdo - krokod + 1
        ReDim pomcas(2, pocetmesicu - 1)
        For j As Integer = 0 To pocetmesicu - 1
            pomcas(1, j) = (krokod + j) \ 12
            pomcas(2, j) = (krokod + j) Mod 12 + 1
            pomcas(0, j) = DateSerial(pomcas(1, j), pomcas(2, j), 1)
        Next
    End Sub

    ''' <summary>
    ''' The output tables written afresh (the steps append to them), the temporary files of a
    ''' previous run removed and the buffer of the per-input results emptied.
    ''' </summary>
    Private Sub zalozitVystupy()
        zalozit(souborprfcasj)
        If paramaktcasjprf = "X" Then zalozit(souborprfjp)
        If paramaktcasjutok = "V" OrElse paramaktcasjutok = "A" Then zalozit(souborvymezuzcasj)
        If paramodbourvst = "Y" Then
            zalozit(souborprfcasjv)
            zalozit(souborprfjv)
        End If
        For Each soubor In docasneSoubory()
            File.Delete(soubor)
        Next
        ReDim prfcasjv(15, -1)
        idxprfcasjv = -1
    End Sub

    'dočasné soubory zapisprfcasjvtmp (prfcasjv_tmp.<profil>.txt)
    Private Function docasneSoubory() As String()
        Dim nazev As String = Mid(souborprfcasjvtmp(0), Len(adresarvar) + 2)
        Dim soubory() As String = Directory.GetFiles(adresarvar, Path.GetFileNameWithoutExtension(nazev) & ".*" & Path.GetExtension(nazev))
        Array.Sort(soubory)
        Return soubory
    End Function

    ''' <summary>
    ''' The per-profile columns that depend on the indicator: its inputs (jakvstdatu and the rows of
    ''' each profile, 82), the reduction of inputs (53), the methods of reach and reservoir (75, 76)
    ''' with the flags 67 and 70, the reservoir data of a measure (71, 86) and the given
    ''' concentrations (81).
    ''' </summary>
    Private Sub pripravitUkazatel(ByVal jaku As Integer)
        Dim n As Integer = UBound(prfjev, 2)
        Dim uk As Object = ukjak(0, jaku)
        jakvstdatu = filtrovatPole2d(jakvstdat, "13", CStr(uk))
        Dim vstupy = ClassPrg.rejstrik(jakvst, 0)
        Dim opatreniuseku = ClassPrg.rejstrik(opautok, 1, 2)
        Dim vstupyprofilu(n) As List(Of Integer)
        For k As Integer = 0 To n
            vstupyprofilu(k) = New List(Of Integer)
        Next
        For r As Integer = 0 To UBound(jakvstdatu, 2)
            For m As Integer = 1 To 12
                If Not ClassPrg.jeCislo(jakvstdatu(m, r)) Then jakvstdatu(m, r) = 0
            Next
            Dim k As Integer = -1
            For Each v In ClassPrg.radky(vstupy, jakvstdatu(0, r))
                If idxprofilu.ContainsKey(CStr(jakvst(1, v))) Then k = idxprofilu(CStr(jakvst(1, v)))
            Next
            If k = -1 Then
                ClassPrg.upozorneni(varovani, "vstup " & jakvstdatu(0, r) & " nemá v tabulce " & souborjakvst(3) & " profil z tabulky " & souborprfjev(3) & ", není zahrnut do simulace", souborlog, prgname)
                Continue For
            End If
            'opatření na úseku toku snižuje vstupy do úseku o svou účinnost
            Dim opatreni As New List(Of Integer)(ClassPrg.radky(opatreniuseku, prfjev(6, k), uk))
            opatreni.AddRange(ClassPrg.radky(opatreniuseku, prfjev(6, k), ""))
            For Each o In opatreni
                If ClassPrg.jeCislo(opautok(4, o)) Then
                    For m As Integer = 1 To 12
                        jakvstdatu(m, r) = jakvstdatu(m, r) * (1 - opautok(4, o) / 100)
                    Next
                End If
            Next
            vstupyprofilu(k).Add(r)
        Next

        Dim redukce = ClassPrg.rejstrik(sredp, 0, 1)
        Dim opatreninadrzi = ClassPrg.rejstrik(opanad, 1, 2)
        Dim zdrzeniopatreni = ClassPrg.rejstrik(opanadz, 0, 1)
        Dim objemyopatreni = ClassPrg.rejstrik(opanado, 0, 1)
        Dim koncentrace = ClassPrg.rejstrik(radajakt, 0, 1)
        For k As Integer = 0 To n
            prfjev(82, k) = vstupyprofilu(k).ToArray()
            prfjev(53, k) = 0
            For Each r In ClassPrg.radky(redukce, prfjev(6, k), uk)
                If ClassPrg.jeCislo(sredp(2, r)) Then prfjev(53, k) = sredp(2, r)
            Next
            prfjev(75, k) = metoda(utmtdj, prfjev(6, k), uk, sutmtdj, sutmtdjkf, True)
            'bez metody nebo bez rychlosti proudění se v úseku neodbourává
            prfjev(67, k) = If(prfjev(75, k) Is Nothing OrElse (qvprofilu(k) = -1 AndAlso rychlostprofilu(k) <= 0), anoneAno, anoneNe)
            prfjev(76, k) = metoda(namtdj, prfjev(0, k), uk, snamtdj, snamtdjkf, False)
            prfjev(71, k) = zdrzeniprofilu(k)
            prfjev(86, k) = objemprofilu(k)
            Dim typ As String = typnadrze(k)
            'opatření na nádrži: doby zdržení a objemy podle opatření
            Dim opatreni = ClassPrg.radky(opatreninadrzi, prfjev(0, k), uk)
            If opatreni.Count = 0 Then opatreni = ClassPrg.radky(opatreninadrzi, prfjev(0, k), "")
            If opatreni.Count > 0 Then
                prfjev(71, k) = mesice(opanadz, ClassPrg.radky(zdrzeniopatreni, opanad(0, opatreni(0)), prfjev(0, k)), 2)
                prfjev(86, k) = mesice(opanado, ClassPrg.radky(objemyopatreni, opanad(0, opatreni(0)), prfjev(0, k)), 2)
                If typ = "N" Then typ = "Y"
            End If
            prfjev(70, k) = If(prfjev(76, k) Is Nothing, "N", typ)
            prfjev(81, k) = If(ClassPrg.radky(koncentrace, prfjev(0, k), uk).Count > 0, "Y", "N")
        Next
        ReDim prfcasj(23, n)
        For k As Integer = 0 To n
            prfcasj(23, k) = -1
        Next
    End Sub

    ''' <summary>
    ''' A method array {method, coefficient, value, ...}: the individual rows of the reach or
    ''' reservoir for the indicator (ChkMtdjX), else the indicator's standard method with the
    ''' standard values of its coefficients; Nothing without a method.
    ''' </summary>
    Private Function metoda(ByVal individualni As Object, ByVal id As Object, ByVal uk As Object, ByVal vychozi As Object, ByVal vychozikf As Object, ByVal usek As Boolean) As Object()
        Dim mtd As New List(Of Object)
        If parammtdjx = "Y" Then
            For r As Integer = 0 To UBound(individualni, 2)
                If CStr(individualni(0, r)) = CStr(id) AndAlso CStr(individualni(1, r)) = CStr(uk) Then
                    If mtd.Count = 0 Then mtd.Add(individualni(2, r))
                    mtd.Add(individualni(3, r))
                    mtd.Add(individualni(4, r))
                End If
            Next
            If mtd.Count > 0 Then Return mtd.ToArray()
        End If
        For r As Integer = 0 To UBound(vychozi, 2)
            If CStr(vychozi(0, r)) = CStr(uk) Then
                mtd.Add(vychozi(1, r))
                Dim koeficienty() As Object = {}
                If usek AndAlso vychozi(1, r) = metutR1 Then koeficienty = {metutkfR1K1, metutkfR1K2, metutkfR1K3}
                If usek AndAlso vychozi(1, r) = metutZL Then koeficienty = {metutkfZLMN}
                If Not usek AndAlso vychozi(1, r) = metnaOE Then koeficienty = {metnakfOEK1, metnakfOEK2}
                If Not usek AndAlso vychozi(1, r) = metnaVL Then koeficienty = {metnakfVLK1}
                If Not usek AndAlso vychozi(1, r) = metnaZL Then koeficienty = {metnakfZLMN}
                For Each kf In koeficienty
                    For s As Integer = 0 To UBound(vychozikf, 2)
                        If CStr(vychozikf(0, s)) = CStr(kf) Then
                            mtd.Add(kf)
                            mtd.Add(vychozikf(1, s))
                            Exit For
                        End If
                    Next
                Next
                Return mtd.ToArray()
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' prfcasj for one month: profile, time, flow and velocity, the sums set to zero, the inputs of
    ''' the profile (22) and the row of the affecting source (prfjev 89).
    ''' </summary>
    Private Sub pripravitKrok(ByVal jaku As Integer, ByVal j As Integer)
        Dim rok As Object = pomcas(1, j), mesic As Object = pomcas(2, j)
        For k As Integer = 0 To UBound(prfjev, 2)
            Dim q As Object = ""
            If radaprofilu(k) <> "" Then
                If Not prutoky.ContainsKey(radaprofilu(k) & rok & "|" & mesic & "|") Then Throw New Exception("Chybí průtok v profilu " & prfjev(0, k) & " pro rok " & rok & " a měsíc " & mesic & "!")
                q = koefprofilu(k) * prutoky(radaprofilu(k) & rok & "|" & mesic & "|")
            End If
            prfcasj(0, k) = prfjev(0, k)
            prfcasj(1, k) = rok
            prfcasj(2, k) = mesic
            prfcasj(4, k) = q
            prfcasj(6, k) = ukjak(0, jaku)
            For m As Integer = 7 To 16
                prfcasj(m, k) = 0
            Next
            prfcasj(12, k) = If((prfjev(13, k) = pvsS OrElse prfjev(87, k) = "Y") AndAlso IsNumeric(q), CObj(0), "")
            prfcasj(18, k) = If(qvprofilu(k) > -1 AndAlso IsNumeric(q), rychlostVQ(CStr(prfjev(6, k)), q, qvprofilu(k)), rychlostprofilu(k))
            prfcasj(22, k) = prfjev(82, k)
            prfjev(89, k) = ClassPrg.radek(qovlprofilu, prfjev(0, k), rok, mesic)
        Next
    End Sub

    ''' <summary>
    ''' One month of one indicator: the threads vlivvstupuvl share the profiles, the main thread
    ''' waits for them (and answers the window meanwhile), then the per-input results of the month
    ''' go to the temporary files.
    ''' </summary>
    Private Sub simulovatKrok(ByVal jaku As Integer, ByVal j As Integer)
        chybavlakno = False
        For t As Integer = 0 To UBound(vlaknovlivvstupu)
            vlaknovlp(0) = t
            vlaknovlp(1) = UBound(vlaknovlivvstupu) + 1
            vlaknovlp(2) = jaku
            vlaknovlp(3) = j
            vlaknovls(t) = 1
            vlaknovlivvstupu(t) = New Threading.Thread(AddressOf vlivvstupuvl)
            vlaknovlivvstupu(t).Start()
            'vlákno si parametry převezme a pole vlaknovlp vyprázdní
            Do While vlaknovlp(0) IsNot Nothing
                Threading.Thread.Sleep(0)
            Loop
        Next
        For Each vlakno In vlaknovlivvstupu
            Do Until vlakno.Join(20)
                Application.DoEvents()
            Loop
        Next
        If vlaknozapis IsNot Nothing Then vlaknozapis.Join()
        If ukoncit Then Exit Sub
        If chybavlakno Then Throw New Exception(logtext)

        If idxprfcasjv > -1 Then
            ReDim Preserve prfcasjv(UBound(prfcasjv, 1), idxprfcasjv)
            prfcasjvtmp = prfcasjv
            ReDim prfcasjv(UBound(prfcasjvtmp, 1), -1)
            idxprfcasjv = -1
            zapisprfcasjvtmp()
            If chybavlakno Then Throw New Exception(logtext)
        End If
    End Sub

    ''' <summary>
    ''' The month's rows: PRF_CASJ at the system profiles (S) or also the aggregated ones (A, X),
    ''' PRF_JP at the other (working) profiles in mode X, VYMEZUZ_CASJ at the places of column 87.
    ''' </summary>
    Private Sub zapsatKrok()
        Dim casj As New List(Of Integer), jp As New List(Of Integer), mista As New List(Of Integer)
        For k As Integer = 0 To UBound(prfjev, 2)
            If prfjev(80, k) <> "Y" Then Continue For
            If typpvs(k) = pvsS OrElse (paramaktcasjprf <> "S" AndAlso typpvs(k) = pvsA) Then
                casj.Add(k)
            ElseIf paramaktcasjprf = "X" Then
                jp.Add(k)
            End If
            If prfjev(87, k) = "Y" Then mista.Add(k)
        Next
        zapsatProfily(casj, souborprfcasj, False)
        zapsatProfily(jp, souborprfjp, False)
        zapsatProfily(mista, souborvymezuzcasj, True)
    End Sub

    Private Sub zapsatProfily(ByVal profily As List(Of Integer), ByVal soubor() As Object, ByVal usek As Boolean)
        If profily.Count = 0 Then Exit Sub
        Dim pole(18, profily.Count - 1) As Object
        For i As Integer = 0 To profily.Count - 1
            For m As Integer = 0 To 18
                pole(m, i) = prfcasj(m, profily(i))
            Next
            If usek Then pole(0, i) = prfjev(6, profily(i))
        Next
        ClassPrg.zapsatTabulku(pole, soubor, odd, Nothing, True)
    End Sub

    ''' <summary>
    ''' PRF_CASJV from the temporary files (one per profile, in the order of indicator, input and
    ''' time) and PRF_JV, the sums of each profile's inputs over the whole period; the temporary
    ''' files are removed.
    ''' </summary>
    Private Sub sloucitVstupy()
        For Each soubor In docasneSoubory()
            Dim pole As Object = nacistSoubor(soubor, souborprfcasjvtmp(1), souborprfcasjvtmp(2), odd, -1, LblUkN)
            If UBound(pole, 1) = -1 Then Throw New Exception("Chyba při načítání dočasného souboru " & soubor & "!")
            pole = raditPole2d(pole, "3;4;1;2", "C;C;N;N", "A;A;A;A")
            ClassPrg.zapsatTabulku(pole, souborprfcasjv, odd, Nothing, True)
            Dim jv(13, UBound(pole, 2)) As Object
            Dim n As Integer = -1
            For r As Integer = 0 To UBound(pole, 2)
                If n = -1 OrElse pole(3, r) <> jv(1, n) OrElse pole(4, r) <> jv(2, n) Then
                    n += 1
                    jv(0, n) = pole(0, r)
                    jv(1, n) = pole(3, r)
                    jv(2, n) = pole(4, r)
                    For m As Integer = 3 To 11
                        jv(m, n) = 0
                    Next
                    jv(12, n) = pole(14, r)
                    jv(13, n) = pole(15, r)
                End If
                For m As Integer = 5 To 13
                    jv(m - 2, n) += pole(m, r)
                Next
                If pole(14, r) < jv(12, n) Then jv(12, n) = pole(14, r)
            Next
            ReDim Preserve jv(13, n)
            ClassPrg.zapsatTabulku(jv, souborprfjv, odd, Nothing, True)
            File.Delete(soubor)
        Next
    End Sub

End Class
