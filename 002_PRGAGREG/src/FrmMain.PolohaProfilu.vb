Imports DLLTOOLS

Partial Public Class FrmMain

    ' *************************************************************************************************
    ' POLOHA PROFILŮ: ZE SOUŘADNIC (Y, F), MEZI JEMNOU A HRUBOU STRUKTUROU (H, I, J, K), ŘÍČNÍ KM,
    ' SOUŘADNICE Z POLOHY (P, R), NADMOŘSKÉ VÝŠKY
    ' *************************************************************************************************

    ''' <summary>
    ''' Rozšířená lokalizace: úsek musí odpovídat části názvu toku (T), id toku (I) nebo id HLGP (H)
    ''' profilu, pokud je profil má vyplněné.
    ''' </summary>
    Private Function vyhovujeRozsirene(ByVal p As Integer, ByVal r As Integer) As Boolean
        If paramxyopt = "T" Then Return prfjev(4, p) & "" = "" OrElse InStr(utok(1, r) & "", prfjev(4, p), CompareMethod.Text) > 0
        If paramxyopt = "I" Then Return prfjev(3, p) & "" = "" OrElse utok(0, r) & "" = prfjev(3, p) & ""
        If paramxyopt = "H" Then Return prfjev(5, p) & "" = "" OrElse utok(21, r) & "" = prfjev(5, p) & ""
        Return True
    End Function

    Private Sub polohaZeSouradnic()
        nacist(prfjev, souborprfjev, "PRF_JEV")
        nacist(utok, souborutok, "UTOK")
        nacistGeometrii()
        For p = 0 To UBound(prfjev, 2)
            If (paramxy = "F" And prfjev(6, p) & "" <> "") OrElse Not (ClassPrg.jeCislo(prfjev(11, p)) And ClassPrg.jeCislo(prfjev(12, p))) Then Continue For
            Dim nalez = najitUsek(prfjev(11, p), prfjev(12, p), paramxybuffer, p)
            If nalez Is Nothing Then
                upozorneni("profil " & prfjev(0, p) & " leží dál než " & paramxybuffer & " m od úseků toků, jeho poloha se neurčí!")
                Continue For
            End If
            Dim r0 = nalez(0)
            prfjev(6, p) = utok(2, r0)
            prfjev(7, p) = Math.Round(nalez(1), 6)
            prfjev(9, p) = Math.Round(nalez(2), 3)
            ' údaj kontrolovaný rozšířenou lokalizací zůstane profilu zachován
            If paramxyopt <> "I" Then prfjev(3, p) = utok(0, r0)
            If paramxyopt <> "T" Then prfjev(4, p) = utok(1, r0)
            If paramxyopt <> "H" Then prfjev(5, p) = utok(21, r0)
            If p Mod 100 = 0 Then LblUkN.Text = p
            If ukoncit Then Exit Sub
        Next
        zmenit("PRF_JEV")
    End Sub

    ''' <summary>
    ''' Poloha v druhé struktuře podle PREVOD (UTOK_ID, UTOKID_JH, úseky poloh CISPOL_OD-DO na hrubém a
    ''' CISPOLJH_OD-DO na jemném úseku): {úsek, poloha} nebo Nothing.
    ''' </summary>
    Private Function prevest(ByVal id As Object, ByVal cis As Double, ByVal zjemne As Boolean) As Object()
        Dim zdroj = If(zjemne, 1, 0), zod = If(zjemne, 4, 2), cod = If(zjemne, 2, 4)
        For i = 0 To UBound(prevod, 2)
            If prevod(zdroj, i) & "" <> id & "" OrElse Not (ClassPrg.jeCislo(prevod(zod, i)) And ClassPrg.jeCislo(prevod(zod + 1, i)) And ClassPrg.jeCislo(prevod(cod, i)) And ClassPrg.jeCislo(prevod(cod + 1, i))) Then Continue For
            Dim od As Double = prevod(zod, i), po As Double = prevod(zod + 1, i)
            If cis < Math.Min(od, po) - 0.000001 Or cis > Math.Max(od, po) + 0.000001 Then Continue For
            Dim t As Double = If(po <> od, (cis - od) / (po - od), 0)
            Return {prevod(1 - zdroj, i), Math.Round(prevod(cod, i) + t * (prevod(cod + 1, i) - prevod(cod, i)), 6)}
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' H/J: poloha všech profilů z jemné struktury (UTOK_JH) na hrubou (UTOK) nebo naopak do sloupců
    ''' _JH, I/K jen profilům s nevyplněnou polohou _JH. AI určí směr u každého profilu podle tabulky,
    ''' ve které je jeho úsek, a profilu s polohou jen v _JH ji převede do hlavní polohy. PR přepíše
    ''' vstupní polohu vypočtenou a dosavadní přesune do _JH; UT (I/K) přitom doplní hlavní polohu
    ''' i profilům, které už polohu _JH mají.
    ''' </summary>
    Private Sub polohaPrevod()
        nacist(prfjev, souborprfjev, "PRF_JEV")
        nacist(prevod, souborprevod, "PREVOD")
        Dim jemna = If(souborutokjh(3), "UTOK_JH"), hruba = If(souborutok(3), "UTOK")
        Dim idjemne As New HashSet(Of String), idhrube As New HashSet(Of String)
        If paramxyoptai = "Y" Then
            nacist(utok, souborutok, "UTOK")
            nacist(utokjh, souborutokjh, "UTOK_JH")
            For r = 0 To UBound(utokjh, 2)
                idjemne.Add(utokjh(2, r) & "")
            Next
            For r = 0 To UBound(utok, 2)
                idhrube.Add(utok(2, r) & "")
            Next
        End If
        Dim jenNevyplnene = paramxy = "I" Or paramxy = "K"
        For p = 0 To UBound(prfjev, 2)
            Dim zhlavni = prfjev(6, p) & "" <> ""
            If Not zhlavni And Not (paramxyoptai = "Y" And prfjev(15, p) & "" <> "") Then Continue For
            If zhlavni And jenNevyplnene And prfjev(15, p) & "" <> "" Then Continue For
            Dim id = If(zhlavni, prfjev(6, p), prfjev(15, p)), cis = If(zhlavni, prfjev(7, p), prfjev(16, p))
            If Not ClassPrg.jeCislo(cis) Then Continue For
            Dim zjemne = paramxy = "H" Or paramxy = "I"
            If paramxyoptai = "Y" And idjemne.Contains(id & "") Then zjemne = True
            If paramxyoptai = "Y" And Not idjemne.Contains(id & "") And idhrube.Contains(id & "") Then zjemne = False
            Dim cil = prevest(id, cis, zjemne)
            If cil Is Nothing Then
                upozorneni("poloha profilu " & prfjev(0, p) & " (" & id & ", " & cis & ") chybí v tabulce PREVOD, nepřevede se!")
                Continue For
            End If
            If Not zhlavni Then
                prfjev(6, p) = cil(0)
                prfjev(7, p) = cil(1)
            ElseIf paramxyoptpr = "Y" Then
                prfjev(15, p) = id
                prfjev(16, p) = cis
                prfjev(17, p) = prfjev(9, p)
                prfjev(18, p) = prfjev(10, p)
                prfjev(19, p) = If(zjemne, jemna, hruba)
                prfjev(6, p) = cil(0)
                prfjev(7, p) = cil(1)
            Else
                prfjev(15, p) = cil(0)
                prfjev(16, p) = cil(1)
                prfjev(17, p) = prfjev(9, p)
                prfjev(18, p) = prfjev(10, p)
                prfjev(19, p) = If(zjemne, hruba, jemna)
            End If
        Next
        If paramxyoptut = "Y" And paramxyoptpr = "Y" And jenNevyplnene Then
            For p = 0 To UBound(prfjev, 2)
                If prfjev(6, p) & "" <> "" Or prfjev(15, p) & "" = "" Then Continue For
                prfjev(6, p) = prfjev(15, p)
                prfjev(7, p) = prfjev(16, p)
                prfjev(9, p) = prfjev(17, p)
                prfjev(10, p) = prfjev(18, p)
            Next
        End If
        zmenit("PRF_JEV")
    End Sub

    ''' <summary>
    ''' Y/F: říční km a tok z polohy na úseku (F jen profilům bez km); R/S: poloha na úseku z km
    ''' a toku (S jen profilům bez úseku).
    ''' </summary>
    Private Sub kmPolohy()
        nacistSit()
        For p = 0 To UBound(prfjev, 2)
            If paramkm = "Y" Or paramkm = "F" Then
                If (paramkm = "F" And ClassPrg.jeCislo(prfjev(8, p))) OrElse Not utokidx.ContainsKey(prfjev(6, p) & "") OrElse Not ClassPrg.jeCislo(prfjev(7, p)) Then Continue For
                Dim r = utokidx(prfjev(6, p))
                If Not ClassPrg.jeCislo(utok(4, r)) Then Continue For
                prfjev(8, p) = Math.Round(utok(4, r) - prfjev(7, p) * delkaUseku(r), 3)
                prfjev(3, p) = utok(0, r)
            Else
                If (paramkm = "S" And prfjev(6, p) & "" <> "") OrElse prfjev(3, p) & "" = "" OrElse Not ClassPrg.jeCislo(prfjev(8, p)) Then Continue For
                Dim km As Double = prfjev(8, p), nalezen = False
                For r = 0 To UBound(utok, 2)
                    If utok(0, r) & "" = prfjev(3, p) & "" AndAlso ClassPrg.jeCislo(utok(4, r)) AndAlso ClassPrg.jeCislo(utok(5, r)) AndAlso km >= utok(5, r) - 0.0005 AndAlso km <= utok(4, r) + 0.0005 Then
                        prfjev(6, p) = utok(2, r)
                        prfjev(7, p) = Math.Round(If(delkaUseku(r) > 0, Math.Max(0, Math.Min(1, (utok(4, r) - km) / delkaUseku(r))), 0), 6)
                        nalezen = True
                        Exit For
                    End If
                Next
                If Not nalezen Then upozorneni("km " & km & " profilu " & prfjev(0, p) & " neleží na žádném úseku toku " & prfjev(3, p) & "!")
            End If
        Next
        zmenit("PRF_JEV")
    End Sub

    Private Sub souradniceZPolohy()
        nacist(prfjev, souborprfjev, "PRF_JEV")
        nacistGeometrii()
        For p = 0 To UBound(prfjev, 2)
            If (paramxy = "R" And ClassPrg.jeCislo(prfjev(20, p))) OrElse prfjev(6, p) & "" = "" OrElse Not ClassPrg.jeCislo(prfjev(7, p)) Then Continue For
            Dim bod = bodNaUseku(prfjev(6, p), prfjev(7, p))
            If bod Is Nothing Then
                upozorneni("úsek " & prfjev(6, p) & " profilu " & prfjev(0, p) & " nemá geometrii, souřadnice se neurčí!")
                Continue For
            End If
            prfjev(20, p) = Math.Round(bod(0), 3)
            prfjev(21, p) = Math.Round(bod(1), 3)
            If paramxyoptpr = "Y" Then
                prfjev(11, p) = prfjev(20, p)
                prfjev(12, p) = prfjev(21, p)
                prfjev(9, p) = 0
            End If
        Next
        zmenit("PRF_JEV")
    End Sub

    Private Function kotaBodu(ByVal bod() As Double) As Object
        If bod Is Nothing Then Return Nothing
        Dim nejblizsi As Object = Nothing, vzd As Double = Double.MaxValue
        For i = 0 To UBound(kota, 2)
            If Not (ClassPrg.jeCislo(kota(1, i)) And ClassPrg.jeCislo(kota(2, i)) And ClassPrg.jeCislo(kota(3, i))) Then Continue For
            Dim d As Double = vzdalenost(bod(0), bod(1), kota(1, i), kota(2, i))
            If d < vzd Then
                vzd = d
                nejblizsi = kota(3, i)
            End If
        Next
        Return nejblizsi
    End Function

    ''' <summary>
    ''' Nadmořská výška nejbližšího výškového bodu (KOTA): Y všem profilům, F profilům bez výšky, U
    ''' styčníkům úseků se sklonem úseku v promile (m na km délky úseku).
    ''' </summary>
    Private Sub kotyProfilu()
        If Not TypeOf souborkota Is Object() Then souborkota = New Object(3) {}
        nacist(kota, souborkota, "KOTA")
        If paramprfkota = "U" Then
            nacist(utok, souborutok, "UTOK")
            Dim geometrie = TypeOf souborutokmif Is Object() AndAlso System.IO.File.Exists(souborutokmif(0))
            If geometrie Then nacistGeometrii()
            For r = 0 To UBound(utok, 2)
                Dim horni() As Double = Nothing, dolni() As Double = Nothing
                If geometrie Then
                    horni = bodNaUseku(utok(2, r) & "", 0)
                    dolni = bodNaUseku(utok(2, r) & "", 1)
                End If
                If horni Is Nothing And ClassPrg.jeCislo(utok(6, r)) And ClassPrg.jeCislo(utok(7, r)) And ClassPrg.jeCislo(utok(8, r)) And ClassPrg.jeCislo(utok(9, r)) Then
                    horni = {utok(6, r), utok(7, r)}
                    dolni = {utok(8, r), utok(9, r)}
                End If
                If horni Is Nothing Then
                    upozorneni("úsek " & utok(2, r) & " nemá geometrii ani souřadnice styčníků, výšky se neurčí!")
                    Continue For
                End If
                utok(10, r) = kotaBodu(horni)
                utok(11, r) = kotaBodu(dolni)
                Dim delka As Double = If(delkaUseku(r) > 0, delkaUseku(r), If(geometrie AndAlso utokgeom.ContainsKey(utok(2, r) & ""), utokmif(5, utokgeom(utok(2, r))(0)) / 1000, 0))
                If delka > 0 And ClassPrg.jeCislo(utok(10, r)) And ClassPrg.jeCislo(utok(11, r)) Then utok(12, r) = Math.Round((utok(10, r) - utok(11, r)) / delka, 3)
            Next
            zmenit("UTOK")
        Else
            nacist(prfjev, souborprfjev, "PRF_JEV")
            For p = 0 To UBound(prfjev, 2)
                If paramprfkota = "F" And ClassPrg.jeCislo(prfjev(10, p)) Then Continue For
                Dim vyska = kotaBodu(souradniceProfilu(p))
                If vyska IsNot Nothing Then prfjev(10, p) = vyska
            Next
            zmenit("PRF_JEV")
        End If
    End Sub

    ' *************************************************************************************************
    ' CELKOVÉ PLOCHY POVODÍ A DÉLKY TOKŮ (Y, F, X)
    ' *************************************************************************************************
    '
    ' Plocha HLGP se dělí mezi jeho úseky podle délky; úsek má v dolním styčníku svou plochu a plochy
    ' úseků, které do něj ústí, délka toku je nejdelší cesta od pramene. Profil na úseku dostane
    ' plochy úseků ústících nad ním a poměrnou část plochy úseku. X ponechá pramenným úsekům a jejich
    ' profilům zadané hodnoty a počítá s nimi dál.
    Private Sub plochyPovodi()
        nacistSit()
        nacist(hlgp, souborhlgp, "HLGP")
        Dim n = UBound(utok, 2)
        Dim delky As New Dictionary(Of String, Double), pocty As New Dictionary(Of String, Integer)
        For r = 0 To n
            Dim h = utok(21, r) & ""
            delky(h) = If(delky.ContainsKey(h), delky(h), 0) + delkaUseku(r)
            pocty(h) = If(pocty.ContainsKey(h), pocty(h), 0) + 1
        Next
        Dim vlastni(n) As Double, zbyva(n) As Integer
        For r = 0 To n
            zbyva(r) = utokpritoky(r).Count
            Dim ih = radekTabulky(hlgp, utok(21, r))
            If ih = -1 OrElse Not ClassPrg.jeCislo(hlgp(2, ih)) Then
                upozorneni("úsek " & utok(2, r) & " nemá hydrologické povodí s plochou (" & utok(21, r) & ")!")
            Else
                Dim h = utok(21, r) & ""
                vlastni(r) = hlgp(2, ih) * If(delky(h) > 0, delkaUseku(r) / delky(h), 1 / pocty(h))
            End If
        Next
        ' úseky po toku: úsek až po všech, které do něj ústí
        Dim plo(n) As Double, dlk(n) As Double
        Dim fronta As New Queue(Of Integer)
        For r = 0 To n
            If zbyva(r) = 0 Then fronta.Enqueue(r)
        Next
        Do While fronta.Count > 0
            Dim r = fronta.Dequeue()
            If paramkm2 = "X" AndAlso utok(3, r) & "" = anoneAno AndAlso ClassPrg.jeCislo(utok(13, r)) AndAlso ClassPrg.jeCislo(utok(14, r)) Then
                plo(r) = utok(13, r)
                dlk(r) = utok(14, r)
            Else
                Dim povodi = povodiVPoloze(r, 1, vlastni, plo, dlk)
                plo(r) = povodi(0)
                dlk(r) = povodi(1)
            End If
            If utokdolni(r) > -1 Then
                zbyva(utokdolni(r)) -= 1
                If zbyva(utokdolni(r)) = 0 Then fronta.Enqueue(utokdolni(r))
            End If
        Loop
        For r = 0 To n
            If paramkm2 = "X" And utok(3, r) & "" = anoneAno Then Continue For
            If paramkm2 <> "F" Or Not ClassPrg.jeCislo(utok(13, r)) Then utok(13, r) = Math.Round(plo(r), 3)
            If paramkm2 <> "F" Or Not ClassPrg.jeCislo(utok(14, r)) Then utok(14, r) = Math.Round(dlk(r), 3)
        Next
        For p = 0 To UBound(prfjev, 2)
            If Not utokidx.ContainsKey(prfjev(6, p) & "") OrElse Not ClassPrg.jeCislo(prfjev(7, p)) Then Continue For
            Dim r = utokidx(prfjev(6, p))
            Dim c As Double = prfjev(7, p)
            If paramkm2 = "X" And utok(3, r) & "" = anoneAno Then Continue For
            Dim povodi = povodiVPoloze(r, c, vlastni, plo, dlk)
            If paramkm2 <> "F" Or Not ClassPrg.jeCislo(prfjev(22, p)) Then prfjev(22, p) = Math.Round(povodi(0), 3)
            If paramkm2 <> "F" Or Not ClassPrg.jeCislo(prfjev(23, p)) Then prfjev(23, p) = Math.Round(povodi(1), 3)
        Next
        zmenit("UTOK")
        zmenit("PRF_JEV")
    End Sub

    ''' <summary>
    ''' Plocha povodí a délka toku v poloze c úseku r (1 = dolní styčník) z ploch plo a délek dlk
    ''' úseků, které do něj ústí nad polohou: {plocha, délka}.
    ''' </summary>
    Private Function povodiVPoloze(ByVal r As Integer, ByVal c As Double, ByVal vlastni() As Double, ByVal plo() As Double, ByVal dlk() As Double) As Double()
        Dim plocha As Double = 0, delka As Double = c * delkaUseku(r), nad = 0
        For Each u In utokpritoky(r)
            If utokvtok(u) > c + 0.000001 Then Continue For
            plocha += plo(u)
            delka = Math.Max(delka, dlk(u) + (c - utokvtok(u)) * delkaUseku(r))
            nad += 1
        Next
        Return {plocha + c * vlastni(r), If(nad = 0, Math.Max(delka, 0), delka)}
    End Function

End Class
