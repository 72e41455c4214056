Imports System.IO
Imports System.Reflection
Imports Xunit
Imports UI

''' <summary>
''' The main window in admin mode, as each test of the administrator's jobs starts: the stand-ins
''' and the model's WebMap project beside the configuration, both files put back at the end.
''' </summary>
Public MustInherit Class UiSpravaTest
    Inherits UiUlohyTest
    Implements IDisposable

    ''' <summary>
    ''' Runs after the base class has built the main window. pripravit returns the folder from its
    ''' first call, so every test of every class shares this one exe folder.
    ''' </summary>
    Protected ReadOnly exe As String = pripravit()

    Public Sub New()
        ' The programs and documents are copied again for each test, overwriting, because the
        ' folder is shared and an earlier test may have changed them. The help test expects
        ' licence.pdf right here.
        For Each soubor In {"vhbeditor.exe", "webmap.exe", "vhbeditor.wm3", "vhbeditor.cf3", "napoveda.pdf", "licence.pdf"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, soubor), Path.Combine(exe, soubor), True)
        Next
        souborchk = exe & "\kontrola.log"
        ' souborwm3src is the copy made above, so the WebMap tests change and date that copy. The
        ' next test's constructor overwrites it again.
        souborwm3src = exe & "\vhbeditor.wm3"
        ' uiadmin is set before the reload so the main window is rebuilt in admin mode, and klik
        ' on MenuAdminKonec finds the item enabled and available. UiUlohyTest.Dispose sets it back
        ' to N.
        uiadmin = "Y"
        konfiguraceNacist(True, False, "")
    End Sub

    ''' <summary>
    ''' Shadows re-implements IDisposable.Dispose, so the test runner's call lands here. The base
    ''' cleanup runs last through MyBase.Dispose, and its configuration reload then reads the files
    ''' restored below.
    ''' </summary>
    Public Shadows Sub Dispose() Implements IDisposable.Dispose
        ' A snapshot of the open forms is walked rather than Application.OpenForms itself, whose
        ' contents may change while forms are being hidden.
        Dim formy As New List(Of Form)
        For Each f As Form In Application.OpenForms
            formy.Add(f)
        Next
        For Each f In formy
            ' Views and dialogs left on screen are hidden, not closed, because they are the
            ' default instances of My.MyProject.Forms that later tests reuse. The main window
            ' stays as it is.
            If f IsNot okno And f.Visible Then f.Hide()
        Next
        ' The configuration editor and import tests rewrite both files, so the shipped copies go
        ' back before the base reload reads them.
        For Each soubor In {"prg.cfg", "ui.cfg"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, soubor), Path.Combine(exe, soubor), True)
        Next
        MyBase.Dispose()
    End Sub

    ''' <summary>A task of build VHB with the given tables, in a task folder of the test's own, selected.</summary>
    Protected Function ulohaSData(nazev As String, ParamArray tabulky() As String) As String
        ' slozkaUloh with no task names makes a fresh, uniquely named task folder, adds it to the
        ' folder list and selects it.
        Dim slozka = Path.Combine(slozkaUloh(okno), nazev)
        Directory.CreateDirectory(slozka)
        ' Only an info file of build VHB in state OK is written and no sample tables are copied,
        ' so the task holds just the tables passed in.
        File.WriteAllText(Path.Combine(slozka, "uloha.inf"), "SESTAVENI#VHB" & vbCrLf & "STAV#OK" & vbCrLf)
        ' tabulky alternates file name and content. For example, ("a.txt", x, "b.txt", y) gives i
        ' = 0 and 2. An odd count makes tabulky(i + 1) run past the end.
        For i = 0 To tabulky.Length - 1 Step 2
            File.WriteAllText(Path.Combine(slozka, tabulky(i)), tabulky(i + 1))
        Next
        ' The task list is read again so the new task is in it before vybrat, which asserts that
        ' its name reached TxtUlohaID.
        ulohyRefresh(Nothing)
        vybrat(okno, nazev)
        Return slozka
    End Function

    Protected Shared Function polozka(menu As ToolStripMenuItem, text As String) As ToolStripMenuItem
        ' Only direct drop-down items are searched, separators drop out by the type test, and the
        ' first exact text match wins. Nothing comes back when none matches, and klik then fails
        ' on it.
        For Each p As ToolStripItem In menu.DropDownItems
            If TypeOf p Is ToolStripMenuItem AndAlso p.Text = text Then Return p
        Next
        Return Nothing
    End Function

    Protected Shared Function radky(soubor As String, klic As String) As String()
        Dim vysledek As New List(Of String)
        For Each r In File.ReadAllLines(soubor)
            If r.StartsWith(klic) Then vysledek.Add(r)
        Next
        Return vysledek.ToArray()
    End Function

    ''' <summary>The rows of a grid with the code in their first cell.</summary>
    Protected Shared Function radkyKodu(g As DataGridView, kod As String) As List(Of DataGridViewRow)
        Dim vysledek As New List(Of DataGridViewRow)
        For Each r As DataGridViewRow In g.Rows
            ' Value is compared late-bound. The grid's empty new-row line holds Nothing, which
            ' compares as an empty string, so it matches no non-empty code.
            If r.Cells(0).Value = kod Then vysledek.Add(r)
        Next
        Return vysledek
    End Function

    ''' <summary>Raises a control's event as the user's click or key does, through its On... method.</summary>
    Protected Shared Sub udalost(o As Object, metoda As String, argumenty As EventArgs)
        ' GetMethod finds the protected On... methods inherited from Control by name and by the
        ' argument's runtime type. A wrong name gives Nothing, and the call then fails at Invoke.
        o.GetType().GetMethod(metoda, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {argumenty.GetType()}, Nothing).Invoke(o, {argumenty})
    End Sub

    Protected Shared Function pravyKlik(sloupec As Integer, radek As Integer) As DataGridViewCellMouseEventArgs
        ' A single right-button click at 0,0 on the given column and row index, as the editors'
        ' CellMouseClick handlers receive it.
        Return New DataGridViewCellMouseEventArgs(sloupec, radek, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
    End Function

    Protected Shared ReadOnly storno As Action(Of Form) = Sub(f) CType(f.Controls.Find("BtnCancel", True)(0), Button).PerformClick()

    ''' <summary>A file or folder dialog that a job makes for itself: Mono's dialog form knows it as its owner.</summary>
    Protected Shared Function zvolit(cesta As String) As Action(Of Form)
        ' The CommonDialog is read from the dialog form's private field owner and handed to
        ' Dialogy.cesta, which sets its path. If the field is absent the answer throws, and
        ' Dialogy records the error and closes the form.
        Return Sub(f) Dialogy.cesta(f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), cesta)(f)
    End Function

    ''' <summary>Visual Basic's InputBox: types the text and clicks OK.</summary>
    Protected Shared Function vstup(text As String) As Action(Of Form)
        ' Unlike Dialogy.vstup, which fills a message box's TxtMsg, this walks only the form's
        ' top-level controls. Every TextBox gets the text and the button captioned OK is clicked;
        ' with no such button, ok stays Nothing and the click throws.
        Return Sub(f)
                   Dim ok As Button = Nothing
                   For Each c As Control In f.Controls
                       If TypeOf c Is TextBox Then c.Text = text
                       If TypeOf c Is Button AndAlso c.Text = "OK" Then ok = c
                   Next
                   ok.PerformClick()
               End Sub
    End Function

End Class

''' <summary>The administrator's jobs: admin mode, the configuration editor and files, network settings.</summary>
Public Class UiSpravaTests
    Inherits UiSpravaTest

    <Fact>
    Public Sub AdminModeTurnsOnWithAOnTheAboutSplashOrInUiCfgAndOffFromItsMenu()
        ' The constructor turned admin mode on, so this first click ends it.
        klik(okno.MenuAdminKonec)
        Assert.False(okno.MenuAdmin.Visible)

        Dim splash = Global.UI.My.MyProject.Forms.FrmSplash
        klik(polozka(okno.MenuNap, "O aplikaci"))
        Assert.True(splash.Visible)
        ' Only an upper-case A switches admin mode on: the lower-case key leaves uiadmin at N and
        ' the splash open.
        udalost(splash, "OnKeyPress", New KeyPressEventArgs("a"c))
        Assert.Equal("N", uiadmin)
        udalost(splash, "OnKeyPress", New KeyPressEventArgs("A"c))
        Assert.False(splash.Visible)
        Assert.True(okno.MenuAdmin.Visible)

        klik(okno.MenuAdminKonec)
        Assert.Equal("N", uiadmin)
        Assert.False(okno.MenuAdmin.Visible)

        ' The setting written to ui.cfg takes effect on the next load. Dispose restores the file
        ' afterwards.
        konfiguraceUiCfgModifikovat("UIADMIN", "Y")
        konfiguraceNacist(False, False, "")
        Assert.True(okno.MenuAdmin.Visible)
    End Sub

    <Fact>
    Public Sub ConfigEditorEditsARowInTheRowAndListEditorsAndSavesBothFilesWhole()
        ' a row for the lock button, which the editor offers under the control's own name
        Dim zamek = "ULOHAMENU#VHB#BTNULOHAAKT#Y#Zámek;Odemknuto;Zamknuto;Jiné sestavení;Otevřeno jinde#"
        ' Appended before the editor opens, so the editor loads this row and must write it back
        ' unchanged.
        File.AppendAllText(souborprgcfg, zamek & vbCrLf)
        ' Expected back in ui.cfg as VMPOCETSLOUPCU#3.
        vmPOCETSLOUPCU = 3
        ' The answers nest. The right click inside the first answer opens the row editor modally,
        ' and the timer answers it with the second. That one's right click opens the list editor
        ' for the third. Only when both have closed does the first answer go on to save, and the
        ' fourth confirms the save notice.
        Dim zpravy = provest(Sub() klik(okno.MenuAdminCfg),
            Sub(f)
                Dim k As FrmConfig = f
                Assert.Equal("VHB", k.DGSestaveni.Rows(0).Cells(0).Value)
                Assert.Equal("N", k.CmbUIAdmin.Text)
                Dim prirucka As DataGridViewRow = Nothing
                For Each r In radkyKodu(k.DGUlohaHelp, "VHB")
                    If r.Cells(3).Value = "napoveda.pdf" Then prirucka = r
                Next
                ' right click opens the row editor, whose right click opens the list editor
                udalost(k.DGUlohaHelp, "OnCellMouseClick", pravyKlik(2, prirucka.Index))
                ' The list editor's rows come back joined by a semicolon: its first row renamed to
                ' Příručka, plus the added row Licence.
                Assert.Equal("Příručka;Licence", prirucka.Cells(2).Value)
                k.BtnSaveCfg.PerformClick()
                Dialogy.kliknout(k.LblClose)
            End Sub,
            Sub(f)
                Dim r As FrmConfigRow = f
                udalost(r.DGRow, "OnCellMouseClick", pravyKlik(1, 2))
                Assert.Equal("Příručka;Licence", r.DGRow.Rows(2).Cells(1).Value)
                Dialogy.kliknout(r.LblCloseOk)
            End Sub,
            Sub(f)
                Dim a As FrmConfigRowA = f
                Assert.Equal("Uživatelská příručka", a.DGRowA.Rows(0).Cells(1).Value)
                a.DGRowA.Rows(0).Cells(1).Value = "Příručka"
                a.DGRowA.Rows.Add("01", "Licence")
                Dialogy.kliknout(a.LblCloseOk)
            End Sub,
            Dialogy.ano)

        Assert.Equal("Změny v konfiguraci byly uloženy.", zpravy)
        Assert.Contains("ULOHAHELP#VHB#1#Příručka;Licence#napoveda.pdf#N#Příručka k aplikaci", File.ReadAllLines(souborprgcfg))
        Assert.Contains(zamek, File.ReadAllLines(souborprgcfg))
        ' the data model rows come back whole, with every field of the editor's columns
        Assert.Equal(modelDat(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "prg.cfg")), modelDat(souborprgcfg))
        ' ui.cfg is rewritten as exactly these eight lines in this order, and its UIMODE line is
        ' the shipped one.
        Assert.Equal({radky(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ui.cfg"), "UIMODE#")(0), "UIADMIN#N", "UIADMINR#Y", "UILOCKS#N", "UISTARTDLG#N", "UICOLORVSU#Y", "UICHECKWM3#N", "VMPOCETSLOUPCU#3"}, File.ReadAllLines(souboruicfg))
        ' the main window was built again from the saved files
        Assert.NotNull(polozka(okno.MenuNap, "Příručka;Licence"))
    End Sub

    ''' <summary>The data model rows (FILE#) of a configuration without their trailing empty fields, sorted.</summary>
    Private Shared Function modelDat(soubor As String) As String()
        ' TrimEnd strips every trailing #, so "FILE#A#x##" and "FILE#A#x" compare equal. Sorting
        ' removes any difference in row order.
        Dim vysledek() As String = radky(soubor, "FILE#")
        For i = 0 To UBound(vysledek)
            vysledek(i) = vysledek(i).TrimEnd("#"c)
        Next
        Array.Sort(vysledek)
        Return vysledek
    End Function

    <Fact>
    Public Sub ConfigEditorAddsCopiesRenamesAndDeletesABuildWithItsRows()
        ' Starts True, so the assertion after the job passes only if the row editor's BeginEdit
        ' refused the edit.
        Dim upravitelny As Boolean = True
        ' Substring(7) drops "UIMODE#" and leaves the build list, for example "VHB;JAK".
        Dim sestaveni = radky(souboruicfg, "UIMODE#")(0).Substring(7)
        ' Message boxes in order: the build choice for TST, the rename to TS2, the deletion of
        ' TS2, the build choice for KOP, and the save notice. The row editor between them adds no
        ' text, so zpravy splits into 5 entries.
        Dim zpravy = provest(Sub() klik(okno.MenuAdminCfg),
            Sub(f)
                Dim k As FrmConfig = f
                Dim g = k.DGSestaveni
                k.TabsConfig.SelectedTab = k.TabSestaveni
                ' Lets the tab switch be processed before the grids are read and edited.
                Application.DoEvents()
                Dim vhb As Integer = radkyKodu(k.DGUlohaEdit, "VHB").Count
                ' a new build, its rows copied from VHB (Mono's grid reads the cells of its new-row
                ' line as empty, so the row is added first)
                Dim nova = g.Rows.Add()
                ' Committing a code in the new row asks which build to copy from; the second
                ' answer picks VHB, and every VHB edit row is copied under TST.
                prepsat(g, nova, "TST")
                Assert.Equal(vhb, radkyKodu(k.DGUlohaEdit, "TST").Count)
                Assert.Equal(sestaveni & ";TST", k.CmbUIMode.Text)
                ' renamed with its rows
                prepsat(g, nova, "TS2")
                Assert.Equal(vhb, radkyKodu(k.DGUlohaEdit, "TS2").Count)
                Assert.Equal(0, radkyKodu(k.DGUlohaEdit, "TST").Count)
                ' the row editor keeps the build code from editing
                udalost(g, "OnCellMouseClick", pravyKlik(0, nova))
                ' deleted with its rows (the Delete key: the grid asks, then removes the row)
                Dim mazani As New DataGridViewRowCancelEventArgs(g.Rows(nova))
                ' Raising UserDeletingRow runs the grid's handler, which asks for confirmation
                ' (the fifth answer), and Cancel stays False. The event does not remove the row,
                ' so the test removes it as the grid would.
                udalost(g, "OnUserDeletingRow", mazani)
                Assert.False(mazani.Cancel)
                g.Rows.RemoveAt(nova)
                Assert.Equal(0, radkyKodu(k.DGUlohaEdit, "TS2").Count)
                Assert.Equal(vhb, radkyKodu(k.DGUlohaEdit, "VHB").Count)
                Assert.Equal(sestaveni, k.CmbUIMode.Text)
                ' a copy kept to the file
                prepsat(g, g.Rows.Add(), "KOP")
                ' KOP again copied VHB's rows through the sixth answer, and the seventh confirms
                ' this save.
                k.BtnSaveCfg.PerformClick()
                Dialogy.kliknout(k.LblClose)
            End Sub,
            Dialogy.seznam("VHB"), Dialogy.ano,
            Sub(f)
                Dim r As FrmConfigRow = f
                Assert.Equal("Kód sestavení", r.DGRow.Rows(0).Cells(0).Value)
                r.DGRow.CurrentCell = r.DGRow.Rows(0).Cells(1)
                upravitelny = r.DGRow.BeginEdit(True)
                Dialogy.kliknout(r.LblCloseCancel)
            End Sub,
            Dialogy.ano, Dialogy.seznam("VHB"), Dialogy.ano).Split(vbLf)

        Assert.False(upravitelny)
        Assert.Equal(5, zpravy.Length)
        Assert.StartsWith("Kód sestavení ""TST"" bude změněn na ""TS2""", zpravy(1))
        Assert.StartsWith("Sestavení ""TS2"" bude odstraněno", zpravy(2))
        ' With the prefix swapped, KOP's edit rows equal VHB's in content and order.
        Assert.Equal(String.Join(vbLf, radky(souborprgcfg, "ULOHAEDIT#VHB#")), Replace(String.Join(vbLf, radky(souborprgcfg, "ULOHAEDIT#KOP#")), "ULOHAEDIT#KOP#", "ULOHAEDIT#VHB#"))
        Assert.Empty(radky(souborprgcfg, "ULOHAEDIT#TS"))
        Assert.Contains("UIMODE#" & sestaveni & ";KOP", File.ReadAllLines(souboruicfg))
        ' the reloaded main window offers the new build
        Assert.Contains("SESTAVENI#KOP", hodnoty(okno.MenuSestaveni.DropDownItems, "Tag"))
    End Sub

    ''' <summary>A code typed into a cell of the build grid, as the grid's own editing does it.</summary>
    Private Shared Sub prepsat(g As DataGridView, radek As Integer, kod As String)
        ' BeginEdit(True) selects the cell's text, the editing control's text is replaced, and
        ' EndEdit commits it through the grid's own editing path, so the editor's cell handlers
        ' and their dialogs run. Either call returning False fails the test.
        g.CurrentCell = g.Rows(radek).Cells(0)
        Assert.True(g.BeginEdit(True))
        g.EditingControl.Text = kod
        Assert.True(g.EndEdit())
    End Sub

    <Fact>
    Public Sub ConfigEditorSortsTheTabsGridOnDoubleClickAndShowsTheBuildsCodes()
        Dim zpravy = provest(Sub() klik(okno.MenuAdminCfg),
            Sub(f)
                Dim k As FrmConfig = f
                k.TabsConfig.SelectedTab = k.TabUlohaHelp
                ' The first VHB help row gets order 99, so after the double-click sort it must be
                ' the last VHB row, with the orders ascending.
                radkyKodu(k.DGUlohaHelp, "VHB")(0).Cells(1).Value = "99"
                udalost(k.TabsConfig, "OnDoubleClick", EventArgs.Empty)
                Dim vhb As New List(Of Integer)
                For Each r In radkyKodu(k.DGUlohaHelp, "VHB")
                    vhb.Add(CInt(r.Cells(1).Value))
                Next
                Dim serazene As New List(Of Integer)(vhb)
                serazene.Sort()
                Assert.Equal(serazene, vhb)
                Assert.Equal(99, vhb(vhb.Count - 1))
                k.BtnSDMC.PerformClick()
                Dim pohled = Global.UI.My.MyProject.Forms.FrmViewHtml
                Assert.Equal("Výpis datového modelu - číselníky", pohled.Text)
                Assert.True(pohled.WBMenuFS.Checked)
                Dialogy.kliknout(k.LblClose)
            End Sub,
            Dialogy.ne)
        Assert.Equal("V konfiguraci byly provedeny změny. Uložit?", zpravy)
    End Sub

    <Fact>
    Public Sub ConfigFilesExportAndImportThroughTheFileDialogs()
        Dim cil = Path.Combine(exe, "export_prg.cfg")
        ' The path is typed into the main window's SaveFileDialog, then the notice is confirmed;
        ' the export must equal prg.cfg as text.
        provest(Sub() klik(okno.MenuAdminCfgFilesPrgExp), Dialogy.cesta(okno.SaveFileDialog, cil), Dialogy.ano)
        Assert.Equal(File.ReadAllText(souborprgcfg), File.ReadAllText(cil))

        Dim zdroj = Path.Combine(exe, "jiny_ui.cfg")
        ' A two-line ui.cfg. After the import the file equals it as text, and Dispose puts the
        ' shipped one back.
        File.WriteAllText(zdroj, "UIMODE#VHB" & vbCrLf & "UISTARTDLG#Y" & vbCrLf)
        Dim zpravy = provest(Sub() klik(okno.MenuAdminCfgFilesUiImp), Dialogy.cesta(okno.OpenFileDialog, zdroj), Dialogy.ano)
        Assert.Equal(File.ReadAllText(zdroj), File.ReadAllText(souboruicfg))
        Assert.Equal("Soubor s konfiguračními parametry aplikace byl importován.", zpravy)
    End Sub

    <Fact>
    Public Sub NetworkSettingsRunTheCaspolPickedInTheDialogWithTheGroupAndFolder()
        ' The answers confirm, pick caspol.exe from the runtime's own folder in a file dialog the
        ' job creates, confirm, pick the exe folder, name the group and confirm twice. vstup here
        ' is the class's own InputBox answer.
        Dim caspol = Path.Combine(Runtime.InteropServices.RuntimeEnvironment.GetRuntimeDirectory(), "caspol.exe")
        Dim zpravy = provest(Sub() klik(okno.MenuAdminSettingsNet),
                             Dialogy.ano, zvolit(caspol), Dialogy.ano, zvolit(exe), vstup("Síť ""A"""), Dialogy.ano, Dialogy.ano)

        ' The group name loses its quotes: Síť "A" becomes "Síť A" in the command, and the URL is
        ' the folder with \* appended.
        Assert.EndsWith(vbLf & "Nastavení oprávnění bude provedeno příkazem:" & vbNewLine & caspol & " -m -ag ""Síť A"" -url ""file://" & exe & "\*"" FullTrust" & vbLf & "Nastavení bylo dokončeno.", zpravy)
    End Sub

End Class
