Imports System.IO
Imports Xunit

''' <summary>
''' 004_PRGSTATG run as the UI starts it (PrgSpusteni.spustit) on a task folder that the test
''' fills with only the columns the computation reads; the values expected are worked out by hand
''' from those tables and the code rows of the shipped prg.cfg (summer months 5 to 9).
''' </summary>
Public Class PrgStatgTests

    Private Shared ReadOnly nazvyVoleb() As String = {"ZBS", "ZBSP", "CPQ", "CPQQ", "HZP", "HKH", "PPH", "PPHN", "CRAM", "CRAMA", "OV", "PPOOV",
        "STATS", "STATY", "RQP", "JakVSJ", "JakCRJ", "JakPPJ", "JakCRJA", "JakVZO", "CRHN", "NOVN", "MVEL", "CRAMD", "GfUDat"}
    Private Const mesice As String = "M01;M02;M03;M04;M05;M06;M07;M08;M09;M10;M11;M12"

    ''' <summary>A task folder with the tables given as "file|line|line...".</summary>
    Friend Shared Function uloha(ParamArray tabulky() As String) As String
        Dim slozka As String = novaUloha()
        For Each tabulka In tabulky
            Dim radky() As String = tabulka.Split("|"c)
            File.WriteAllText(Path.Combine(slozka, radky(0)), String.Join(vbLf, radky, 1, radky.Length - 1) & vbLf)
        Next
        Return slozka
    End Function

    ''' <summary>
    ''' Runs PRGSTATG with the options named (NAME=value), every other one "N"; gives the text of
    ''' the error file, "" when there is none.
    ''' </summary>
    Friend Shared Function statistiky(slozka As String, ParamArray volby() As String) As String
        Dim hodnoty(nazvyVoleb.Length - 1) As String
        For i = 0 To UBound(hodnoty)
            hodnoty(i) = "N"
        Next
        For Each volba In volby
            hodnoty(Array.IndexOf(nazvyVoleb, volba.Split("="c)(0))) = volba.Split("="c)(1)
        Next
        spustit("PRGSTATG", slozka, hodnoty)
        Dim chyba As String = Path.Combine(slozka, "uloha.err")
        Return If(File.Exists(chyba), File.ReadAllText(chyba), "")
    End Function

    Friend Shared Function radky(slozka As String, soubor As String) As String()
        Return File.ReadAllLines(Path.Combine(slozka, soubor))
    End Function

    ''' <summary>
    ''' Reservoir R, months I and II of two years; curve level 100 + volume (thousand m3) / 100 up
    ''' to 105, then + 1 per 100; storage 0.2 + 0.5 mil. m3, by months 0.1/0.4 (I) and 0.3/- (II).
    ''' </summary>
    Private Shared Function nadrz() As String
        Return uloha("prfvs_cas.txt|PRFVS_ID;ROK;MESIC;QMNE;PRIT;ODTO;EVYR;OBJ;KOTA|R;2020;1;10;10;5;30;0,4;104|R;2020;2;12;10;12;50;0,3;103|R;2021;1;11;10;9;40;0,2;102|R;2021;2;13;10;14;20;0,1;101",
                     "nadrz.txt|PRFVS_ID;OBJ_SN;OBJ_ZO|R;0,2;0,5",
                     "na_char.txt|PRFVS_ID;KOTA;OBJEM;KOD_CHAR|R;100;0;|R;101;100;AS|R;105;500;AZ|R;110;1000;",
                     "na_stna.txt|PRFVS_ID;M01;M02|R;0,1;0,3", "na_zana.txt|PRFVS_ID;M01;M02|R;0,4;")
    End Function

    <Fact>
    Public Sub ExceedanceCurvesOfFlowsWithHydrologicalValues()
        ' A: 2 years, B: 3 years of flows month + 10 per year; B summer (V-IX) values 5..9, 15..19, 25..29
        Dim casy As New List(Of String) From {"prfvs_cas.txt", "PRFVS_ID;ROK;MESIC;QMNE"}
        For Each p In {"A", "B"}
            For r = 0 To If(p = "A", 1, 2)
                For m = 1 To 12
                    casy.Add(p & ";" & (2020 + r) & ";" & m & ";" & (m + 10 * r))
                Next
            Next
        Next
        Dim slozka As String = uloha(String.Join("|", casy), "prf_jev.txt|PRFJEV_ID;PRFVS_ID;TYP_PVS|JB;B;S", "prfjev_hlg.txt|PRFJEV_ID;QA|JB;12,5")
        Assert.Equal("", statistiky(slozka, "CPQ=Y", "CPQQ=Y"))
        Dim graf() As String = radky(slozka, "graf_prf.txt")
        ' level 95 % of the 15 summer values, between ranks 14 (6) and 15 (5): (i-0.3)/(n+0.4)
        Assert.Contains("PQ;B;L;MQP;95;95%;5,07;Q95%", graf)
        Assert.Contains("PQ;B;L;QA;95;95%;12,5;QA", graf)
        ' whole series of B (36 values 1..32), level 5 % between ranks 2 (31) and 3 (30)
        Assert.Contains("PQ;B;R;MQP;5;5%;30,88;Q5%", graf)
    End Sub

    <Fact>
    Public Sub HydrologicalValuesOfTheSystemProfileNotOfTheAggregationOne()
        ' after PRGAGREG the aggregation profile (A) carries the series' id too; 14 values for a curve
        Dim casy As String = "prfvs_cas.txt|PRFVS_ID;ROK;MESIC;QMNE"
        For r = 2001 To 2014
            casy &= "|B;" & r & ";1;1"
        Next
        Dim slozka As String = uloha(casy, "prf_jev.txt|PRFJEV_ID;PRFVS_ID;TYP_PVS|JA;B;A|JB;B;S", "prfjev_hlg.txt|PRFJEV_ID;QA;Q30D|JA;0,5;|JB;1,2;3,25")
        Assert.Equal("", statistiky(slozka, "CPQ=Y", "CPQQ=YNNNNNNNNNNNNY"))
        Dim graf() As String = radky(slozka, "graf_prf.txt")
        Assert.Contains("PQ;B;R;QA;50;50%;1,2;QA", graf)
        Assert.Contains("PQ;B;R;Q30D;50;50%;3,25;Q30D", graf)
    End Sub

    <Fact>
    Public Sub HistogramsOfFlowChangesAndLevelsWithMedian()
        Dim slozka As String = nadrz()
        Assert.Equal("", statistiky(slozka, "HZP=Y", "HKH=Y"))
        Dim graf() As String = radky(slozka, "graf_prf.txt")
        ' outflow against inflow: -50, +20, -10, +40 %
        Assert.Contains("HQDELTANA;R;R;MEDIAN;;;5;madián", graf)
        Assert.Contains("HQDELTANA;R;R;;25;1;8;-50 až -40", graf)
        Assert.Contains("HQDELTANA;R;R;;0;0;24;více než 110", graf)
        ' levels 101..104 between the dead storage (102) and the full storage (107) in 10 intervals
        Assert.Contains("HKOTANA;R;R;MEDIAN;;;102,5;madián", graf)
        Assert.Contains("HKOTANA;R;R;;50;2;1;102,000 až 102,500", graf)
        Assert.Equal(1 + 25 + 11, graf.Length)
    End Sub

    <Fact>
    Public Sub ProbabilityFieldOfLevelsWithMonthlyStorageLimits()
        Dim slozka As String = nadrz()
        Assert.Equal("", statistiky(slozka, "PPH=Y", "PPHN=M"))
        Dim graf() As String = radky(slozka, "graf_prf.txt")
        ' month I: storage 0.1 + 0.4 (NA_STNA, NA_ZANA), levels 104 and 102
        Assert.Contains("PKOTANA;R;R;AS;1;I;101;", graf)
        Assert.Contains("PKOTANA;R;R;AZ;1;I;105;", graf)
        Assert.Contains("PKOTANA;R;R;P20;1;I;104,6;", graf)
        Assert.Contains("PKOTANA;R;R;P60;1;I;103,6;", graf)
        ' month II: storage volume missing in NA_ZANA, taken from NADRZ: 0.3 + 0.5
        Assert.Contains("PKOTANA;R;R;AS;2;II;103;", graf)
        Assert.Contains("PKOTANA;R;R;AZ;2;II;108;", graf)

        ' seven Januaries, 1/7 each: the fourth (57 %) reaches no level, the fifth (71 %) gives P60
        ' between the fourth and the fifth (the start percentage is kept as a whole number: 57)
        slozka = uloha("prfvs_cas.txt|PRFVS_ID;ROK;MESIC;OBJ;KOTA|R;2014;1;0,7;107|R;2015;1;0,6;106|R;2016;1;0,5;105|R;2017;1;0,4;104|R;2018;1;0,3;103|R;2019;1;0,2;102|R;2020;1;0,1;101",
                       "nadrz.txt|PRFVS_ID;OBJ_SN;OBJ_ZO|R;0,2;0,5", "na_char.txt|PRFVS_ID")
        Assert.Equal("", statistiky(slozka, "PPH=Y", "PPHN=N"))
        graf = radky(slozka, "graf_prf.txt")
        Assert.Contains("PKOTANA;R;R;P60;1;I;103,792;", graf)
    End Sub

    <Fact>
    Public Sub TimeSeriesAndMonthlyReservoirGraphs()
        Dim slozka As String = nadrz()
        Assert.Equal("", statistiky(slozka, "CRAM=Y", "CRAMA=Y", "CRHN=Y", "NOVN=Y", "MVEL=Y", "CRAMD=Y"))
        Dim graf() As String = radky(slozka, "graf_prf.txt")
        Assert.Contains("CVS;R;R;QMNE;3;01.2021;11;", graf)
        Assert.Contains("CHN;R;R;KOTA;2;02.2020;103;", graf)
        Assert.Contains("CHN;R;R;HNAS;2;02.2020;101;", graf)
        Assert.Contains("CHN;R;R;HNAZ;2;02.2020;105;", graf)
        Assert.Contains("MZANA;R;R;MZASN;1;I;0,2;", graf)
        Assert.Contains("MZANA;R;R;MZASN;2;II;0,1;", graf)
        Assert.Contains("MVEL;R;R;MVELPRUM;1;I;35;", graf)
        Assert.Contains("MVEL;R;R;MVELMAX;2;II;50;", graf)
        ' 4 series values, 4 x 3 levels (no AO, AN), 2 minima, 2 x 3 productions
        Assert.Equal(1 + 4 + 12 + 2 + 6, graf.Length)
    End Sub

    <Fact>
    Public Sub NoMonthlyElectricityRowsForASeriesWithoutIt()
        ' an empty cell is no number (Mono's IsNumeric takes "" for one)
        Dim slozka As String = uloha("prfvs_cas.txt|PRFVS_ID;ROK;MESIC;EVYR|A;2020;1;|B;2020;1;5")
        Assert.Equal("", statistiky(slozka, "MVEL=Y"))
        Assert.Equal({"GRAF;ID;TYPOBD;GRUK;X;XPOPIS;Y;POPIS", "MVEL;B;R;MVELPRUM;1;I;5;", "MVEL;B;R;MVELMIN;1;I;5;", "MVEL;B;R;MVELMAX;1;I;5;"}, radky(slozka, "graf_prf.txt"))
    End Sub

    <Fact>
    Public Sub InfluenceOfWithdrawalsAndDischargesAlongTheStream()
        Dim slozka As String = uloha("prf_jev.txt|PRFJEV_ID;NAZ_PRF;TOK_ID;RICKM;TYP_PVS|J1;Horní;T1;10;S|J2;Dolní;T1;4;P",
                                     "prfjev_ag.txt|PRFJEV_ID;AGR;" & mesice & ";PRUM|J2;OVL;-1;-1;-1;-1;-1;-1;-1;-1;-1;-1;-1;-1;-1|J1;ODZ;5;5;5;5;5;5;5;5;5;5;5;5;5|J1;OVL;1;2;3;4;5;6;7;8;9;10;11;12;6,5")
        Assert.Equal("", statistiky(slozka, "OV=Y", "PPOOV=Y"))
        Dim graf() As String = radky(slozka, "graf_prf.txt")
        ' monthly values of the watched (S) profile only
        Assert.Contains("MAG;J1;R;OVP;3;III;3;", graf)
        Assert.Equal(1 + 12, graf.Length)
        Dim tok() As String = radky(slozka, "graf_tok.txt")
        Assert.Contains("FAG;T1;III;OVT;10;Horní;3;", tok)
        Assert.Contains("FAG;T1;R;OVT;10;Horní;6,5;", tok)
        ' summer mean of months V..IX
        Assert.Contains("FAG;T1;L;OVT;10;Horní;7;", tok)
        Assert.Contains("FAG;T1;L;OVT;4;Dolní;-1;", tok)
    End Sub

    <Fact>
    Public Sub QualityGraphsAndStatistics()
        ' POR_RES runs against the profile order
        Dim slozka As String = uloha("prf_jev.txt|PRFJEV_ID;NAZ_PRF;TOK_ID;RICKM;TYP_PVS;POR_RES|J1;Horní;T1;10;S;3|J2;Střední;T1;6;S;2|J3;Dolní;T1;2;S;1",
                                     "uk_jak.txt|UKJAK_ID;JEDN|U1;mg/l",
                                     "prf_casj.txt|PRFJEV_ID;ROK;MESIC;UKJAK_ID;LVSTX;LZTRX;LODTK|J3;2020;2;U1;1;0;8|J1;2020;1;U1;1;0,5;2|J1;2020;2;U1;3;0,7;4|J2;2020;1;U1;2;0,2;5|J2;2020;2;U1;4;0,4;6|J3;2020;1;U1;1;0;6",
                                     "rada_jak.txt|PRFJEV_ID;UKJAK_ID;ROK;HODNOTA|J1;U1;2020;6|J1;U1;2021;|J1;U1;2020;2", "jak_limit.txt|UKJAK_ID", "jak_poz.txt|PRFJEV_ID")
        Assert.Equal("", statistiky(slozka, "JakVSJ=Y", "JakCRJ=Y", "JakCRJA=NNNNNY", "JakPPJ=Y", "JakVZO=Y"))
        Assert.Contains("JCRJ;J1;U1;R;LODTK;2;2;4;koncentrace, mg/l", radky(slozka, "grafj_prf.txt"))
        Dim tok() As String = radky(slozka, "grafj_tok.txt")
        ' every profile, whatever its order of solution
        Assert.Contains("JPPJ;T1;U1;R;LODTK;10;Horní;3;průměrná koncentrace, mg/l", tok)
        Assert.Contains("JPPJ;T1;U1;I;LODTK;6;Střední;5;průměrná koncentrace, mg/l", tok)
        Assert.Contains("JPPJ;T1;U1;R;LODTK;2;Dolní;7;průměrná koncentrace, mg/l", tok)
        Assert.Contains("JVZO;T1;U1;R;LZTRX;10;Horní;0,6;průměrné odbourání látky, t/měs", tok)
        Dim stat() As String = radky(slozka, "statj_prf.txt")
        Assert.Contains("KONCP90;J1;U1;Celá řada;R;4;", stat)
        Assert.Contains("KONCMED;J2;U1;Rok 2020;R;5,5;", stat)
        Assert.Contains("KONCNULL;J3;U1;Celá řada;R;0;", stat)
        Dim rada() As String = radky(slozka, "statj_radaj.txt")
        Assert.Contains("KONCPRU;J1;U1;Celá řada;R;4;", rada)
        Assert.Contains("KONCNULL;J1;U1;Celá řada;R;1;", rada)
        Assert.Contains("KONCMAX;J1;U1;Rok 2020;R;6;", rada)
        Assert.Contains("KONCNULL;J1;U1;Rok 2021;R;1;", rada)
        ' the year before a blank year has no blanks of its own
        Assert.Contains("KONCNULL;J1;U1;Rok 2020;R;0;", rada)
    End Sub

    <Fact>
    Public Sub FulfilmentOfDemandsReliabilityAndBalanceStates()
        ' demand in steps 1-3, 5, 6 (none in 4), short in 2, 3, 6; storage 1,5 0 -0,4 2 2,5 1 of 2
        Dim slozka As String = uloha("prfvs_cas.txt|PRFVS_ID;ROK;MESIC;MZAS;ODPR;LODB|R;2020;1;1,5;1;1|R;2020;2;0;1;0,5|R;2020;3;-0,4;1;0,8|R;2020;4;2;0;0|R;2020;5;2,5;1;1|R;2020;6;1;1;0,2",
                                     "nadrz.txt|PRFVS_ID;OBJ_SN;OBJ_ZO|R;0,5;2")
        Assert.Equal("", statistiky(slozka, "ZBS=Y", "ZBSP=YY"))
        Dim stat() As String = radky(slozka, "stat_prf.txt")
        For Each radek In {"POZPORMES;R;POZ;ODPR;Celá řada;R;3;", "POZPORMESP;R;POZ;ODPR;Celá řada;R;60;", "POZPORPOC;R;POZ;ODPR;Celá řada;R;2;",
                           "MZASPORMESP;R;NADS;MZAS;Celá řada;R;33,333;", "MZASOBMMIN;R;NADS;MZAS;Celá řada;R;-0,4;", "MZASOBMMINCELK;R;NADS;MZAS;Celá řada;R;-20;",
                           "MZASPORDLK;R;NADS;MZAS;Celá řada;R;2;", "MZASSTAVBSPOC;R;NADS;B;Celá řada;R;2;", "MZASSTAVPKPOC;R;NADS;P;Celá řada;R;2;", "MZASSTAVRSDLK;R;NADS;R;Celá řada;R;2;"}
            Assert.Contains(radek, stat)
        Next
        Assert.Equal(1 + 21, stat.Length)
        ' without the depth and the length of failures
        Assert.Equal("", statistiky(slozka, "ZBS=Y", "ZBSP=NN"))
        Assert.Equal(1 + 15, radky(slozka, "stat_prf.txt").Length)
    End Sub

    <Fact>
    Public Sub BasicAndExtendedStatisticsOfTheSeries()
        Dim slozka As String = uloha("prfvs_cas.txt|PRFVS_ID;ROK;MESIC;QMNE;PRIT;MZAS;EVYR;KOTA|A;2020;1;4;2;3;0;101|A;2020;2;1;2;2;10;104|A;2020;3;5;2;1;0;100|A;2020;4;2;2;1;5;102|A;2020;5;3;2;0,5;5;103")
        Assert.Equal("", statistiky(slozka, "STATS=Y", "STATY=Y"))
        Dim stat() As String = radky(slozka, "stat_prf.txt")
        ' QMNE 1..5: median the 3rd value, 80 % the mean of the 4th and 5th, 85 % the 5th
        For Each radek In {"AVG;A;OST;QMNE;Celá řada;R;3;", "MED;A;OST;QMNE;Celá řada;R;3;", "P80;A;OST;QMNE;Celá řada;R;4,5;", "P85;A;OST;QMNE;Celá řada;R;5;",
                           "QNPRUM;A;Q;QMNE;Celá řada;R;3;", "QPPRUM;A;Q;PRIT;Celá řada;R;2;", "MZASP;A;NADS;MZAS;Celá řada;R;3;", "MZASR;A;NADS;MZAS;Celá řada;R;-2,5;",
                           "KTAMAX;A;NAD;KOTA;Celá řada;R;104;", "EVYRCELK;A;EVYR;EVYR;Celá řada;R;20;", "EVYRPORKPOC;A;EVYR;EVYR;Celá řada;R;2;"}
            Assert.Contains(radek, stat)
        Next
        ' the extended statistics only with the basic ones
        Dim jina As String = uloha("prfvs_cas.txt|PRFVS_ID;ROK;MESIC;QMNE|A;2020;1;4")
        Assert.Equal("", statistiky(jina, "STATY=Y"))
        Assert.False(File.Exists(Path.Combine(jina, "stat_prf.txt")))
    End Sub

    <Fact>
    Public Sub FlowReservesFromTheExceedanceCurves()
        Dim casy As New List(Of String) From {"prfvs_cas.txt", "PRFVS_ID;ROK;MESIC;QMNE;PPPO;ODTO"}
        For m = 1 To 20
            casy.Add("A;2020;" & m & ";" & m & ";1;" & (m / 2).ToString())
        Next
        Dim slozka As String = uloha(String.Join("|", casy))
        Assert.Equal("", statistiky(slozka, "RQP=Y"))
        ' flows exceeded in 95 % of 20 steps (between ranks 19 and 20) less the required flow 1
        Assert.Equal({"STAT;ID;TEMA;GRUK;OBDOBI;TYPOBD;HODNOTA;POPIS", "QREZZARUC;A;REZ;MQO;Celá řada;R;-0,34;", "QREZPOTENC;A;REZ;MQP;Celá řada;R;0,32;"}, radky(slozka, "stat_prf.txt"))
        ' the curves are gathered, not written
        Assert.False(File.Exists(Path.Combine(slozka, "graf_prf.txt")))
    End Sub

    <Fact>
    Public Sub UserDataInTheGraphs()
        Dim slozka As String = uloha("prfvs_cas.txt|PRFVS_ID;ROK;MESIC|R;2020;1|R;2020;2|R;2020;3", "prf_jev.txt|PRFJEV_ID;PRFVS_ID|J1;R",
                                     "jev_poz.txt|PRFJEV_ID;POZ_ID;TYP_UZV|J1;MQ01;MQ|J1;K01;KTA", "zdr_poz.txt|ZDR_ID;NAZ_ZDR|Z1;Stanice",
                                     "poz_dat.txt|POZ_ID;ZDR_ID;ROK;" & mesice & "|MQ01;Z1;2020;5;6;;7|K01;Z1;2020;;101|MQ01;Z1;2019;9",
                                     "grafprf_udat.txt|GRAF;ID;TYPOBD;GRUK;X;XPOPIS;Y;POPIS|MVEL;R;R;PLAN;1;I;125;plán")
        Assert.Equal("", statistiky(slozka, "GfUDat=Y"))
        ' the steps of the series of the profile; an empty month and a year outside it are left out
        Assert.Equal({"GRAF;ID;TYPOBD;GRUK;X;XPOPIS;Y;POPIS", "MVEL;R;R;PLAN;1;I;125;plán", "CVS;R;R;MQ;1;1;5;MQ01 Stanice", "CVS;R;R;MQ;2;2;6;MQ01 Stanice", "CHN;R;R;KTA;2;2;101;K01 Stanice"},
                     radky(slozka, "graf_prf.txt"))
        Assert.Contains("R;2020;2;;;K01;101", radky(slozka, "poz_cas.txt"))
    End Sub

    <Fact>
    Public Sub QualityStatesAgainstTheLimits()
        Dim slozka As String = uloha("uk_jak.txt|UKJAK_ID|U1|U2", "rada_jak.txt|PRFJEV_ID", "jak_limit.txt|UKJAK_ID;TYP_LIMIT;LIMIT|U1;NEK;5|U1;MAX;12",
                                     "prf_casj.txt|PRFJEV_ID;ROK;MESIC;UKJAK_ID;LODTK|J1;2020;1;U1;8|J1;2020;2;U1;2|J1;2020;3;U1;10|J1;2020;4;U1;4|J1;2020;5;U1;6",
                                     "jak_poz.txt|PRFJEV_ID;UKJAK_ID;HODNOTA|J1;U1;4|J1;U1;3|J1;U2;9")
        Assert.Equal("", statistiky(slozka, "JakVSJ=Y"))
        ' 90 % of 2, 4, 6, 8, 10 is the 5th value
        Dim stat() As String = radky(slozka, "statj_prf.txt")
        Assert.Contains("KONCP90;J1;U1;Celá řada;R;10;NEK 5: nevyhovuje", stat)
        Assert.Contains("KONCP90;J1;U1;Celá řada;R;10;MAX 12: vyhovuje", stat)
        ' the observed values; U2 has no limit
        Assert.Equal({"STAT;ID;UKJAK_ID;OBDOBI;TYPOBD;HODNOTA;POPIS", "KONCP90;J1;U1;Celá řada;R;4;NEK 5: vyhovuje", "KONCP90;J1;U1;Celá řada;R;4;MAX 12: vyhovuje"}, radky(slozka, "statj_radaj.txt"))
    End Sub

