Imports System.IO
Imports Xunit
Imports UI

''' <summary>
''' The data-model views, the data view of a task, the help menu and the data editors of the
''' ULOHAEDIT rows. Mono's browser keeps no page, so a view is checked by what it leaves that can be
''' read: the form's title, its table list and its menus.
''' </summary>
Public Class UiPohledyTests
    Inherits UiSpravaTest

    Private ReadOnly pohled As FrmViewHtml = Global.UI.My.MyProject.Forms.FrmViewHtml

    ''' <summary>A step of a view that shows no message.</summary>
    Private Shared Sub bezZprav(akce As Action)
        Using d As New Dialogy()
            akce()
            Assert.Equal("", String.Join(vbLf, d.zpravy))
            Assert.Equal(0, d.nazbyt)
        End Using
    End Sub

    Private Function seznam() As String()
        Return hodnoty(pohled.ListViewData.Items, "Tag").ToArray()
    End Function

    Private Shared Function prohlizec() As DLLTOOLS.FrmFileView
        Dim posledni As DLLTOOLS.FrmFileView = Nothing
        For Each f As Form In Application.OpenForms
            If TypeOf f Is DLLTOOLS.FrmFileView Then posledni = f
        Next
        Return posledni
    End Function

    ''' <summary>Profiles of a task, one a row, PRFVS_ID S on every other one.</summary>
    Private Shared Function profily(pocet As Integer) As String
        Dim t As New Text.StringBuilder("PRFJEV_ID;PRFVS_ID;NAZ_PRF" & vbCrLf)
        For i = 1 To pocet
            t.Append("P" & i.ToString("0000") & ";" & If(i Mod 2 = 0, "S", "L") & ";Profil " & i & vbCrLf)
        Next
        Return t.ToString()
    End Function

    <Fact>
    Public Sub DataModelViewsListTheTablesCodesOrTheBuildsOnes()
        Dim tabulky As New List(Of String), tabulkyVhb As New List(Of String), vlastni As New List(Of String)
        For Each radek In File.ReadAllLines(souborprgcfg)
            Dim r() As String = radek.Split("#"c)
            If r(0) = "FILE" AndAlso r.Length > 3 AndAlso r(3) <> "" Then tabulky.Add(r(1))
            If r(0) = "ULOHACOPYCOMPARE" AndAlso r(1) = "VHB" AndAlso r(8) <> "Y" Then tabulkyVhb.Add(r(2))
        Next
        For Each t In tabulky
            If tabulkyVhb.Contains(t) Then vlastni.Add(t)
        Next

        bezZprav(Sub() klik(okno.MenuAdminDMS))
        Assert.Equal("Výpis datového modelu - přehled tabulek", pohled.Text)
        ' each item holds the table's key, with which the data view finds its table
        Assert.Equal(tabulky, seznam())
        Assert.False(pohled.WBMenuFS.Checked)

        bezZprav(Sub() klik(okno.MenuAdminDMT))
        Assert.Equal("Výpis datového modelu - tabulky", pohled.Text)
        Assert.True(pohled.WBMenuCD.Enabled)

        bezZprav(Sub() klik(okno.MenuAdminDMC))
        Assert.Equal("Výpis datového modelu - číselníky", pohled.Text)
        Assert.False(pohled.WBMenuFS.Enabled)

        bezZprav(Sub() klik(okno.MenuAdminDMSTC))
        Assert.Equal("Výpis datového modelu", pohled.Text)

        ' the build's own tables, from the help menu
        bezZprav(Sub() klik(polozka(okno.MenuNap, "Datový model - přehled tabulek")))
        Assert.True(pohled.WBMenuFS.Checked)
        Assert.Equal(vlastni, seznam())
        Assert.DoesNotContain("JAKVST_DAT", seznam())
    End Sub

    <Fact>
    Public Sub DataViewOpensTheTablePickedInItsListPagesAndFilters()
        ulohaSData("data", "prf_jev.txt", profily(4001), "utok.txt", "UTOK_ID;NAZ_TOK" & vbCrLf & "U1;Labe" & vbCrLf)
        bezZprav(Sub() klik(polozka(okno.MenuEdit, "Výpis dat úlohy")))
        Assert.Equal("Výpis dat úlohy", pohled.Text)
        Assert.False(pohled.SplitContainerMain.Panel1Collapsed)
        Assert.Contains("PRF_JEV", seznam())

        pohled.ListViewData.Items(Array.IndexOf(seznam(), "PRF_JEV")).Selected = True
        bezZprav(Sub() udalost(pohled.ListViewData, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        Assert.Equal("4001 záznamů", pohled.WBMenuDInfo.Text)
        Assert.Equal("1/5", pohled.WBMenuDNum.Text)
        bezZprav(AddressOf pohled.WBMenuDNext.PerformClick)
        Assert.Equal("2/5", pohled.WBMenuDNum.Text)
        bezZprav(AddressOf pohled.WBMenuDLast.PerformClick)
        Assert.Equal("5/5", pohled.WBMenuDNum.Text)
        bezZprav(AddressOf pohled.WBMenuDPrev.PerformClick)
        Assert.Equal("4/5", pohled.WBMenuDNum.Text)

        ' field 1 (PRFVS_ID) holds S on every other row: 2000 rows are 2 whole pages, the other
        ' 2001 rows 3
        pohled.WBMenuDFiltr.Text = "1:S"
        bezZprav(AddressOf pohled.WBMenuDDo.PerformClick)
        Assert.Equal("2000 záznamů", pohled.WBMenuDInfo.Text)
        Assert.Equal("1/2", pohled.WBMenuDNum.Text)
        pohled.WBMenuDFiltr.Text = "1:L"
        bezZprav(AddressOf pohled.WBMenuDDo.PerformClick)
        Assert.Equal("1/3", pohled.WBMenuDNum.Text)

        ' the filter typed into the dialog of the record count: Profil 7, 70-79, 700-799
        provest(AddressOf pohled.WBMenuDInfo.PerformClick, vstup("Profil 7"))
        Assert.Equal("111 záznamů", pohled.WBMenuDInfo.Text)
        Assert.Equal(Color.Red, pohled.WBMenuDInfo.ForeColor)
        pohled.WBMenuDFiltr.Text = ""
    End Sub

    <Fact>
    Public Sub HelpMenuOpensThePdfTheLinkAndTheStartDialogWritesItsSettings()
        bezZprav(Sub() klik(polozka(okno.MenuNap, "Licenční podmínky")))
        Dim pdf = prohlizec()
        Assert.Equal("Licenční podmínky", pdf.Text)
        Assert.Equal(exe & "\licence.pdf", CObj(pdf.Controls.Find("PdfView", True)(0)).src)
        pdf.Close()

        ' a link goes to the system's browser, which this machine lacks: no message
        bezZprav(Sub() klik(polozka(okno.MenuNap, "Internetové stránky")))

        klik(polozka(okno.MenuNap, "Úvodní dialog"))
        Dim uvod As FrmUvod = Global.UI.My.MyProject.Forms.FrmUvod
        Assert.True(uvod.Visible)
        Assert.True(uvod.ChkDisable.Checked)
        uvod.ChkDisable.Checked = False
        uvod.ChkCheckWM3.Checked = True
        uvod.RBHelp.Checked = True
        uvod.BtnOK.PerformClick()
        Assert.False(uvod.Visible)
        Assert.Contains("UISTARTDLG#Y", File.ReadAllLines(souboruicfg))
        Assert.Contains("UICHECKWM3#Y", File.ReadAllLines(souboruicfg))
        ' the help it opens is the menu's first
        pdf = prohlizec()
        Assert.Equal("Uživatelská příručka", pdf.Text)
        pdf.Close()
        uicheckwm3 = "N"
        uistartdlg = "N"
    End Sub

    <Fact>
    Public Sub EditorRowsOpenTheDataViewOfTheirTableRunTheEditorAndShowItsCheck()
        ulohaSData("editor", "prf_jev.txt", profily(3))
        bezZprav(Sub() klik(polozka(okno.MenuEdit, "Výpis profilů jevů")))
        Assert.Equal("3 záznamů", pohled.WBMenuDInfo.Text)
        Assert.Equal("1/1", pohled.WBMenuDNum.Text)

        Dim protokol As String = Nothing
        Assert.Equal("", provest(Sub() klik(polozka(okno.MenuEdit, "Kontrola dat")),
                                 Sub(f)
                                     Assert.IsType(Of DLLTOOLS.FrmFileView)(f)
                                     protokol = f.Controls.Find("TextView", True)(0).Text
                                     f.Close()
                                 End Sub))
        ' vhbeditor got the check mode and the task's folder
        Assert.StartsWith("Kontrola dat úlohy: mode=check " & adresarvar & vbCrLf, protokol)
        Assert.Contains("prf_jev.txt: 4 řádků", protokol)

        ' the editor itself, with the row's closing message; its button does the same
        Dim editor = polozka(okno.MenuEdit, "Editor dat")
        Assert.Equal(editor.Tag, okno.PnlL2B.Controls(hodnoty(okno.PnlL2B.Controls, "Text").IndexOf("Editor")).Tag)
        Assert.Equal("Editor dat byl ukončen.", provest(Sub() klik(editor), Dialogy.ano))
        Assert.Equal(FormWindowState.Normal, okno.WindowState)
    End Sub

    <Fact>
    Public Sub WebMapProjectIsCopiedWithTheChosenExtentAndStornoCopiesNothing()
        Dim slozka = ulohaSData("mapa")
        Dim projekt = Path.Combine(slozka, "uloha.wm3")
        provest(Sub() klik(polozka(okno.MenuEdit, "Projekt WebMap v datech úlohy")), storno)
        Assert.False(File.Exists(projekt))

        Dim zpravy = provest(Sub() klik(polozka(okno.MenuEdit, "Projekt WebMap v datech úlohy")),
                             Dialogy.seznam("Povodí Labe [X: -800000/-430000, Y: -1100000/-935000]"), Dialogy.ano)
        Assert.Contains(vbLf & "Soubory projektu WebMap byly doplněny", zpravy)
        Dim meze As New List(Of String)
        For Each r In File.ReadAllLines(projekt)
            If r.Trim() Like "[xy]_m*" Then meze.Add(r.Trim())
        Next
        Assert.Equal({"x_min -800000", "y_min -1100000", "x_max -430000", "y_max -935000"}, meze)
        Assert.True(File.Exists(Path.Combine(slozka, "uloha.cf3")))
    End Sub

    <Fact>
    Public Sub WebmapSavesTheTaskProjectAndTheSystemProjectTakesItWithTheWholeExtent()
        Dim slozka = ulohaSData("prohlizec")
        Dim projekt = Path.Combine(slozka, "uloha.wm3")
        File.WriteAllText(projekt, File.ReadAllText(souborwm3src).Replace("x_min -905000", "x_min -700000"))
        File.SetLastWriteTime(souborwm3src, Now.AddHours(-1))
        Dim zpravy = provest(Sub() klik(polozka(okno.MenuEdit, "Mapový prohlížeč WebMap")), Dialogy.ano, Dialogy.ano)

        Assert.True(zpravy.Contains(vbLf & "Systémový projekt WebMap byl upraven"), zpravy)
        ' the task keeps its own extent; the project webmap saved goes to the system one, with
        ' the extent of all the map areas
        Assert.Contains("  x_min -700000", File.ReadAllLines(projekt))
        Dim system = File.ReadAllLines(souborwm3src)
        Assert.Contains(vbLf & "// uloženo ", vbLf & String.Join(vbLf, system))
        Assert.Contains("  x_min -905000", system)
        Assert.Contains("  y_min -1230000", system)
    End Sub

End Class
