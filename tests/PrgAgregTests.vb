Imports System.Globalization
Imports System.IO
Imports Xunit

''' <summary>
''' 002_PRGAGREG on tasks made from the VHB samples: two streams (T1 with reaches U1 km 10-4 and
''' U2 km 4-0, T2 with U3 km 3-0 joining T1 at km 4), profiles P1 (U1, 0.5), P3 (U3, 0.5, reservoir
''' VS3), P2 (U2, 0.5), P4 (U2, 1, outlet), P5 and P6 off the network. In April (30 days) each of the
''' three uses is 0.1 m3/s: O1 at P1 takes 0.1 m3/s, O2 at P3 discharges 259.2 thousand m3, O3 at P2
''' takes 0.2592 mil. m3 of ground water.
''' </summary>
Public Class PrgAgregTests

    Private Shared ReadOnly volby() As String = {"Agr", "XY", "XYOpt", "PR", "AI", "UT", "Buffer", "Q", "QKf", "QZp", "Km", "PrfTrim", "Km2", "UtokJH", "UtokTok", "PrfKota", "StKm", "Pram", "PrfDist", "PorRes", "PrfRel", "VymezUz"}

    ''' <summary>Runs PRGAGREG as the UI does, with the named options ("Agr:I") and defaults for the rest.</summary>
    Friend Shared Sub agregace(ByVal uloha As String, ByVal ParamArray zvolene() As String)
        Dim hodnoty() As String = {"N", "N", "N", "N", "N", "N", "100", "N", "P", "R", "N", "N", "N", "N", "N", "N", "N", "N", "N", "N", "N", "N"}
        For Each volba In zvolene
            hodnoty(Array.IndexOf(volby, Split(volba, ":")(0))) = Split(volba, ":")(1)
        Next
        spustit("PRGAGREG", uloha, hodnoty)
    End Sub

    ''' <summary>The index of the first row of a table whose leading columns are the key, -1 if none.</summary>
    Private Shared Function radek(ByVal radky() As String, ByVal klic() As String) As Integer
        For r = 1 To UBound(radky)
            If (radky(r) & ";").StartsWith(String.Join(";", klic) & ";", StringComparison.Ordinal) Then Return r
        Next
        Return -1
    End Function

    Friend Shared Function hodnota(ByVal uloha As String, ByVal soubor As String, ByVal sloupec As String, ByVal ParamArray klic() As String) As String
        Dim radky() As String = File.ReadAllLines(Path.Combine(uloha, soubor))
        Dim r As Integer = radek(radky, klic)
        Return If(r = -1, Nothing, Split(radky(r), ";")(Array.IndexOf(Split(radky(0), ";"), sloupec)))
    End Function

    Friend Shared Function cislo(ByVal uloha As String, ByVal soubor As String, ByVal sloupec As String, ByVal ParamArray klic() As String) As Double
        Return Double.Parse(hodnota(uloha, soubor, sloupec, klic), New CultureInfo("cs-CZ"))
    End Function

    ''' <summary>Sets a column in the first row of a table whose leading columns are the key.</summary>
    Friend Shared Sub nastavit(ByVal uloha As String, ByVal soubor As String, ByVal sloupec As String, ByVal novahodnota As String, ByVal ParamArray klic() As String)
        Dim cesta As String = Path.Combine(uloha, soubor)
        Dim radky() As String = File.ReadAllLines(cesta)
        Dim r As Integer = radek(radky, klic)
        Dim pole() As String = Split(radky(r), ";")
        pole(Array.IndexOf(Split(radky(0), ";"), sloupec)) = novahodnota
        radky(r) = String.Join(";", pole)
        File.WriteAllLines(cesta, radky)
    End Sub

    <Fact>
    Public Sub TypeISumsTheUsesOfTheWholeCatchmentAboveEachProfile()
        Dim u As String = ulohaZeVzoru("VHB")
        agregace(u, "Agr:I")
        ' P4 gets all three uses; OVL counts the discharge positive, the abstractions negative
        Assert.Equal(0.3, cislo(u, "prfjev_ag.txt", "M04", "P4", "CEL"), 3)
        Assert.Equal(-0.1, cislo(u, "prfjev_ag.txt", "M04", "P4", "OVL"), 3)
        Assert.Equal(0.1, cislo(u, "prfjev_ag.txt", "M04", "P1", "CEL"), 3)
        ' the reservoir of P3: 2.592 mil. m3 of storage in April is 1 m3/s, and its Qa is copied
        Assert.Equal(1.0, cislo(u, "prfjev_ag.txt", "M04", "P4", "NAZ"), 3)
        Assert.Equal(1.5, cislo(u, "prfjev_ag.txt", "QA", "P4", "CEL"), 3)
        ' rows of zeros are left out, and the type A table is not written
        Assert.Null(hodnota(u, "prfjev_ag.txt", "M04", "P5", "CEL"))
        Assert.False(File.Exists(Path.Combine(u, "prfvs_ag.txt")))
        ' the flags in PRF_JEV: reservoir at P3, regulated below it, influenced at P1, not at P6
        Assert.Equal("Y", hodnota(u, "prf_jev.txt", "EX_NAL", "P3"))
        Assert.Equal("RGL", hodnota(u, "prf_jev.txt", "TYPOVL_Z", "P4"))
        Assert.Equal("OV", hodnota(u, "prf_jev.txt", "TYPOVL_Z", "P1"))
        Assert.Equal("N", hodnota(u, "prf_jev.txt", "TYPOVL_Z", "P6"))
    End Sub

    <Fact>
    Public Sub TypeASumsTheUsesIntoTheIntermediateCatchmentOfTheNextSystemProfile()
        Dim u As String = ulohaZeVzoru("VHB")
        agregace(u, "Agr:A")
        ' O1 at P1 (kind A) and O3 at P2 belong to VS2, O2 at P3 to VS3, nothing to VS4
        Assert.Equal(0.2, cislo(u, "prfvs_ag.txt", "M04", "VS2", "CEL"), 3)
        Assert.Equal(-0.2, cislo(u, "prfvs_ag.txt", "M04", "VS2", "OVL"), 3)
        Assert.Equal(0.1, cislo(u, "prfvs_ag.txt", "M04", "VS3", "VYP"), 3)
        Assert.Null(hodnota(u, "prfvs_ag.txt", "M04", "VS4", "CEL"))
        Assert.False(File.Exists(Path.Combine(u, "prfjev_ag.txt")))
    End Sub

    <Fact>
    Public Sub JSumsAllQualityInputsPerIndicatorAndAtThePlacesOfDelimitation()
        Dim u As String = ulohaZeVzoru("VHB")
        agregace(u, "Agr:J")
        ' P4: V1 (OBV) 1 + V2 (PRU) 2 + V3 (NAT) 0.5 per month of BSK5
        Assert.Equal(3.5, cislo(u, "jakvst_ag.txt", "M01", "P4", "BSK5", "LCE"), 6)
        Assert.Equal(42.0, cislo(u, "jakvst_ag.txt", "SUMA", "P4", "BSK5", "LCE"), 6)
        Assert.Equal(2.0, cislo(u, "jakvst_ag.txt", "M01", "P4", "BSK5", "PRU"), 6)
        Assert.Null(hodnota(u, "jakvst_ag.txt", "M01", "P3", "PCELK", "LCE"))
        Assert.Equal(3.5, cislo(u, "vymezuz_jakvstag.txt", "M01", "D_U2", "P4", "BSK5", "LCE"), 6)
    End Sub

    <Theory>
    <InlineData("JX", "jakvst_ag.txt", 0.5, False)>
    <InlineData("K", "jakvst_agk.txt", 3.0, True)>
    Public Sub JXTakesOnlyTheChosenInputKindsAndKAllWithTheirCoefficients(ByVal volba As String, ByVal soubor As String, ByVal lce As Double, ByVal ostatni As Boolean)
        ' JAKVST_SCE chooses OBV with the coefficient 0.5
        Dim u As String = ulohaZeVzoru("VHB")
        agregace(u, "Agr:" & volba)
        Assert.Equal(lce, cislo(u, soubor, "M01", "P4", "BSK5", "LCE"), 6)
        Assert.Equal(0.5, cislo(u, soubor, "M01", "P4", "BSK5", "OBV"), 6)
        Assert.Equal(ostatni, hodnota(u, soubor, "M01", "P4", "BSK5", "PRU") IsNot Nothing)
    End Sub

    <Fact>
    Public Sub AMissingTableEndsWithTheErrorFileAndWritesNothing()
        Dim u As String = ulohaZeVzoru("VHB")
        File.Delete(Path.Combine(u, "obj_jev.txt"))
        agregace(u, "Agr:AI")
        Assert.Contains("OBJ_JEV", File.ReadAllText(Path.Combine(u, "uloha.err")))
        Assert.Contains("! chyba", File.ReadAllText(Path.Combine(u, "uloha.log")))
        Assert.False(File.Exists(Path.Combine(u, "prfjev_ag.txt")))
        Assert.Equal("", hodnota(u, "prf_jev.txt", "TYPOVL_Z", "P1"))
    End Sub

    <Fact>
    Public Sub StartedByHandFrmParamsComesUpAndItsChoiceRuns()
        Dim u As String = ulohaZeVzoru("VHB")
        spustitRucne(New PRGAGREG.FrmMain(), u, False, "GroupAgr=I", "GroupXY=F")
        Assert.Equal(0.3, cislo(u, "prfjev_ag.txt", "M04", "P4", "CEL"), 3)
        Assert.Equal("U2", hodnota(u, "prf_jev.txt", "UTOK_ID", "P6"))
        Assert.False(File.Exists(Path.Combine(u, "uloha.err")))
    End Sub

    <Fact>
    Public Sub StopAskedDuringTheRunIsLoggedAndEndsWithTheErrorFile()
        Dim u As String = ulohaZeVzoru("VHB")
        spustitRucne(New PRGAGREG.FrmMain(), u, True, "GroupAgr=I")
        Assert.Contains("ukončen na žádost uživatele", File.ReadAllText(Path.Combine(u, "uloha.err")))
        Assert.Contains("PRGAGREG: Ukončení aplikace během výpočtu na žádost uživatele.", File.ReadAllText(Path.Combine(u, "uloha.log")))
        Assert.False(File.Exists(Path.Combine(u, "prfjev_ag.txt")))
    End Sub

End Class
