Imports System.IO
Imports Xunit
Imports UI

''' <summary>
''' The data-model views, the data view of a task, the help menu and the data editors of the
''' ULOHAEDIT rows. Mono's browser keeps no page, so a view is checked by what it leaves that can be
''' read: the form's title, its table list and its menus.
''' </summary>
Public Class UiPohledyTests
    Inherits UiSprava

    Private ReadOnly Property pohled As FrmViewHtml
        Get
            Return Global.UI.My.MyProject.Forms.FrmViewHtml
        End Get
    End Property

    ''' <summary>Runs a step of a view; a message box it shows fails the test.</summary>
    Private Shared Sub bezZprav(akce As Action)
        Dim d As New Dialogy
        d.spustit(akce)
        Assert.Empty(d.zpravy)
    End Sub

    Private Function seznam() As String()
        Return pohled.ListViewData.Items.Cast(Of ListViewItem).Select(Function(p) CStr(p.Tag)).ToArray()
    End Function

    ''' <summary>The profiles of a task, one row on each: every other one a discharge (TYP_JEV V).</summary>
    Private Shared Function profily(pocet As Integer) As String
        Dim t As New Text.StringBuilder("PRFJEV_ID;UTOK_ID;NAZ_PRF;TYP_JEV;Q_BIL" & vbCrLf)
        For i = 1 To pocet
            t.Append("P" & i.ToString("0000") & ";U" & (i Mod 4) & ";Profil " & i & ";" & If(i Mod 2 = 0, "V", "O") & ";" & i & vbCrLf)
        Next
        Return t.ToString()
    End Function

    <Fact>
    Public Sub DataModelViewsListTheTablesCodesOrTheBuildsOnes()
        bezZprav(Sub() okno.MenuAdminDMS.PerformClick())
        Assert.Equal("Výpis datového modelu - přehled tabulek", pohled.Text)
        Assert.Equal({"UTOK", "PRF_JEV"}, seznam())
        Assert.False(pohled.WBMenuFS.Checked)

        bezZprav(Sub() okno.MenuAdminDMT.PerformClick())
        Assert.Equal("Výpis datového modelu - tabulky", pohled.Text)
        Assert.True(pohled.WBMenuCD.Enabled)

        bezZprav(Sub() okno.MenuAdminDMC.PerformClick())
        Assert.Equal("Výpis datového modelu - číselníky", pohled.Text)
        Assert.False(pohled.WBMenuFS.Enabled)

        bezZprav(Sub() okno.MenuAdminDMSTC.PerformClick())
        Assert.Equal("Výpis datového modelu", pohled.Text)

        ' the build's own view, from the help menu
        bezZprav(Sub() polozka(okno.MenuNap, "Datový model - přehled tabulek").PerformClick())
        Assert.True(pohled.WBMenuFS.Checked)
        Assert.False(pohled.WBMenuVT.Checked)
        Assert.Equal({"UTOK", "PRF_JEV"}, seznam())
    End Sub

    <Fact>
    Public Sub DataViewOpensTheTablePickedInItsListPagesAndFilters()
        uloha("data", "prf_jev.txt", profily(2500), "utok.txt", "UTOK_ID;NAZ_TOK" & vbCrLf & "U1;Labe" & vbCrLf)
        Dim d As New Dialogy
        d.spustit(Sub() polozka(okno.MenuEdit, "Výpis dat úlohy").PerformClick())
        Assert.Empty(d.zpravy)
        Assert.Equal("Výpis dat úlohy", pohled.Text)
        Assert.False(pohled.SplitContainerMain.Panel1Collapsed)
        Assert.Equal({"UTOK", "PRF_JEV"}, seznam())

        pohled.ListViewData.Items(1).Selected = True
        bezZprav(Sub() Dialogy.udalost(pohled.ListViewData, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        Assert.Equal("2500 záznamů", pohled.WBMenuDInfo.Text)
        Assert.Equal("1/3", pohled.WBMenuDNum.Text)
        bezZprav(Sub() pohled.WBMenuDNext.PerformClick())
        Assert.Equal("2/3", pohled.WBMenuDNum.Text)
        bezZprav(Sub() pohled.WBMenuDLast.PerformClick())
        Assert.Equal("3/3", pohled.WBMenuDNum.Text)
        bezZprav(Sub() pohled.WBMenuDPrev.PerformClick())
        Assert.Equal("2/3", pohled.WBMenuDNum.Text)

        ' field 3 (TYP_JEV) holds V on every other row
        pohled.WBMenuDFiltr.Text = "3:V"
        bezZprav(Sub() pohled.WBMenuDDo.PerformClick())
        Assert.Equal("1250 záznamů", pohled.WBMenuDInfo.Text)
        Assert.Equal("1/2", pohled.WBMenuDNum.Text)

        ' the filter typed into the dialog of the record count
        d = New Dialogy
        d.krok("Form", Sub(f)
                           f.Controls.OfType(Of TextBox).First().Text = "Profil 7"
                           Dialogy.tlacitko(f, "OK").PerformClick()
                       End Sub)
        d.spustit(Sub() pohled.WBMenuDInfo.PerformClick())
        ' Profil 7, 70-79, 700-799
        Assert.Equal("111 záznamů", pohled.WBMenuDInfo.Text)
        Assert.Equal(Color.Red, pohled.WBMenuDInfo.ForeColor)
        pohled.WBMenuDFiltr.Text = ""
    End Sub

    <Fact>
    Public Sub HelpMenuOpensThePdfAndTheStartDialogWritesItsSettings()
        Dim d As New Dialogy
        d.spustit(Sub() polozka(okno.MenuNap, "Licenční podmínky").PerformClick())
        Dim pdf = Application.OpenForms.OfType(Of DLLTOOLS.FrmFileView).Last()
        Assert.Equal("Licenční podmínky", pdf.Text)
        Assert.Equal(exe & "\licence.pdf", CObj(Dialogy.prvek(pdf, "PdfView")).src)
        pdf.Close()

        ' a link goes to the system, with no message
        d.spustit(Sub() polozka(okno.MenuNap, "Internetové stránky").PerformClick())
        Assert.Empty(d.zpravy)

        polozka(okno.MenuNap, "Úvodní dialog").PerformClick()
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
        ' the help it opens is the first one of the menu
        pdf = Application.OpenForms.OfType(Of DLLTOOLS.FrmFileView).Last()
        Assert.Equal("Uživatelská příručka", pdf.Text)
        pdf.Close()
        uicheckwm3 = "N"
        uistartdlg = "N"
    End Sub

    <Fact>
    Public Sub EditorRowsOpenTheDataViewOfTheirTableAndTheCheckShowsKontrolaLog()
        Dim slozka = uloha("editor", "prf_jev.txt", profily(3))
        Dim d As New Dialogy
        d.spustit(Sub() polozka(okno.MenuEdit, "Výpis profilů jevů").PerformClick())
        Assert.Empty(d.zpravy)
        Assert.Equal("3 záznamů", pohled.WBMenuDInfo.Text)
        Assert.Equal("1/1", pohled.WBMenuDNum.Text)

        Dim protokol As String = Nothing
        d = New Dialogy
        d.krok("FrmFileView", Sub(f)
                                  protokol = Dialogy.prvek(f, "TextView").Text
                                  f.Close()
                              End Sub)
        d.spustit(Sub() polozka(okno.MenuEdit, "Kontrola dat").PerformClick())
        Assert.StartsWith("Kontrola dat úlohy: mode=check " & slozka.Replace("/data/", "/data\"), protokol.Replace(exe & "\data", exe & "/data"))
        Assert.Contains("prf_jev.txt: 4 řádků", protokol)
        Assert.Empty(d.zpravy)

        ' the editor itself, with the row's closing message
        d = New Dialogy
        d.zprava("BtnYes")
        d.spustit(Sub() okno.PnlL2B.Controls.OfType(Of Button).First(Function(b) b.Text = "Editor").PerformClick())
        Assert.Equal({"Editor dat byl ukončen."}, d.zpravy)
        Assert.True(okno.WindowState = FormWindowState.Normal)
    End Sub

    <Fact>
    Public Sub WebMapProjectIsCopiedWithTheChosenExtentAndStornoCopiesNothing()
        Dim slozka = uloha("mapa")
        Dim projekt = Path.Combine(slozka, "uloha.wm3")
        Dim d As New Dialogy
        d.zprava("BtnCancel", "Povodí Labe")
        d.spustit(Sub() polozka(okno.MenuEdit, "Projekt WebMap v datech úlohy").PerformClick())
        Assert.False(File.Exists(projekt))

        d = New Dialogy
        d.zprava("BtnYes", "Povodí Labe").zprava("BtnYes")
        d.spustit(Sub() polozka(okno.MenuEdit, "Projekt WebMap v datech úlohy").PerformClick())
        Assert.StartsWith("Soubory projektu WebMap byly doplněny", d.zpravy(1))
        Dim radky = File.ReadAllLines(projekt).Select(Function(r) r.Trim())
        Assert.Equal({"x_min -800000", "y_min -1100000", "x_max -430000", "y_max -935000"}, radky.Where(Function(r) r Like "[xy]_m*"))
        Assert.True(File.Exists(Path.Combine(slozka, "uloha.cf3")))
    End Sub

    <Fact>
    Public Sub WebmapSavesTheTaskProjectAndTheSystemProjectTakesItWithTheWholeExtent()
        Dim slozka = uloha("prohlizec")
        Dim projekt = Path.Combine(slozka, "uloha.wm3")
        File.WriteAllText(projekt, File.ReadAllText(souborwm3src).Replace("x_min -905000", "x_min -700000"))
        File.SetLastWriteTime(souborwm3src, Now.AddHours(-1))
        Dim d As New Dialogy
        d.zprava("BtnYes").zprava("BtnYes")
        d.spustit(Sub() polozka(okno.MenuEdit, "Mapový prohlížeč WebMap").PerformClick())

        Assert.StartsWith("Systémový projekt WebMap byl upraven", d.zpravy(1))
        ' the task keeps its own extent, the saved project goes to the system one
        Assert.Contains("  x_min -700000", File.ReadAllLines(projekt))
        Dim system = File.ReadAllLines(souborwm3src)
        Assert.Contains(system, Function(r) r.StartsWith("// uloženo "))
        Assert.Contains("  x_min -905000", system)
        Assert.Contains("  y_min -1230000", system)
    End Sub

End Class
