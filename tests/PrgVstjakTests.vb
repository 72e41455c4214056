Imports System.IO
Imports System.Runtime.InteropServices
Imports Xunit

''' <summary>
''' 005_PRGVSTJAK run as the UI starts it (PrgSpusteni) on small tasks the tests write, its tables
''' checked against hand computations. Options in order: GroupDist, GroupOpa, ChkNat, ChkOst,
''' ChkPrm, ChkOpaKc, ChkOpaXAnal.
''' </summary>
Public Class PrgVstjakTests

    ' P1 at (0, 0); O1 at (3000, 4000) m, 1000 inhabitants of whom 50 % at its sources, SDR 10 %,
    ' area 10 km2 with 5 l/s/km2. Z1 (OBEC): 60 g/obyv/den, KVZ 0.8, OSN 60 % and OBV 40 %;
    ' Z2 (PRUMYSL): 20 mg/l at 10 l/s, no shares, so OST; Z3 (POVODI): 2 mg/l in the runoff, NAT.
    ' Plan: M1 (no variant) SDR 50 on O1 and KONC 5 on Z2; M2 (variant V1) SDR 90 on O1.
    Private Shared ReadOnly zaklad As New Dictionary(Of String, String) From {
        {"prf_jev", "PRFJEV_ID;UTOK_ID;SOURX;SOURY;POC_OBV|P1;U1;0;0;"},
        {"obj_jev", "OBJJEV_ID;PRFJEV_ID;DIST_PRFJEV;PLO;QSPEC;OBV;G;SDR;SOURX;SOURY|O1;P1;;10;5;1000;50;10;3000;4000"},
        {"objjev_dat", "OBJJEV_ID;PARAM"},
        {"jak_zdr", "JAKZDR_ID;OBJJEV_ID;UKJAK_ID;TYP_ZDR;KONC;MNO|Z1;O1;BSK5;OBEC;;|Z2;O1;BSK5;PRUMYSL;20;10|Z3;O1;BSK5;POVODI;;"},
        {"jakzdr_dat", "JAKZDR_ID;PARAM"},
        {"sjak_zdr", "KTG;UKJAK_ID;KONC;KRED|OBEC;BSK5;;0,2|POVODI;BSK5;2;"},
        {"sjakzdr_kvz", "KTG;UKJAK_ID;KVZ|OBEC;BSK5;0,8"},
        {"sjakzdr_kzz", "KTG;UKJAK_ID"},
        {"sobyv_znec", "KTG;TYP;UKJAK_ID;NAT;OSN;OBV;PRM|OBEC;X;BSK5;0;60;40;60|POVODI;A;BSK5;100;0;0;"},
        {"opa_obj", "OPA_ID;OBJJEV_ID;VAR_ID;CENA;SDR|M1;O1;;10;50|M2;O1;V1;20;90"},
        {"opaobj_dat", "OPA_ID;PARAM"},
        {"opa_zdr", "OPA_ID;JAKZDR_ID;KONC|M1;Z2;5"},
        {"opazdr_dat", "OPA_ID;JAKZDR_ID;PARAM"}}

    ''' <summary>The base task with tables changed as "table=row|row..." (an empty one is left out).</summary>
    Private Shared Function uloha(ParamArray zmeny() As String) As String
        Dim tabulky As New Dictionary(Of String, String)(zaklad)
        For Each zmena In zmeny
            tabulky(zmena.Split("="c)(0)) = zmena.Substring(zmena.IndexOf("="c) + 1)
        Next
        Dim slozka As String = PrgSpusteni.novaUloha()
        For Each tabulka In tabulky
            If tabulka.Value <> "" Then File.WriteAllText(Path.Combine(slozka, tabulka.Key & ".txt"), tabulka.Value.Replace("|", vbCrLf) & vbCrLf)
        Next
        Return slozka
    End Function

    ''' <summary>The columns of the row that starts with klic ("" when there is none).</summary>
    Private Shared Function radek(slozka As String, tabulka As String, klic As String) As Dictionary(Of String, String)
        Dim radky = File.ReadAllLines(Path.Combine(slozka, tabulka & ".txt"))
        Dim hlavicka = radky(0).Split(";"c)
        Dim vysledek As New Dictionary(Of String, String)
        For Each r In radky
            If r.StartsWith(klic & ";") Then
                Dim pole = r.Split(";"c)
                For i = 0 To hlavicka.Length - 1
                    vysledek(hlavicka(i)) = pole(i)
                Next
            End If
        Next
        Return vysledek
    End Function

    Private Shared Sub rovno(ocekavano As Double, hodnota As String)
        Assert.Equal(ocekavano, Double.Parse(hodnota.Replace(",", "."), Globalization.CultureInfo.InvariantCulture), 6)
    End Sub

    <Fact>
    Public Sub WithoutMeasuresTheInputsAreTheSourcesMonthlyLoads()
        ' Z2 has 5 l/s in February from JAKZDR_DAT (PARAM 5 = MNO)
        Dim slozka = uloha("jakzdr_dat=JAKZDR_ID;PARAM;M01;M02;M03;M04;M05;M06;M07;M08;M09;M10;M11;M12|Z2;5;10;5;10;10;10;10;10;10;10;10;10;10")
        PrgSpusteni.spustit("PRGVSTJAK", slozka, "N", "N", "Y", "Y", "N", "N", "N")
        ' Z1: 500 obyv × 60 g × 31 d = 0.93 t × KVZ 0.8 × (1 - SDR 0.1) = 0.6696 t, OSN 60 %, OBV 40 %
        Dim z1 = radek(slozka, "jakvst_dat", "Z1_OSN")
        rovno(0.40176, z1("M01"))
        rovno(10.95 * 0.8 * 0.9 * 0.6, z1("SUMA"))
        rovno(0.2, z1("KRED"))
        rovno(0.26784, radek(slozka, "jakvst_dat", "Z1_OBV")("M01"))
        ' Z2: 20 g/m3 × 0.01 m3/s × 31 d × 86400 s = 0.53568 t × 0.9; in February 5 l/s over 28 days
        rovno(0.482112, radek(slozka, "jakvst_dat", "Z2_OST")("M01"))
        rovno(20 * 0.005 * 28 * 86400 / 10 ^ 6 * 0.9, radek(slozka, "jakvst_dat", "Z2_OST")("M02"))
        ' Z3: 2 g/m3 × 10 km2 × 5 l/s/km2 over January = 0.26784 t × 0.9
        rovno(0.241056, radek(slozka, "jakvst_dat", "Z3_NAT")("M01"))
        Dim vstup = radek(slozka, "jak_vst", "Z1_OSN")
        Assert.Equal({"P1", "OSN", "O1", "Z1", "U1", ""}, {vstup("PRFJEV_ID"), vstup("TYP_VST"), vstup("OBJJEV_ID"), vstup("JAKZDR_ID"), vstup("UTOK_ID"), vstup("OPA_ID")})
        rovno(1000, radek(slozka, "prf_jev", "P1")("POC_OBV"))
    End Sub

    <Fact>
    Public Sub WithMeasuresThePlanValueOverridesTheSource()
        Dim slozka = uloha()
        PrgSpusteni.spustit("PRGVSTJAK", slozka, "N", "Y", "Y", "Y", "N", "N", "N")
        ' KONC 5 of M1 instead of 20, SDR 50 of M1 instead of 10; M2 belongs to variant V1
        rovno(5 * 0.01 * 31 * 86400 / 10 ^ 6 * 0.5, radek(slozka, "jakvst_dat", "Z2_OST")("M01"))
        rovno(0.93 * 0.8 * 0.5 * 0.6, radek(slozka, "jakvst_dat", "Z1_OSN")("M01"))
        Assert.Equal("M1", radek(slozka, "jak_vst", "Z2_OST")("OPA_ID"))
    End Sub

    <Fact>
    Public Sub VariantsGiveOpavstDatAndTheRuleLeavesOutSourceParametersAndStatistics()
        Dim slozka = uloha()
        Dim zdroje = File.ReadAllText(Path.Combine(slozka, "jak_zdr.txt"))
        PrgSpusteni.spustit("PRGVSTJAK", slozka, "N", "X", "Y", "Y", "Y", "Y", "N")
        ' V1: KONC 5 of M1 (no variant) with SDR 90 of M2 (V1)
        rovno(5 * 0.01 * 31 * 86400 / 10 ^ 6 * 0.1, radek(slozka, "opavst_dat", "V1;Z2_OST")("M01"))
        Assert.False(File.Exists(Path.Combine(slozka, "jak_vst.txt")))
        ' nastavitVolbyOpa disables ChkPrm and ChkOpaKc for X
        Assert.Equal(zdroje, File.ReadAllText(Path.Combine(slozka, "jak_zdr.txt")))
        Assert.False(File.Exists(Path.Combine(slozka, "stat.txt")))
    End Sub

    <Fact>
    Public Sub NaturalInputsAloneWhenOtherInputsAreNotChosen()
        Dim slozka = uloha()
        PrgSpusteni.spustit("PRGVSTJAK", slozka, "N", "N", "Y", "N", "N", "N", "N")
        Assert.Equal({"JAKVST_ID;PRFJEV_ID;TYP_VST;OBJJEV_ID;JAKZDR_ID;UTOK_ID;DIST_PRFJEV;OPA_ID", "Z3_NAT;P1;NAT;O1;Z3;U1;;"}, File.ReadAllLines(Path.Combine(slozka, "jak_vst.txt")))
    End Sub

    <Fact>
    Public Sub DistanceFillsOnlyEmptyOnesAndPicksTheRetentionOfItsClass()
        ' records A, B, C of OBEC: up to 2 km KZZ 0.1, up to 6 km 0.3, further 0.5
        Dim slozka = uloha("obj_jev=OBJJEV_ID;PRFJEV_ID;DIST_PRFJEV;PLO;QSPEC;OBV;G;SDR;SOURX;SOURY|O1;P1;;10;5;1000;50;10;3000;4000|O2;P1;7;;;;;;0;0",
                           "sjakzdr_kzz=KTG;UKJAK_ID;DIST;KZZ|OBEC;BSK5;2;0,1|OBEC;BSK5;6;0,3|OBEC;BSK5;;0,5")
        PrgSpusteni.spustit("PRGVSTJAK", slozka, "F", "N", "Y", "Y", "N", "N", "N")
        rovno(5, radek(slozka, "obj_jev", "O1")("DIST_PRFJEV"))
        rovno(7, radek(slozka, "obj_jev", "O2")("DIST_PRFJEV"))
        rovno(0.93 * 0.8 * 0.7 * 0.9 * 0.6, radek(slozka, "jakvst_dat", "Z1_OSN")("M01"))
    End Sub

    <Fact>
    Public Sub SourceParametersAreSavedIntoJakZdrAndOpaZdr()
        Dim slozka = uloha()
        PrgSpusteni.spustit("PRGVSTJAK", slozka, "N", "N", "Y", "Y", "Y", "N", "N")
        Dim z1 = radek(slozka, "jak_zdr", "Z1")
        rovno(500 * 60 * 365 / 10 ^ 6, z1("ZNEC"))
        rovno(0.8, z1("KVZ"))
        rovno(0, z1("KZZ"))
        rovno(5 * 0.01 * 365 * 86400 / 10 ^ 6, radek(slozka, "opa_zdr", "M1;Z2")("ZNEC"))
    End Sub

    <Fact>
    Public Sub StatisticsCountAndCostTheMeasuresOfThePlan()
        Dim slozka = uloha("opa_utok=OPA_ID;UTOK_ID;UKJAK_ID;CENA|M3;U1;BSK5;4|M3;U1;PCELK;4", "opa_nad=OPA_ID;PRFJEV_ID;CENA|M4;P1;6", "sdr_opa=SDR_ID;OPA_ID|G1;M1|G1;M3")
        PrgSpusteni.spustit("PRGVSTJAK", slozka, "N", "N", "Y", "Y", "N", "Y", "N")
        ' M1, M3 (once for its two rows) and M4; M2 belongs to a variant
        rovno(3, radek(slozka, "stat", "OPAEXPOCET;X")("HODNOTA"))
        rovno(20, radek(slozka, "stat", "OPAEXCENA;X")("HODNOTA"))
        rovno(1, radek(slozka, "stat", "OPAEXPOCET;U")("HODNOTA"))
        rovno(14, radek(slozka, "stat_dropa", "OPAEXCENA;G1;X")("HODNOTA"))
    End Sub

    <Fact>
    Public Sub VariantAnalysisScalesTheContributionsAtProfiles()
        Dim slozka = uloha("jakvst_dat=JAKVST_ID;M01;UKJAK_ID|Z2_OST;0,5;BSK5",
                           "prf_casjv=PRFJEV_ID;ROK;MESIC;UKJAK_ID;JAKVST_ID;LVST;VSTKM;PRFJEV_VST|P1;2020;1;BSK5;Z2_OST;2;5;P1")
        PrgSpusteni.spustit("PRGVSTJAK", slozka, "N", "X", "Y", "Y", "N", "N", "Y")
        ' the variant's January input over the simulated one, 0.013392 / 0.5
        Dim jv = radek(slozka, "prfjv_opa", "V1;P1;BSK5;Z2_OST")
        rovno(2 * 0.013392 / 0.5, jv("LVST"))
        rovno(5, jv("VSTKM"))
        rovno(20, jv("CENA"))
    End Sub

    <DllImport("libX11.so.6")> Private Shared Function XOpenDisplay(nazev As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XKeysymToKeycode(displej As IntPtr, symbol As IntPtr) As Byte
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XCloseDisplay(displej As IntPtr) As Integer
    End Function
    <DllImport("libXtst.so.6")> Private Shared Function XTestFakeMotionEvent(displej As IntPtr, obrazovka As Integer, x As Integer, y As Integer, zpozdeni As IntPtr) As Integer
    End Function
    <DllImport("libXtst.so.6")> Private Shared Function XTestFakeButtonEvent(displej As IntPtr, tlacitko As Integer, stisk As Boolean, zpozdeni As IntPtr) As Integer
    End Function
    <DllImport("libXtst.so.6")> Private Shared Function XTestFakeKeyEvent(displej As IntPtr, klavesa As Integer, stisk As Boolean, zpozdeni As IntPtr) As Integer
    End Function

    <Fact>
    Public Sub CloseRequestDuringTheRunStopsItWithTheErrorFile()
        Dim zdroje As New Text.StringBuilder("JAKZDR_ID;OBJJEV_ID;UKJAK_ID;TYP_ZDR")
        For i = 1 To 20000
            zdroje.Append("|Z" & i & ";O1;BSK5;OBEC")
        Next
        Dim slozka = uloha("jak_zdr=" & zdroje.ToString())
        ' the window's right edge at x 800 and its top at y 300, so its close label (x) is at (785, 314)
        Dim info As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PRGVSTJAK.exe"),
                                         "1/1 0 R800 T300 " & slozka & " N N Y Y N N N") With {.UseShellExecute = False}
        Using beh As Process = Process.Start(info)
            Dim protokol = Path.Combine(slozka, "uloha.log")
            Dim limit = Now.AddSeconds(60)
            Do Until (File.Exists(protokol) AndAlso File.ReadAllText(protokol).Contains("Výpočet vstupů")) OrElse Now > limit
                Threading.Thread.Sleep(100)
            Loop
            Dim displej = XOpenDisplay(IntPtr.Zero)
            XTestFakeMotionEvent(displej, -1, 785, 314, IntPtr.Zero)
            XTestFakeButtonEvent(displej, 1, True, IntPtr.Zero)
            XTestFakeButtonEvent(displej, 1, False, IntPtr.Zero)
            XCloseDisplay(displej)
            ' the question "Ukončit aplikaci?" comes up with Ano focused
            Threading.Thread.Sleep(1500)
            displej = XOpenDisplay(IntPtr.Zero)
            Dim enter = XKeysymToKeycode(displej, New IntPtr(&HFF0D))
            XTestFakeKeyEvent(displej, enter, True, IntPtr.Zero)
            XTestFakeKeyEvent(displej, enter, False, IntPtr.Zero)
            XCloseDisplay(displej)
            Dim skoncil = beh.WaitForExit(60000)
            If Not skoncil Then beh.Kill()
            Assert.True(skoncil)
        End Using
        Assert.Contains("ukončen na žádost uživatele", File.ReadAllText(Path.Combine(slozka, "uloha.err")))
        Assert.Contains("Ukončení aplikace během výpočtu na žádost uživatele.", File.ReadAllText(Path.Combine(slozka, "uloha.log")))
        Assert.False(File.Exists(Path.Combine(slozka, "jak_vst.txt")))
    End Sub

End Class
