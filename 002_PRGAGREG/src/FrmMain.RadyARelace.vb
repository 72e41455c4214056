Imports DLLTOOLS

Partial Public Class FrmMain

    ' *************************************************************************************************
    ' PŘIŘAZENÍ PRŮTOKOVÝCH ŘAD (Y, F, U, V) A JEJICH PŘEVOD DO TABULKY ŘAD (Q)
    ' *************************************************************************************************
    '
    ' Profily průtokových řad (qm) jsou profily, které mají řadu v RADA_QM a nemají ji jen převedenou
    ' (prfqmpR). Koeficient analogie je poměr plochy povodí (P, PLO_HLGPX) nebo Qa (Q, PRFJEV_HLG)
    ' profilu a profilu řady; vybere se profil řady s relativně (R, |ln k|) nebo absolutně (A, |k - 1|)
    ' nejbližším koeficientem, nebo s nejmenším rozdílem ploch/Qa (X).
    Private Function charakteristika(ByVal p As Integer) As Object
        Dim hodnota As Object = prfjev(22, p)
        If paramqkf = "Q" Then
            Dim h = radekTabulky(prfjevhlg, prfjev(0, p))
            hodnota = If(h > -1, prfjevhlg(3, h), Nothing)
        End If
        If ClassPrg.jeCislo(hodnota) AndAlso hodnota > 0 Then Return CDbl(hodnota)
        Return Nothing
    End Function

    Private Function vybratRadu(ByVal hodnota As Double, ByVal profilyqm As List(Of Integer)) As Object()
        Dim vyber As Object() = Nothing, nejlepsi As Double = Double.MaxValue
        For Each q In profilyqm
            Dim hq = charakteristika(q)
            If hq Is Nothing Then Continue For
            Dim kf As Double = hodnota / hq
            Dim kriterium As Double = If(paramqzpusob = "A", Math.Abs(kf - 1), If(paramqzpusob = "X", Math.Abs(hodnota - hq), Math.Abs(Math.Log(kf))))
            If kriterium < nejlepsi Then
                nejlepsi = kriterium
                vyber = {prfjev(0, q), Math.Round(kf, 4)}
            End If
        Next
        Return vyber
    End Function

    Private Sub prutokoveRady()
        nacist(prfjev, souborprfjev, "PRF_JEV")
        nacist(radaqm, souborradaqm, "RADA_QM")
        If paramq = "Q" Then
            prevestNaRady()
            Exit Sub
        End If
        If paramqkf = "Q" Then nacist(prfjevhlg, souborprfjevhlg, "PRFJEV_HLG")
        Dim rady As New HashSet(Of String)
        For i = 0 To UBound(radaqm, 2)
            rady.Add(radaqm(0, i) & "")
        Next
        Dim profilyqm As New List(Of Integer)
        For p = 0 To UBound(prfjev, 2)
            If rady.Contains(prfjev(0, p) & "") And prfjev(26, p) & "" <> prfqmpR Then profilyqm.Add(p)
        Next
        If paramq = "U" Or paramq = "V" Then
            nacist(utok, souborutok, "UTOK")
            For r = 0 To UBound(utok, 2)
                If paramq = "V" And utok(15, r) & "" <> "" Then Continue For
                Dim vyber = If(ClassPrg.jeCislo(utok(13, r)) AndAlso utok(13, r) > 0, vybratRadu(utok(13, r), profilyqm), Nothing)
                utok(15, r) = If(vyber Is Nothing, "", vyber(0))
                utok(16, r) = If(vyber Is Nothing, "", vyber(1))
                utok(17, r) = If(vyber Is Nothing, typqmprN, typqmprR)
                If vyber Is Nothing Then upozorneni("úseku " & utok(2, r) & " nelze přiřadit průtokovou řadu (chybí plocha povodí)!")
            Next
            zmenit("UTOK")
            Exit Sub
        End If
        For p = 0 To UBound(prfjev, 2)
            Dim jeqm = profilyqm.Contains(p)
            If paramq = "Y" And Not jeqm And prfjev(13, p) & "" <> dvsS Then Continue For
            If paramq = "F" And (prfjev(24, p) & "" <> "" And ClassPrg.jeCislo(prfjev(25, p)) Or prfjev(26, p) & "" = prfqmpR) Then Continue For
            If jeqm Then
                prfjev(24, p) = prfjev(0, p)
                prfjev(25, p) = 1
                prfjev(26, p) = prfqmpP
                Continue For
            End If
            Dim hodnota = charakteristika(p)
            If hodnota Is Nothing Then
                upozorneni("profilu " & prfjev(0, p) & " nelze přiřadit průtokovou řadu (chybí " & If(paramqkf = "Q", "Qa", "plocha povodí") & ")!")
                Continue For
            End If
            If paramq = "F" And prfjev(24, p) & "" <> "" Then
                ' zadaný profil řady, dopočte se koeficient analogie
                Dim q = radekTabulky(prfjev, prfjev(24, p))
                Dim hq = If(q > -1, charakteristika(q), Nothing)
                If hq Is Nothing Then
                    upozorneni("profil řady " & prfjev(24, p) & " profilu " & prfjev(0, p) & " nemá údaj pro koeficient analogie!")
                Else
                    prfjev(25, p) = Math.Round(hodnota / hq, 4)
                    prfjev(26, p) = prfqmpG
                End If
                Continue For
            End If
            Dim vyber = vybratRadu(hodnota, profilyqm)
            If vyber Is Nothing Then
                upozorneni("profilu " & prfjev(0, p) & " nelze přiřadit průtokovou řadu (žádný profil řady s údajem pro koeficient analogie)!")
                Continue For
            End If
            prfjev(24, p) = vyber(0)
            prfjev(25, p) = vyber(1)
            prfjev(26, p) = prfqmpC
        Next
        zmenit("PRF_JEV")
    End Sub

    ''' <summary>
    ''' Q: profil s přiřazenou cizí řadou dostane v RADA_QM vlastní řadu (řada profilu řady krát
    ''' koeficient analogie) a přiřazení převedené na ni.
    ''' </summary>
    Private Sub prevestNaRady()
        Dim nove As New List(Of Object())
        Dim prevedene As New HashSet(Of String)
        For p = 0 To UBound(prfjev, 2)
            If prfjev(24, p) & "" = "" OrElse Not ClassPrg.jeCislo(prfjev(25, p)) OrElse prfjev(24, p) & "" = prfjev(0, p) & "" OrElse prfjev(26, p) & "" = prfqmpP OrElse prfjev(26, p) & "" = prfqmpR Then Continue For
            Dim pocet = 0
            For i = 0 To UBound(radaqm, 2)
                If radaqm(0, i) & "" <> prfjev(24, p) & "" Then Continue For
                nove.Add({prfjev(0, p), radaqm(1, i), radaqm(2, i), If(ClassPrg.jeCislo(radaqm(3, i)), Math.Round(radaqm(3, i) * prfjev(25, p), 4), radaqm(3, i))})
                pocet += 1
            Next
            If pocet = 0 Then
                upozorneni("profil řady " & prfjev(24, p) & " profilu " & prfjev(0, p) & " nemá řadu v RADA_QM!")
                Continue For
            End If
            prevedene.Add(prfjev(0, p) & "")
            prfjev(24, p) = prfjev(0, p)
            prfjev(25, p) = 1
            prfjev(26, p) = prfqmpR
        Next
        Dim radky As New List(Of Object())
        For i = 0 To UBound(radaqm, 2)
            If prevedene.Contains(radaqm(0, i) & "") Then Continue For
            radky.Add({radaqm(0, i), radaqm(1, i), radaqm(2, i), radaqm(3, i)})
        Next
        radky.AddRange(nove)
        radaqm = poleRadku(radky, 3)
        zmenit("RADA_QM")
        zmenit("PRF_JEV")
    End Sub

    ' *************************************************************************************************
    ' PROFILY V SÍTI: ODSTRANĚNÍ PROFILŮ MIMO OBLAST, POŘADÍ, RELACE, VZDÁLENOSTI, MÍSTA VYMEZENÍ ÚZEMÍ
    ' *************************************************************************************************

    ''' <summary>
    ''' Odstraní profily, jejichž úsek není v UTOK; Q ponechá ty, které jsou profilem průtokové řady
    ''' ponechaného profilu nebo úseku.
    ''' </summary>
    Private Sub odstranitProfily()
        nacist(prfjev, souborprfjev, "PRF_JEV")
        nacist(utok, souborutok, "UTOK")
        Dim useky As New HashSet(Of String), odkazy As New HashSet(Of String)
        For r = 0 To UBound(utok, 2)
            useky.Add(utok(2, r) & "")
            odkazy.Add(utok(15, r) & "")
        Next
        If paramprftrim = "Q" Then
            For p = 0 To UBound(prfjev, 2)
                If useky.Contains(prfjev(6, p) & "") Then odkazy.Add(prfjev(24, p) & "")
            Next
        End If
        Dim radky As New List(Of Object())
        For p = 0 To UBound(prfjev, 2)
            If Not (useky.Contains(prfjev(6, p) & "") Or (paramprftrim = "Q" And odkazy.Contains(prfjev(0, p) & ""))) Then Continue For
            Dim radek(UBound(prfjev, 1)) As Object
            For c = 0 To UBound(prfjev, 1)
                radek(c) = prfjev(c, p)
            Next
            radky.Add(radek)
        Next
        logtext = ClassProgress.zpracProgress(startproc, ProgressUk.Value, "odstraněno profilů mimo oblast: " & UBound(prfjev, 2) + 1 - radky.Count, Nothing, Nothing, Nothing, souborlog, starttime, prgname)
        prfjev = poleRadku(radky, UBound(prfjev, 1))
        zmenit("PRF_JEV")
    End Sub

    ''' <summary>
    ''' POR_RES: pořadí profilů v síti podle počtu profilů nad nimi (profil je vždy za všemi profily
    ''' nad sebou), při shodě podle pořadí v tabulce.
    ''' </summary>
    Private Sub poradiProfilu()
        nacistSit()
        Dim np = UBound(prfjev, 2)
        Dim nad(np) As Integer
        For s = 0 To np
            For Each q In poToku(s)
                nad(q) += 1
            Next
        Next
        Dim poradi(1, np) As Object
        For p = 0 To np
            poradi(0, p) = nad(p)
            poradi(1, p) = p
        Next
        poradi = ClassArrays.raditPole2d(poradi, "0;1", "N;N", "A;A", LblUkN)
        Dim n = 0
        For k = 0 To np
            Dim p As Integer = poradi(1, k)
            If prfzaver(p) >= 0 Then n += 1
            prfjev(14, p) = If(prfzaver(p) >= 0, Format(n, "00000"), "")
        Next
        zmenit("PRF_JEV")
    End Sub

    ''' <summary>
    ''' Relace po toku: PRFJEVN_ID další profil, PRFVSN_ID další profil soustavy, NADRN_ID další nádrž
    ''' (NADRZ.PRFVS_ID), POC_NAD počet nádrží nad profilem, PRFVS_ID profilu mimo soustavu = profil
    ''' soustavy, do jehož mezipovodí patří. PRFJEV_REL: řádky NJ, NS, NX (nejbližší po toku) a HX
    ''' (nádrž nad profilem) znovu, ostatní (např. převody PRE) zůstanou.
    ''' </summary>
    Private Sub relaceProfilu()
        nacistSit()
        nacist(nadrz, soubornadrz, "NADRZ", False)
        nacist(prfjevrel, souborprfjevrel, "PRFJEV_REL", False)
        Dim np = UBound(prfjev, 2)
        Dim nadrze As New Dictionary(Of Integer, String)
        For nd = 0 To UBound(nadrz, 2)
            If prfidx.ContainsKey(nadrz(2, nd) & "") AndAlso Not nadrze.ContainsKey(prfidx(nadrz(2, nd))) Then nadrze.Add(prfidx(nadrz(2, nd)), nadrz(0, nd) & "")
        Next
        Dim radky As New List(Of Object())
        For i = 0 To UBound(prfjevrel, 2)
            Dim typ = prfjevrel(2, i) & ""
            If typ <> typrelNJ And typ <> typrelNS And typ <> typrelNX And typ <> typrelHX Then radky.Add({prfjevrel(0, i), prfjevrel(1, i), prfjevrel(2, i), prfjevrel(3, i)})
        Next
        Dim pocnad(np) As Integer
        For p = 0 To np
            Dim n = prfdolni(p), s = profilPoToku(prfdolni(p), dvsS), dolni = poToku(p)
            Dim x = -1
            For Each q In dolni
                If x = -1 AndAlso nadrze.ContainsKey(q) Then x = q
            Next
            prfjev(29, p) = If(n > -1, prfjev(0, n), "")
            If prfjev(13, p) & "" <> dvsS Then prfjev(1, p) = If(s > -1, prfjev(1, s), "")
            prfjev(30, p) = If(s > -1, prfjev(1, s), "")
            prfjev(31, p) = If(x > -1, nadrze(x), "")
            If n > -1 Then radky.Add({prfjev(0, p), prfjev(0, n), typrelNJ, ""})
            If s > -1 Then radky.Add({prfjev(0, p), prfjev(0, s), typrelNS, ""})
            If x > -1 Then radky.Add({prfjev(0, p), prfjev(0, x), typrelNX, ""})
            If nadrze.ContainsKey(p) Then
                For Each q In dolni
                    pocnad(q) += 1
                    radky.Add({prfjev(0, q), prfjev(0, p), typrelHX, ""})
                Next
            End If
        Next
        For p = 0 To np
            prfjev(32, p) = pocnad(p)
        Next
        prfjevrel = poleRadku(radky, 3)
        If Not nactene.Contains("PRFJEV_REL") Then nactene.Add("PRFJEV_REL")
        zmenit("PRFJEV_REL")
        zmenit("PRF_JEV")
    End Sub

    ''' <summary>
    ''' Vzdálenost v km po toku k dalšímu profilu a k dalšímu profilu soustavy.
    ''' </summary>
    Private Sub vzdalenostiProfilu()
        nacistSit()
        For p = 0 To UBound(prfjev, 2)
            Dim n = prfdolni(p), s = profilPoToku(prfdolni(p), dvsS)
            prfjev(33, p) = If(n > -1, Math.Round(prfzaver(p) - prfzaver(n), 3), "")
            prfjev(34, p) = If(s > -1, Math.Round(prfzaver(p) - prfzaver(s), 3), "")
        Next
        zmenit("PRF_JEV")
    End Sub

    ''' <summary>
    ''' VYMEZ_UZ: horní místo (vymezuzH) na úseku, do kterého v síti nic neústí a který není pramenný
    ''' (voda do území přitéká zvenčí), s prvním profilem na něm nebo pod ním; dolní místo (vymezuzD)
    ''' na úseku v závěru sítě s jeho posledním profilem.
    ''' </summary>
    Private Sub mistaVymezeni()
        nacistSit()
        Dim radky As New List(Of Object())
        For r = 0 To UBound(utok, 2)
            If utokpritoky(r).Count = 0 And utok(3, r) & "" = anoneNe Then
                Dim p = prvniProfil(r, 0)
                radky.Add({vymezuzH & "_" & utok(2, r), If(p > -1, prfjev(0, p), ""), utok(2, r), vymezuzH})
            End If
            If utokdolni(r) = -1 And ClassPrg.jeCislo(utok(4, r)) Then
                Dim p = If(prfnauseku.ContainsKey(r), prfnauseku(r)(prfnauseku(r).Count - 1), -1)
                radky.Add({vymezuzD & "_" & utok(2, r), If(p > -1, prfjev(0, p), ""), utok(2, r), vymezuzD})
            End If
        Next
        vymezuz = poleRadku(radky, 3)
        If Not nactene.Contains("VYMEZ_UZ") Then nactene.Add("VYMEZ_UZ")
        zmenit("VYMEZ_UZ")
    End Sub

End Class
