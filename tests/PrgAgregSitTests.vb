Imports System.IO
Imports Xunit
Imports Tests.PrgAgregTests

''' <summary>
''' The location and network options of 002_PRGAGREG on the VHB sample network: the geometry
''' (utok.mif/mid) draws U1 from (0, 10000) over (0, 7000) to (0, 4000), U2 on to (0, 0) and U3 from
''' (3000, 4000) to (0, 4000); UTOK_JH splits U1 at km 7 into J1a and J1b (PREVOD); the catchments
''' H1, H2, H3 of U1, U2, U3 have 30, 20 and 15 km2; P1 and P5 (60 km2, off the network) have flow
''' series; P6 at (20, 1000) has no position.
''' </summary>
Public Class PrgAgregSitTests

    <Theory>
    <InlineData("F", 0.5)>
    <InlineData("Y", 0.75)>
    Public Sub XYPositionOnTheNearestReachFromTheCoordinates(ByVal volba As String, ByVal polohaP1 As Double)
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "prf_jev.txt", "SOURY", "5500", "P1")
        agregace(u, "XY:" & volba)
        ' P6 is 20 m from U2 at 3000 of its 4000 m; F leaves P1, which has a position, where it was
        Assert.Equal("U2", hodnota(u, "prf_jev.txt", "UTOK_ID", "P6"))
        Assert.Equal(0.75, cislo(u, "prf_jev.txt", "CISPOL", "P6"), 6)
        Assert.Equal(20.0, cislo(u, "prf_jev.txt", "DIST", "P6"), 1)
        Assert.Equal("T1", hodnota(u, "prf_jev.txt", "TOK_ID", "P6"))
        Assert.Equal("H2", hodnota(u, "prf_jev.txt", "HLGP_ID", "P6"))
        Assert.Equal(polohaP1, cislo(u, "prf_jev.txt", "CISPOL", "P1"), 6)
    End Sub

    <Theory>
    <InlineData("N", "200", "U3", 0.966667, 50.0)>
    <InlineData("I", "200", "U1", 0.991667, 100.0)>
    Public Sub XYExtendedMatchingKeepsTheStreamAndTheBufferLimitsTheSearch(ByVal opt As String, ByVal buffer As String, ByVal usek As String, ByVal poloha As Double, ByVal vzdalenost As Double)
        ' P6 of stream T1 at (100, 4050): 50 m from U3 of T2, 100 m from U1 of T1
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "prf_jev.txt", "TOK_ID", "T1", "P6")
        nastavit(u, "prf_jev.txt", "SOURX", "100", "P6")
        nastavit(u, "prf_jev.txt", "SOURY", "4050", "P6")
        agregace(u, "XY:F", "XYOpt:" & opt, "Buffer:" & buffer)
        Assert.Equal(usek, hodnota(u, "prf_jev.txt", "UTOK_ID", "P6"))
        Assert.False(File.Exists(Path.Combine(u, "uloha.msg")))
        Assert.Equal(poloha, cislo(u, "prf_jev.txt", "CISPOL", "P6"), 6)
        Assert.Equal(vzdalenost, cislo(u, "prf_jev.txt", "DIST", "P6"), 1)
        ' with I the profile keeps its stream
        Assert.Equal(If(opt = "N", "T2", "T1"), hodnota(u, "prf_jev.txt", "TOK_ID", "P6"))
    End Sub

    <Fact>
    Public Sub XYCoordinatesFromThePositionAndOfTheReachEnds()
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "prf_jev.txt", "SOURX", "5", "P2")
        agregace(u, "XY:P", "PR:Y")
        ' P2 at the half of U2 lies at (0, 2000); with PR its own coordinates are replaced
        Assert.Equal(2000.0, cislo(u, "prf_jev.txt", "SOURY_XYTOK", "P2"))
        Assert.Equal(0.0, cislo(u, "prf_jev.txt", "SOURX", "P2"))
        Assert.Equal(0.0, cislo(u, "prf_jev.txt", "DIST", "P2"))
        agregace(u, "XY:U")
        Assert.Equal(3000.0, cislo(u, "utok.txt", "SOURX_HS", "T2", "Přítok", "U3"))
        Assert.Equal(4000.0, cislo(u, "utok.txt", "SOURY_DS", "T2", "Přítok", "U3"))
    End Sub

    <Theory>
    <InlineData("H", "J1b", "U1", 0.75, "UTOK")>
    <InlineData("J", "U1", "J1a", 1.0, "UTOK_JH")>
    Public Sub XYPositionMovedBetweenTheFineAndTheCoarseStructure(ByVal volba As String, ByVal zdroj As String, ByVal cil As String, ByVal poloha As Double, ByVal tabulka As String)
        ' P1 at the half of J1b (km 5.5) is at 0.75 of U1; at the half of U1 it is the end of J1a
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "prf_jev.txt", "UTOK_ID", zdroj, "P1")
        agregace(u, "XY:" & volba)
        Assert.Equal(cil, hodnota(u, "prf_jev.txt", "UTOKID_JH", "P1"))
        Assert.Equal(poloha, cislo(u, "prf_jev.txt", "CISPOL_JH", "P1"), 6)
        Assert.Equal(tabulka, hodnota(u, "prf_jev.txt", "DBAZDRZ_JH", "P1"))
        Assert.Equal(zdroj, hodnota(u, "prf_jev.txt", "UTOK_ID", "P1"))
        ' H: P2 and P3 have no PREVOD rows, so warnings and the message file
        Assert.Equal(volba = "H", File.Exists(Path.Combine(u, "uloha.msg")))
    End Sub

    <Theory>
    <InlineData("N", "")>
    <InlineData("Y", "J2")>
    Public Sub XYKWithOverwriteSwapsThePositionsAndCompletesOnlyWhenEnabled(ByVal pr As String, ByVal p5 As String)
        ' P5 has only a position in the fine structure; UT completes it, but only under PR (FrmParams
        ' disables UT otherwise)
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "prf_jev.txt", "UTOKID_JH", "J2", "P5")
        nastavit(u, "prf_jev.txt", "CISPOL_JH", "0,5", "P5")
        agregace(u, "XY:K", "PR:" & pr, "UT:Y")
        Assert.Equal(p5, hodnota(u, "prf_jev.txt", "UTOK_ID", "P5"))
        Assert.Equal(If(pr = "Y", "J2", "U2"), hodnota(u, "prf_jev.txt", "UTOK_ID", "P2"))
        Assert.Equal(If(pr = "Y", "U2", "J2"), hodnota(u, "prf_jev.txt", "UTOKID_JH", "P2"))
    End Sub

    <Theory>
    <InlineData("Y", "P1", "RICKM", "8,5")>
    <InlineData("R", "P6", "CISPOL", "0,75")>
    Public Sub KmFromThePositionAndPositionFromTheKm(ByVal volba As String, ByVal profil As String, ByVal sloupec As String, ByVal ocekavano As String)
        ' P1 at 0.25 of U1 (km 10-4) is at km 8.5; P6 at km 5.5 of T1 is at 0.75 of U1
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "prf_jev.txt", "CISPOL", "0,25", "P1")
        nastavit(u, "prf_jev.txt", "TOK_ID", "T1", "P6")
        nastavit(u, "prf_jev.txt", "RICKM", "5,5", "P6")
        agregace(u, "Km:" & volba)
        Assert.Equal(ocekavano, hodnota(u, "prf_jev.txt", sloupec, profil))
        Assert.Equal(If(volba = "R", "U1", ""), hodnota(u, "prf_jev.txt", "UTOK_ID", "P6"))
    End Sub

    <Theory>
    <InlineData("Y", 65.0, 10.0)>
    <InlineData("X", 75.0, 11.0)>
    Public Sub Km2SumsTheCatchmentsAndTheLongestStreamDownTheNetwork(ByVal volba As String, ByVal plou2 As Double, ByVal dlku2 As Double)
        ' U2 gets its 20 km2 and the 30 and 15 of U1 and U3; X keeps the input of the source reach
        ' U1 (40 km2, 7 km) and sums with it
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "utok.txt", "PLO_HLGPX", "40", "T1", "Hlavní potok", "U1")
        nastavit(u, "utok.txt", "DLK_UTOKX", "7", "T1", "Hlavní potok", "U1")
        agregace(u, "Km2:" & volba, "Pram:Y")
        Assert.Equal(plou2, cislo(u, "utok.txt", "PLO_HLGPX", "T1", "Hlavní potok", "U2"))
        Assert.Equal(dlku2, cislo(u, "utok.txt", "DLK_UTOKX", "T1", "Hlavní potok", "U2"))
        ' P2 at the half of U2 gets U1 and U3 and half of U2's own area
        Assert.Equal(plou2 - 10, cislo(u, "prf_jev.txt", "PLO_HLGPX", "P2"))
        Assert.Equal(If(volba = "X", "", "15"), hodnota(u, "prf_jev.txt", "PLO_HLGPX", "P1"))
    End Sub

    <Fact>
    Public Sub PrfKotaTakesTheNearestElevationPointAndTheReachSlope()
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "prf_jev.txt", "KOTA", "999", "P2")
        agregace(u, "PrfKota:F")
        Assert.Equal(470.0, cislo(u, "prf_jev.txt", "KOTA", "P1"))
        Assert.Equal(999.0, cislo(u, "prf_jev.txt", "KOTA", "P2"))
        agregace(u, "PrfKota:U")
        ' U3: 480 m at (3000, 4000), 440 m at (0, 4000), over 3 km
        Assert.Equal(13.333, cislo(u, "utok.txt", "SKL_UTOK", "T2", "Přítok", "U3"))
        Assert.Equal(480.0, cislo(u, "utok.txt", "KOTA_HS", "T2", "Přítok", "U3"))
    End Sub

    <Theory>
    <InlineData("Y", "4", "10")>
    <InlineData("F", "5", "11")>
    Public Sub StKmMeasuresTheReachesUpFromTheLowestOne(ByVal volba As String, ByVal u2hs As String, ByVal u1hs As String)
        ' U2 (4 km) is given km 1-5: Y starts the stream at km 0, F keeps km 1
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "utok.txt", "RICKM_DS", "1", "T1", "Hlavní potok", "U2")
        nastavit(u, "utok.txt", "RICKM_HS", "5", "T1", "Hlavní potok", "U2")
        agregace(u, "StKm:" & volba)
        Assert.Equal(u2hs, hodnota(u, "utok.txt", "RICKM_HS", "T1", "Hlavní potok", "U2"))
        Assert.Equal(u1hs, hodnota(u, "utok.txt", "RICKM_HS", "T1", "Hlavní potok", "U1"))
    End Sub

    <Theory>
    <InlineData("R", "P5", "1,7857")>
    <InlineData("A", "P1", "0,5")>
    Public Sub QAssignsTheFlowSeriesOfTheNearestAnalogyCoefficient(ByVal zpusob As String, ByVal rada As String, ByVal koeficient As String)
        ' P3 (7.5 km2) against P1 (15 km2: 0.5) and P5 (4.2 km2: 1.7857)
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "prf_jev.txt", "PLO_HLGPX", "4,2", "P5")
        agregace(u, "Km2:Y", "Q:Y", "QZp:" & zpusob)
        Assert.Equal(rada, hodnota(u, "prf_jev.txt", "PRFQM_ID", "P3"))
        Assert.Equal(koeficient, hodnota(u, "prf_jev.txt", "KF_ANLG", "P3"))
        Assert.Equal("C", hodnota(u, "prf_jev.txt", "PRFQMP_Z", "P3"))
        Assert.Equal("P", hodnota(u, "prf_jev.txt", "PRFQMP_Z", "P1"))
        ' P6 is neither a flow series nor a system profile
        Assert.Equal("", hodnota(u, "prf_jev.txt", "PRFQM_ID", "P6"))
    End Sub

    <Fact>
    Public Sub QTurnsTheAssignmentIntoSeriesAndAssignsReaches()
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "prf_jev.txt", "PRFQM_ID", "P1", "P3")
        nastavit(u, "prf_jev.txt", "KF_ANLG", "0,5", "P3")
        agregace(u, "Q:Q")
        Assert.Equal(1.5, cislo(u, "rada_qm.txt", "Q", "P3", "2020", "3"))
        Assert.Equal("R", hodnota(u, "prf_jev.txt", "PRFQMP_Z", "P3"))
        ' reaches by their catchments: U2 (65 km2) to P5 (60 km2)
        agregace(u, "Km2:Y", "Q:U")
        Assert.Equal("P5", hodnota(u, "utok.txt", "PRFQM_ID", "T1", "Hlavní potok", "U2"))
        Assert.Equal(1.0833, cislo(u, "utok.txt", "KF_ANLG", "T1", "Hlavní potok", "U2"))
    End Sub

    <Theory>
    <InlineData("Y", False)>
    <InlineData("Q", True)>
    Public Sub PrfTrimRemovesTheProfilesOffTheReachesButKeepsTheirSeries(ByVal volba As String, ByVal p5 As Boolean)
        ' P5 off the network is the flow series of P2 and P4
        Dim u As String = ulohaZeVzoru("VHB")
        agregace(u, "Km2:Y", "Q:Y", "PrfTrim:" & volba)
        Assert.Null(hodnota(u, "prf_jev.txt", "PRFJEV_ID", "P6"))
        Assert.Equal(p5, hodnota(u, "prf_jev.txt", "PRFJEV_ID", "P5") IsNot Nothing)
        Assert.NotNull(hodnota(u, "prf_jev.txt", "PRFJEV_ID", "P4"))
    End Sub

    <Fact>
    Public Sub PramAndVymezUzFindTheSourcesAndTheUpperPlacesOfTheArea()
        ' T1 is 12 km long and U1 reaches only km 10: water comes into U1 from outside; U3 reaches the
        ' source of T2 at km 3
        Dim u As String = ulohaZeVzoru("VHB")
        nastavit(u, "tok.txt", "DLK_TOK", "12", "T1")
        agregace(u, "Pram:Y", "VymezUz:Y")
        Assert.Equal("N", hodnota(u, "utok.txt", "PRAM_UTOK", "T1", "Hlavní potok", "U1"))
        Assert.Equal("Y", hodnota(u, "utok.txt", "PRAM_UTOK", "T2", "Přítok", "U3"))
        Assert.Equal("P1", hodnota(u, "vymez_uz.txt", "PRFJEV_ID", "H_U1"))
        Assert.Equal("P4", hodnota(u, "vymez_uz.txt", "PRFJEV_ID", "D_U2"))
    End Sub

    <Fact>
    Public Sub PrfRelPrfDistAndPorResFollowTheNetwork()
        Dim u As String = ulohaZeVzoru("VHB")
        agregace(u, "PrfRel:Y", "PrfDist:Y", "PorRes:Y")
        ' P1 flows to P2 (5 km), P3 to P2 (3.5 km), P2 to P4; P1 lies in the intermediate catchment of VS2
        Assert.Equal("P2", hodnota(u, "prf_jev.txt", "PRFJEVN_ID", "P1"))
        Assert.Equal("VS2", hodnota(u, "prf_jev.txt", "PRFVS_ID", "P1"))
        Assert.Equal("VS4", hodnota(u, "prf_jev.txt", "PRFVSN_ID", "P2"))
        Assert.Equal("1", hodnota(u, "prf_jev.txt", "POC_NAD", "P4"))
        Assert.NotNull(hodnota(u, "prfjev_rel.txt", "PODIL", "P4", "P3", "HX"))
        Assert.Equal("30", hodnota(u, "prfjev_rel.txt", "PODIL", "P3", "P2", "PRE"))
        Assert.Equal(3.5, cislo(u, "prf_jev.txt", "DIST_PRFJEVN", "P3"))
        Assert.Equal(5.0, cislo(u, "prf_jev.txt", "DIST_PRFVSN", "P1"))
        ' two profiles above P2, three above P4
        Assert.Equal("00003", hodnota(u, "prf_jev.txt", "POR_RES", "P2"))
        Assert.Equal("00004", hodnota(u, "prf_jev.txt", "POR_RES", "P4"))
    End Sub

    <Theory>
    <InlineData("YY", "utok.txt", "U3", "N")>
    <InlineData("AD", "utok_jh.txt", "J1a", "N")>
    Public Sub UtokJHFlagsTheReachesWithoutACounterpart(ByVal volba As String, ByVal tabulka As String, ByVal usek As String, ByVal priznak As String)
        ' U3/J3 lose their PREVOD row; AD fills only empty flags, and J1a's N stays
        Dim u As String = ulohaZeVzoru("VHB")
        File.WriteAllLines(Path.Combine(u, "prevod.txt"), Filter(File.ReadAllLines(Path.Combine(u, "prevod.txt")), "U3;", False))
        nastavit(u, "utok_jh.txt", "EX_JH", "N", "T1", "Hlavní potok", "J1a")
        agregace(u, "UtokJH:" & volba)
        Dim tok As String = If(usek.EndsWith("3"), "T2", "T1"), nazev As String = If(tok = "T2", "Přítok", "Hlavní potok")
        Assert.Equal(priznak, hodnota(u, tabulka, "EX_JH", tok, nazev, usek))
        Assert.Equal("Y", hodnota(u, tabulka, "EX_JH", "T1", "Hlavní potok", If(volba = "YY", "U2", "J2")))
    End Sub

    <Theory>
    <InlineData("U")>
    <InlineData("Y")>
    Public Sub UtokTokMakesTheReachesBetweenConfluences(ByVal volba As String)
        ' T1 splits at the confluence of T2 (km 4): from the streams (U) or from the fine reaches (Y)
        Dim u As String = ulohaZeVzoru("VHB")
        agregace(u, "UtokTok:" & volba)
        Assert.Equal("4", hodnota(u, "utok.txt", "RICKM_DS", "T1", "Hlavní potok", "T1_2"))
        Assert.Equal("10", hodnota(u, "utok.txt", "RICKM_HS", "T1", "Hlavní potok", "T1_2"))
        Assert.Equal("3", hodnota(u, "utok.txt", "RICKM_HS", "T2", "Přítok", "T2_1"))
        Assert.Equal(3, File.ReadAllLines(Path.Combine(u, "utok.txt")).Length - 1)
    End Sub

    <Fact>
    Public Sub UtokTokTFindsTheConfluenceOnTheGeometry()
        Dim u As String = ulohaZeVzoru("VHB")
        File.WriteAllText(Path.Combine(u, "tok.txt"), "TOK_ID" & vbLf)
        agregace(u, "UtokTok:T")
        Assert.Equal("T1", hodnota(u, "tok.txt", "TOKN_ID", "T2"))
        Assert.Equal("4", hodnota(u, "tok.txt", "RICKM_SOUT", "T2"))
        Assert.Equal("", hodnota(u, "tok.txt", "TOKN_ID", "T1"))
        Assert.Equal("10", hodnota(u, "tok.txt", "DLK_TOK", "T1"))
    End Sub

End Class
