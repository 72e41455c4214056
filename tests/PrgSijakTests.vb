Imports System.Globalization
Imports System.IO
Imports Xunit

''' <summary>
''' 003_PRGSIJAK: Simulace on small networks that the tests write (only the columns they need;
''' the program maps columns by name), in April 2021 (30 days, so 2,592 t at 1 m3/s is 1 mg/l).
''' </summary>
Public Class PrgSijakTests

    ''' <summary>The value of a column in the row of a profile that holds the other values (indicator, month).</summary>
    Private Shared Function hodnota(ByVal slozka As String, ByVal soubor As String, ByVal sloupec As String, ByVal profil As String, ByVal ParamArray dalsi() As String) As Double
        Dim radky() As String = File.ReadAllLines(Path.Combine(slozka, soubor))
        For r = 1 To UBound(radky)
            Dim pole() As String = radky(r).Split(";"c), shoda As Boolean = pole(0) = profil
            For Each h In dalsi
                If Array.IndexOf(pole, h) = -1 Then shoda = False
            Next
            If shoda Then Return Double.Parse(pole(Array.IndexOf(radky(0).Split(";"c), sloupec)), New CultureInfo("cs-CZ"))
        Next
        Throw New Exception(soubor & ": no row for " & profil & " " & String.Join(" ", dalsi))
    End Function

    ''' <summary>
    ''' A1 → A2 → A3 (rows out of flow order), one input at A1 and one at A2, no decay, April and
    ''' May (an input's path is taken in the first month as far as the furthest profile it reaches).
    ''' </summary>
    Private Shared Function sitBezOdbourani() As String
        Return PrgStatgTests.uloha("prf_jev.txt|PRFJEV_ID;UTOK_ID;TYP_PVS;PRFQM_ID;KF_ANLG;PRFJEVN_ID;DIST_PRFJEVN|A3;U1;S;Q;3;;|A1;U1;S;Q;1;A2;5|A2;U1;S;Q;4;A3;5",
                                   "uk_jak.txt|UKJAK_ID;JEDN|X;mg/l", "rada_qm.txt|PRFQM_ID;ROK;MESIC;Q|Q;2021;4;1|Q;2021;5;1",
                                   "jak_vst.txt|JAKVST_ID;PRFJEV_ID|V1;A1|V2;A2",
                                   "jakvst_dat.txt|JAKVST_ID;M04;M05;UKJAK_ID|V1;2,592;2,6784;X|V2;2,592;2,6784;X")
    End Function

    <Fact>
    Public Sub SimulaceCarriesInputsDownstreamToConcentrations()
        Dim slozka As String = sitBezOdbourani()
        spustit("PRGSIJAK", slozka, "N", "N", "N", "S", "N", "N", "Y", "N")
        Assert.False(File.Exists(Path.Combine(slozka, "uloha.err")))
        ' concentration = mass / (Q · 30 days · 86400 s) · 10^6
        Assert.Equal(1.0, hodnota(slozka, "prf_casj.txt", "LODTK", "A1"), 9)
        Assert.Equal(5.184 / 4 / 2.592, hodnota(slozka, "prf_casj.txt", "LODTK", "A2"), 9)
        Assert.Equal(5.184 / 3 / 2.592, hodnota(slozka, "prf_casj.txt", "LODTK", "A3"), 9)
        ' May has 31 days
        Assert.Equal(5.3568, hodnota(slozka, "prf_casj.txt", "LODTM", "A3", "5"), 9)
        Assert.Equal(1.0, hodnota(slozka, "prf_casj.txt", "LODTK", "A1", "5"), 9)
        ' the share of each input at the last profile, merged from the temporary files
        Assert.Equal(2.592 + 2.6784, hodnota(slozka, "prf_jv.txt", "LODT", "A3", "V1"), 9)
        Assert.Empty(Directory.GetFiles(slozka, "prfcasjv_tmp.*"))
    End Sub

    <Fact>
    Public Sub InputsAtTheProfileItselfApartFromThoseToIt()
        Dim slozka As String = sitBezOdbourani()
        spustit("PRGSIJAK", slozka, "N", "N", "N", "S", "N", "N", "N", "N")
        ' LVSTL: the input at A2 only; LVSTX: also the one from A1
        Assert.Equal(2.592, hodnota(slozka, "prf_casj.txt", "LVSTL", "A2"), 9)
        Assert.Equal(5.184, hodnota(slozka, "prf_casj.txt", "LVSTX", "A2"), 9)
        Assert.Equal(0.0, hodnota(slozka, "prf_casj.txt", "LVSTL", "A3"), 9)
    End Sub

    ''' <summary>
    ''' B1 → B2 (reservoir in the profile) → B3 (reservoir above the profile, R), 8,64 km at 0,1 m/s
    ''' (one day) from B1 to B2. A: reach R1 (k 0,5), reservoir VL (K 1, one year: half stays), at
    ''' B3 an input reduced by REDP (exp(-0,1·10)) and then by the R reservoir (half). B: reach ZL
    ''' (0,1 t/km), reservoir OE from the reservoir's own rows (ChkMtdjX; K1 = K2 = 1: half stays).
    ''' </summary>
    <Fact>
    Public Sub DecayInReachesReservoirsAndOfReducedInputs()
        Dim slozka As String = PrgStatgTests.uloha("prf_jev.txt|PRFJEV_ID;PRFVS_ID;UTOK_ID;TYP_PVS;PRFQM_ID;PRFJEVN_ID;DIST_PRFJEVN|B1;;U1;S;Q;B2;8,64|B2;N2;U1;S;Q;B3;0|B3;;U2;S;Q;;",
                                                   "utok.txt|UTOK_ID;V_UTOK|U1;0,1|U2;0,1", "uk_jak.txt|UKJAK_ID;JEDN|A;mg/l|B;mg/l",
                                                   "rada_qm.txt|PRFQM_ID;ROK;MESIC;Q|Q;2021;4;1", "jak_vst.txt|JAKVST_ID;PRFJEV_ID|V1;B1|V3;B3",
                                                   "jakvst_dat.txt|JAKVST_ID;M04;UKJAK_ID;KRED|V1;2;A;|V1;2;B;|V3;1;A;0,1", "sut_mtdj.txt|UKJAK_ID;MTD|A;R1|B;ZL",
                                                   "sutmtdj_kf.txt|KF;HODNOTA|R1K1;0,5|R1K2;0|R1K3;1|ZLMN;0,1", "sna_mtdj.txt|UKJAK_ID;MTD|A;VL|B;ZL",
                                                   "snamtdj_kf.txt|KF;HODNOTA|VLK1;1|ZLMN;0,5", "ut_mtdj.txt|UTOK_ID;UKJAK_ID;MTD;KF;HODNOTA",
                                                   "na_mtdj.txt|PRFJEV_ID;UKJAK_ID;MTD;KF;HODNOTA|B2;B;OE;OEK1;1|B2;B;OE;OEK2;1",
                                                   "nadrz.txt|PRFVS_ID;PRFJEV_ID|N2;B2|N9;B3", "na_zdrz.txt|PRFJEV_ID;M04|B2;365|B3;365",
                                                   "s_redp.txt|UTOK_ID;UKJAK_ID;REDP|U2;A;10")
        spustit("PRGSIJAK", slozka, "N", "N", "Y", "S", "N", "N", "N", "N")
        Assert.False(File.Exists(Path.Combine(slozka, "uloha.err")))
        Dim a As Double = 2 * Math.Exp(-0.5) / 2
        Assert.Equal(a, hodnota(slozka, "prf_casj.txt", "LODTM", "B2", "A"), 9)
        Assert.Equal(a + Math.Exp(-1) / 2, hodnota(slozka, "prf_casj.txt", "LODTM", "B3", "A"), 9)
        Assert.Equal((2 - 0.864) / 2, hodnota(slozka, "prf_casj.txt", "LODTM", "B2", "B"), 9)
        Assert.Equal((2 - 0.864) / 2, hodnota(slozka, "prf_casj.txt", "LODTM", "B3", "B"), 9)
    End Sub

    ''' <summary>
    ''' Started by hand (the test host passes fewer arguments than the program needs), FrmParams
    ''' comes up: its choice starts the run, and a close request answered "yes" stops it.
    ''' </summary>
    <Fact>
    Public Sub StartedByHandAndStoppedOnTheUsersRequest()
        Dim slozka As String = sitBezOdbourani()
        spustitRucne(New PRGSIJAK.FrmMain(), slozka, True, "ChkQV=N", "ChkMtdjX=N")
        Assert.Contains("ukončen na žádost uživatele", File.ReadAllText(Path.Combine(slozka, "uloha.err")))
        Assert.Contains("PRGSIJAK: Ukončení aplikace během výpočtu na žádost uživatele.", File.ReadAllText(Path.Combine(slozka, "uloha.log")))
    End Sub

End Class