End Class

''' <summary>
''' 004_PRGSTATG started by hand, in this process: FrmParams comes up and a timer of the test
''' chooses in it as a user would; the program reads the prg.cfg beside the tests.
''' </summary>
Public Class PrgStatgRucneTests

    <Fact>
    Public Sub ChoiceInParamsRunsTheSame()
        Dim slozka As String = PrgStatgTests.uloha("prfvs_cas.txt|PRFVS_ID;ROK;MESIC;OBJ|R;2020;1;0,4|R;2021;1;0,2", "nadrz.txt|PRFVS_ID;OBJ_SN;OBJ_ZO|R;0,2;0,5", "na_char.txt|PRFVS_ID")
        spustitRucne(New PRGSTATG.FrmMain(), slozka, False, "ChkCPQ=N", "ChkHZP=N", "ChkHKH=N", "ChkPPH=N", "ChkCRAM=N", "ChkOV=N", "ChkPPOOV=N",
                     "ChkJakVSJ=N", "ChkJakCRJ=N", "ChkJakPPJ=N", "ChkJakVZO=N", "ChkCRHN=N", "ChkMVEL=N", "ChkNOVN=Y")
        Assert.Equal({"GRAF;ID;TYPOBD;GRUK;X;XPOPIS;Y;POPIS", "MZANA;R;R;MZASN;1;I;0,2;"}, PrgStatgTests.radky(slozka, "graf_prf.txt"))
        Assert.False(File.Exists(Path.Combine(slozka, "uloha.err")))
        ' Konec: no computation and no error file
        Dim jina As String = novaUloha()
        spustitRucne(New PRGSTATG.FrmMain(), jina, False, "Konec")
        Assert.Empty(Directory.GetFiles(jina))
    End Sub

    <Fact>
    Public Sub StopRequestedWhileRunningEndsWithTheErrorFile()
        Dim slozka As String = novaUloha()
        spustitRucne(New PRGSTATG.FrmMain(), slozka, True, "ChkNOVN=Y")
        Assert.Equal("Výpočet byl ukončen na žádost uživatele.", File.ReadAllText(Path.Combine(slozka, "uloha.err")).Trim())
        Assert.False(File.Exists(Path.Combine(slozka, "graf_prf.txt")))
    End Sub

