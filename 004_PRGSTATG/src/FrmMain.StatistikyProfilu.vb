Imports DLLTOOLS

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ' *************************************************************************************************
    ' STATISTIKY MNOŽSTVÍ V PROFILECH (STAT_PRF): PLNĚNÍ POŽADAVKŮ A BILANČNÍ STAVY, ZÁKLADNÍ A
    ' ROZŠÍŘENÁ STATISTIKA, REZERVY PRŮTOKŮ; UŽIVATELSKÁ DATA V GRAFECH; STAVY JAKOSTI PROTI LIMITŮM
    ' *************************************************************************************************
    ' Statistiky jsou za celou řadu profilu PRFVS_CAS; řádek STAT;ID;TEMA;GRUK;OBDOBI;TYPOBD;HODNOTA;POPIS
    ' se sbírá v poli stats a zapisuje se na konci výpočtu.

    ''' <summary>
    ''' Plnění požadavků: požadovaný odběr ODPR proti skutečnému LODB v krocích s požadavkem (porucha:
    ''' LODB menší než ODPR). Zabezpečenost a bilanční stavy zásoby vody MZAS nádrží (NADRZ): porucha
    ''' = zásoba vyčerpána (MZAS nejvýše 0); stav P porucha, R zásobní objem plný (MZAS aspoň OBJ_ZO),
    ''' B mezi nimi. paramzbsp: Y/N maximální hloubka poruchy (nejmenší zásoba, také v % zásobního
    ''' objemu), Y/N maximální délka poruchy (nejdelší souvislý úsek kroků).
    ''' </summary>
    Sub PlneniPozadavku(ByVal paramzbsp As Object)
        Dim nazvy() As String = Split(souborprfvscas(1), ";")
        Dim stavy() As Object = {mzasstavB, mzasstavP, mzasstavR}
        Dim statkpoc() As Object = {statMZASSTAVBKPOC, statMZASSTAVPKPOC, statMZASSTAVRKPOC}
        Dim statkproc() As Object = {statMZASSTAVBKPROC, statMZASSTAVPKPROC, statMZASSTAVRKPROC}
        Dim statspoc() As Object = {statMZASSTAVBSPOC, statMZASSTAVPSPOC, statMZASSTAVRSPOC}
        Dim statsdlk() As Object = {statMZASSTAVBSDLK, statMZASSTAVPSDLK, statMZASSTAVRSDLK}
        Dim u() As Integer
        Dim rejnadrz = ClassPrg.rejstrik(nadrz, 0)
        For Each skupina In skupinyProfilu()
            Dim id As Object = prfvscas(0, skupina(0))
            Dim poruchy As New List(Of Boolean)
            For i = skupina(0) To skupina(1)
                If CStr(prfvscas(11, i)) <> "" AndAlso prfvscas(11, i) > 0 Then poruchy.Add(CStr(prfvscas(13, i)) = "" OrElse prfvscas(13, i) < prfvscas(11, i))
            Next
            If poruchy.Count > 0 Then
                u = useky(poruchy)
                pridatStat(statPOZPORMES, id, temaPOZ, nazvy(11), u(0))
                pridatStat(statPOZPORMESP, id, temaPOZ, nazvy(11), Math.Round(100 * u(0) / poruchy.Count, 3))
                pridatStat(statPOZPORPOC, id, temaPOZ, nazvy(11), u(1))
            End If
            Dim rnadrz As Integer = ClassPrg.radek(rejnadrz, id)
            Dim zasoba As List(Of Double) = hodnotyRady(skupina, 9)
            If rnadrz > -1 AndAlso zasoba.Count > 0 Then
                Dim zo As Double = nadrz(4, rnadrz)
                u = useky(vPasmu(zasoba, zo, 1))
                pridatStat(statMZASPORMES, id, temaNADS, nazvy(9), u(0))
                pridatStat(statMZASPORMESP, id, temaNADS, nazvy(9), Math.Round(100 * u(0) / zasoba.Count, 3))
                pridatStat(statMZASPORPOC, id, temaNADS, nazvy(9), u(1))
                If Mid(paramzbsp, 1, 1) = "Y" Then
                    pridatStat(statMZASOBMMIN, id, temaNADS, nazvy(9), souhrn(zasoba)(1))
                    pridatStat(statMZASOBMMINCELK, id, temaNADS, nazvy(9), Math.Round(100 * souhrn(zasoba)(1) / zo, 3))
                End If
                If Mid(paramzbsp, 2, 1) = "Y" Then pridatStat(statMZASPORDLK, id, temaNADS, nazvy(9), u(2))
                For s = 0 To 2
                    u = useky(vPasmu(zasoba, zo, s))
                    pridatStat(statkpoc(s), id, temaNADS, stavy(s), u(0))
                    pridatStat(statkproc(s), id, temaNADS, stavy(s), Math.Round(100 * u(0) / zasoba.Count, 3))
                    pridatStat(statspoc(s), id, temaNADS, stavy(s), u(1))
                    If Mid(paramzbsp, 2, 1) = "Y" Then pridatStat(statsdlk(s), id, temaNADS, stavy(s), u(2))
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Základní statistika časových řad aktivit (sloupce QMNE až JEOD): průměr, maximum, minimum,
    ''' medián a kvantily 80, 85, 90 a 95 % hodnot řady profilu.
    ''' </summary>
    Sub ZakladniStatistika()
        Dim typy() As Object = {typhodnMED, typhodnP80, typhodnP85, typhodnP90, typhodnP95}
        Dim procenta() As Integer = {50, 80, 85, 90, 95}
        For Each skupina In skupinyProfilu()
            For j = 0 To 17
                Dim rada As List(Of Double) = hodnotyRady(skupina, j + 5)
                If rada.Count = 0 Then Continue For
                Dim id As Object = prfvscas(0, skupina(0))
                Dim sr() As Double = souhrn(rada)
                pridatStat(typhodnAVG, id, temaOST, grukCVSarr(j), Math.Round(sr(0) / rada.Count, 3))
                pridatStat(typhodnMAX, id, temaOST, grukCVSarr(j), sr(2))
                pridatStat(typhodnMIN, id, temaOST, grukCVSarr(j), sr(1))
                For k = 0 To 4
                    pridatStat(typy(k), id, temaOST, grukCVSarr(j), kvantil(rada, procenta(k)))
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Rozšířená statistika: průměrné průtoky přirozený (QMNE), přítok (PRIT), odtok (ODTO) a
    ''' vypouštění (VYPR); zásoba vody MZAS na začátku, na konci řady a její změna; nejvyšší a nejnižší
    ''' kóta hladiny; výroba el. energie celkem, počet kroků bez výroby, nejmenší a největší.
    ''' </summary>
    Sub RozsirenaStatistika()
        Dim nazvy() As String = Split(souborprfvscas(1), ";")
        Dim prumery() As Object = {statQNPRUM, statQPPRUM, statQOPRUM, statVPRPRUM}
        Dim sloupce() As Integer = {5, 7, 8, 12}
        For Each skupina In skupinyProfilu()
            Dim id As Object = prfvscas(0, skupina(0))
            For k = 0 To 3
                Dim rada As List(Of Double) = hodnotyRady(skupina, sloupce(k))
                If rada.Count > 0 Then pridatStat(prumery(k), id, temaQ, nazvy(sloupce(k)), Math.Round(souhrn(rada)(0) / rada.Count, 3))
            Next
            Dim zasoba As List(Of Double) = hodnotyRady(skupina, 9)
            If zasoba.Count > 0 Then
                pridatStat(statMZASP, id, temaNADS, nazvy(9), zasoba(0))
                pridatStat(statMZASK, id, temaNADS, nazvy(9), zasoba(zasoba.Count - 1))
                pridatStat(statMZASR, id, temaNADS, nazvy(9), Math.Round(zasoba(zasoba.Count - 1) - zasoba(0), 3))
            End If
            Dim koty As List(Of Double) = hodnotyRady(skupina, 25)
            If koty.Count > 0 Then
                pridatStat(statKTAMAX, id, temaNAD, nazvy(25), souhrn(koty)(2))
                pridatStat(statKTAMIN, id, temaNAD, nazvy(25), souhrn(koty)(1))
            End If
            Dim energie As List(Of Double) = hodnotyRady(skupina, 23)
            If energie.Count > 0 Then
                Dim sr() As Double = souhrn(energie)
                pridatStat(statEVYRCELK, id, temaEVYR, nazvy(23), Math.Round(sr(0), 3))
                pridatStat(statEVYRPORKPOC, id, temaEVYR, nazvy(23), useky(vPasmu(energie, 0, 1))(0))
                pridatStat(statEVYRMIN, id, temaEVYR, nazvy(23), sr(1))
                pridatStat(statEVYRMAX, id, temaEVYR, nazvy(23), sr(2))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rezervy průtoků: průtok překročený s pravděpodobností 95 % (čáry překročení celé řady v poli
    ''' grafypq) bez průměrného požadovaného průtoku pod profilem PPPO; zaručená z odtoků, potenciální
    ''' z přirozených průtoků.
    ''' </summary>
    Sub RezervyPrutoku()
        Dim nazvy() As String = Split(souborprfvscas(1), ";")
        Dim rezervy() As Object = {statQREZZARUC, statQREZPOTENC}
        Dim cary() As Object = {grukMQO, grukMQP}
        For Each skupina In skupinyProfilu()
            Dim id As Object = prfvscas(0, skupina(0))
            Dim pozadavek As List(Of Double) = hodnotyRady(skupina, 6)
            For k = 0 To 1
                For r = 0 To UBound(grafypq, 2)
                    If grafypq(1, r) = id AndAlso grafypq(2, r) = typobdR AndAlso grafypq(3, r) = cary(k) AndAlso grafypq(4, r) = 95 Then
                        pridatStat(rezervy(k), id, temaREZ, cary(k), Math.Round(grafypq(6, r) - If(pozadavek.Count > 0, souhrn(pozadavek)(0) / pozadavek.Count, 0), 3))
                        Exit For
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Uživatelsky zadaná data v grafech: řádky GRAFPRF_UDAT se připojí, jak jsou; data POZ_DAT
    ''' přiřazená profilům v JEV_POZ (kóta hladiny typu uzvKTA do grafu hladin, ostatní do grafu řad
    ''' aktivit) se zapíší jako řady grafů s pořadím kroku řady profilu a zdrojem (ZDR_POZ) v popisu,
    ''' a do tabulky POZ_CAS.
    ''' </summary>
    Sub UzivatelskaData(ByVal paramcrdt As Object, ByVal zdrpoz As Object)
        If ClassIO.zapsatSoubor(grafprfudat, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2)) = -1 Then Err.Raise(75)
        ' pořadí kroku v řadě profilu, jak je číslují grafy časových řad
        Dim poradi As New Dictionary(Of String, Integer)
        For Each skupina In skupinyProfilu()
            For i = skupina(0) To skupina(1)
                Dim klic As String = prfvscas(0, i) & "|" & prfvscas(1, i) & "|" & prfvscas(2, i)
                If Not poradi.ContainsKey(klic) Then poradi.Add(klic, i - skupina(0) + 1)
            Next
        Next
        Dim grafy(7, -1) As Object
        ReDim pozcas(6, -1)
        Dim rejjev = ClassPrg.rejstrik(prfjev, 0), rejzdr = ClassPrg.rejstrik(zdrpoz, 0)
        For r = 0 To UBound(jevpoz, 2)
            Dim rjev As Integer = ClassPrg.radek(rejjev, jevpoz(0, r))
            If rjev = -1 Then Continue For
            Dim id As Object = prfjev(1, rjev)
            For d = 0 To UBound(pozdat, 2)
                If pozdat(0, d) <> jevpoz(1, r) Then Continue For
                Dim rzdr As Integer = ClassPrg.radek(rejzdr, pozdat(1, d))
                Dim popis As Object = pozdat(0, d) & If(rzdr > -1, " " & zdrpoz(1, rzdr), "")
                For m = 1 To 12
                    Dim klic As String = id & "|" & pozdat(2, d) & "|" & m
                    If CStr(pozdat(m + 2, d)) = "" OrElse Not poradi.ContainsKey(klic) Then Continue For
                    pridatRadek(grafy, If(jevpoz(3, r) = uzvKTA, grafCHN, grafCVS), id, typobdR, jevpoz(3, r), poradi(klic),
                                If(paramcrdt = "Y", Format(m, "00") & "." & pozdat(2, d), poradi(klic)), pozdat(m + 2, d), popis)
                    pridatRadek(pozcas, id, pozdat(2, d), m, Nothing, Nothing, pozdat(0, d), pozdat(m + 2, d))
                Next
            Next
        Next
        If ClassIO.zapsatSoubor(grafy, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2)) = -1 Then Err.Raise(75)
        If ClassIO.zapsatSoubor(pozcas, souborpozcas(0), True, odd, "ALL", souborpozcas(1), souborpozcas(2)) = -1 Then Err.Raise(75)
    End Sub

    ''' <summary>
    ''' Stavy jakosti proti limitům: 90% kvantil hodnot profilu a ukazatele (statKONCP90) proti každému
    ''' limitu ukazatele v JAK_LIMIT; v popisu typ a hodnota limitu a stav (vyhovuje, nevyhovuje).
    ''' </summary>
    Sub StavyJakosti(ByVal rada As Object, ByVal sloupecid As Integer, ByVal sloupecuk As Integer, ByVal sloupechodnota As Integer, ByVal vystupnisoubor() As Object)
        Dim vystup(6, -1) As Object
        rada = ClassArrays.raditPole2d(rada, sloupecuk & ";" & sloupecid, "C;C", "A;A", LblUkN)
        For Each skupina In skupiny(rada, sloupecuk, sloupecid)
            Dim hodnoty As New List(Of Double)
            For i = skupina(0) To skupina(1)
                If CStr(rada(sloupechodnota, i)) <> "" Then hodnoty.Add(rada(sloupechodnota, i))
            Next
            If hodnoty.Count = 0 Then Continue For
            Dim p90 As Double = kvantil(hodnoty, 90)
            For l = 0 To UBound(jaklimit, 2)
                If jaklimit(0, l) <> rada(sloupecuk, skupina(0)) Then Continue For
                pridatRadek(vystup, statKONCP90, rada(sloupecid, skupina(0)), rada(sloupecuk, skupina(0)), "Celá řada", typobdR, p90,
                            jaklimit(1, l) & " " & jaklimit(2, l) & ": " & If(p90 <= jaklimit(2, l), "vyhovuje", "nevyhovuje"))
            Next
        Next
        If ClassIO.zapsatSoubor(vystup, vystupnisoubor(0), True, odd, "ALL", vystupnisoubor(1), vystupnisoubor(2)) = -1 Then Err.Raise(75)
    End Sub

    ' pomocné funkce statistik

    Private Sub pridatStat(ByVal stat As Object, ByVal id As Object, ByVal tema As Object, ByVal gruk As Object, ByVal hodnota As Object)
        pridatRadek(stats, stat, id, tema, gruk, "Celá řada", typobdR, hodnota, "")
    End Sub

    ''' <summary>
    ''' Připojí k poli (sloupec, řádek) řádek s hodnotami sloupců.
    ''' </summary>
    Private Sub pridatRadek(ByRef pole(,) As Object, ByVal ParamArray hodnoty() As Object)
        Dim n As Integer = UBound(pole, 2) + 1
        ReDim Preserve pole(UBound(pole, 1), n)
        For i = 0 To UBound(hodnoty)
            pole(i, n) = hodnoty(i)
        Next
    End Sub

    ''' <summary>
    ''' Úseky seřazeného pole se stejnými hodnotami sloupců: {první, poslední řádek}.
    ''' </summary>
    Private Function skupiny(ByVal pole As Object, ByVal ParamArray sloupce() As Integer) As List(Of Integer())
        Dim vysledek As New List(Of Integer())
        Dim zac As Integer = 0
        For kon = 0 To UBound(pole, 2)
            Dim stejne As Boolean = kon < UBound(pole, 2)
            For Each s In sloupce
                If stejne AndAlso pole(s, kon + 1) <> pole(s, kon) Then stejne = False
            Next
            If stejne Then Continue For
            vysledek.Add({zac, kon})
            zac = kon + 1
        Next
        Return vysledek
    End Function

    ''' <summary>
    ''' Skupiny řádků profilů v poli prfvscas seřazeném podle profilu a kroku.
    ''' </summary>
    Private Function skupinyProfilu() As List(Of Integer())
        prfvscas = ClassArrays.raditPole2d(prfvscas, "0;1;2;3;4", "C;N;N;N;N", "A;A;A;A;A", LblUkN)
        Return skupiny(prfvscas, 0)
    End Function

    ''' <summary>
    ''' Vyplněné hodnoty sloupce v řádcích skupiny pole prfvscas, v pořadí kroků.
    ''' </summary>
    Private Function hodnotyRady(ByVal skupina() As Integer, ByVal sloupec As Integer) As List(Of Double)
        Dim rada As New List(Of Double)
        For i = skupina(0) To skupina(1)
            If CStr(prfvscas(sloupec, i)) <> "" Then rada.Add(prfvscas(sloupec, i))
        Next
        Return rada
    End Function

    ''' <summary>
    ''' Součet, nejmenší a největší hodnota neprázdné řady.
    ''' </summary>
    Private Function souhrn(ByVal rada As List(Of Double)) As Double()
        Dim vysledek() As Double = {0, rada(0), rada(0)}
        For Each h In rada
            vysledek(0) += h
            If h < vysledek(1) Then vysledek(1) = h
            If h > vysledek(2) Then vysledek(2) = h
        Next
        Return vysledek
    End Function

    ''' <summary>
    ''' Kroky řady, ve kterých je hodnota v pásmu stav: 1 nejvýše 0, 2 aspoň zo, 0 mezi nimi.
    ''' </summary>
    Private Function vPasmu(ByVal rada As List(Of Double), ByVal zo As Double, ByVal stav As Integer) As List(Of Boolean)
        Dim kroky As New List(Of Boolean)
        For Each z In rada
            kroky.Add(If(z <= 0, 1, If(z >= zo, 2, 0)) = stav)
        Next
        Return kroky
    End Function

    ''' <summary>
    ''' Počet kroků s podmínkou, počet jejich souvislých úseků a délka nejdelšího z nich.
    ''' </summary>
    Private Function useky(ByVal kroky As List(Of Boolean)) As Integer()
        Dim pocet, pocetuseku, delka, nejdelsi As Integer
        For Each krokplati In kroky
            If krokplati Then
                pocet += 1
                delka += 1
                If delka = 1 Then pocetuseku += 1
                If delka > nejdelsi Then nejdelsi = delka
            Else
                delka = 0
            End If
        Next
        Return {pocet, pocetuseku, nejdelsi}
    End Function

    Private Function kvantil(ByVal hodnoty As List(Of Double), ByVal procento As Integer) As Double
        Dim serazene As New List(Of Double)(hodnoty)
        serazene.Sort()
        Dim pole(0, serazene.Count - 1) As Object
        For i = 0 To serazene.Count - 1
            pole(0, i) = serazene(i)
        Next
        Return percentil(procento, serazene.Count, pole, 0, serazene.Count - 1)
    End Function

End Class