End Class

''' <summary>The run from the UI's Výpočty menu on a new task made from the samples of the build.</summary>
Public Class PrgStatgUiTests

    <Fact>
    Public Sub RunFromTheMenuEndsOkWithRowsInTheTables()
        Dim okno As UI.FrmMain = hlavniOkno()
        ' the build's aggregation (PRGAGREG writes PRFJEV_AG, which PRGSTATG reads), then the statistics
        Dim polozky As New List(Of String())
        For Each program In {"PRGAGREG.exe", "PRGSTATG.exe"}
            For Each mi As ToolStripItem In okno.MenuRun.DropDownItems
                If InStr(Split(mi.Tag, "#")(1), program) > 0 Then
                    polozky.Add(Split(mi.Tag, "#"))
                    Exit For
                End If
            Next
        Next
        Dim slozka As String = ulohaZeVzoru(UI.ModulePublic.uimode)
        UI.ModulePublic.adresarvar = slozka
        UI.ModulePublic.souborerr = slozka & "\" & UI.ModulePublic.fsouborerr
        UI.ModulePublic.soubormsg = slozka & "\" & UI.ModulePublic.fsoubormsg
        Dim exe As String = UI.ModulePublic.adresarexe
        UI.ModulePublic.adresarexe = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        Try
            ' OKMSG: done, with the warnings the sample's profiles outside the network give
            For Each polozka In polozky
                Assert.Contains(UI.ModulePublic.provedeniVypoctu(polozka(1), polozka(2), 0, 1, 500, 400, Screen.PrimaryScreen), {"OK", "OKMSG"})
            Next
        Finally
            UI.ModulePublic.adresarexe = exe
        End Try
        Dim tabulky As New List(Of String)(Directory.GetFiles(slozka, "graf*.txt"))
        tabulky.AddRange(Directory.GetFiles(slozka, "stat*.txt"))
        Assert.NotEmpty(tabulky)
        For Each tabulka In tabulky
            Assert.True(File.ReadAllLines(tabulka).Length > 1, tabulka)
        Next
    End Sub

End Class
