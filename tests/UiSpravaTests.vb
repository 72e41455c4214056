Imports System.IO
Imports System.Reflection
Imports Xunit
Imports UI

''' <summary>
''' Answers the modal dialogs that a job opens, as a user would. A timer waits for the form of the
''' next step (by type name) and runs the step on it; a step that opens another dialog goes on
''' while the timer answers that one. A message box that no step expects is closed, and its text
''' is kept in zpravy with a leading "!", as are the texts of the boxes the steps answer.
''' </summary>
Public Class Dialogy

    Private ReadOnly kroky As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Private ReadOnly rozpracovane As New List(Of Form)
    Public ReadOnly zpravy As New List(Of String)
    Private limit As Date
    Private chyba As Exception

    Public Function krok(typ As String, akce As Action(Of Form)) As Dialogy
        kroky.Enqueue(New KeyValuePair(Of String, Action(Of Form))(typ, akce))
        Return Me
    End Function

    ''' <summary>A message box answered with the named button (BtnYes, BtnNo, BtnCancel), after
    ''' picking the list item that starts with polozka.</summary>
    Public Function zprava(tlacitko As String, Optional polozka As String = Nothing) As Dialogy
        Return krok("FrmMsgBox", Sub(f)
                                     zpravy.Add(prvek(f, "LblMsg").Text)
                                     If polozka IsNot Nothing Then
                                         Dim seznam As ComboBox = prvek(f, "CmbMsg")
                                         For i = 0 To seznam.Items.Count - 1
                                             If seznam.Items(i).ToString().StartsWith(polozka) Then seznam.SelectedIndex = i
                                         Next
                                     End If
                                     CType(prvek(f, tlacitko), Button).PerformClick()
                                 End Sub)
    End Function

    ''' <summary>A file dialog of Mono, given the path as typed into its name box.</summary>
    Public Function soubor(cesta As String) As Dialogy
        Return krok("DialogForm", Sub(f)
                                      Dim dialog As Object = pole(f, "owner")
                                      CType(pole(dialog, "fileNameComboBox"), ComboBox).Text = cesta
                                      CType(pole(dialog, "openSaveButton"), Button).PerformClick()
                                  End Sub)
    End Function

    ''' <summary>Runs the job; the dialogs it opens are answered until the steps run out.</summary>
    Public Sub spustit(akce As Action)
        Dim casovac As New Timer With {.Interval = 100}
        AddHandler casovac.Tick, AddressOf tik
        limit = Now.AddSeconds(60)
        casovac.Start()
        Try
            akce()
            Do While (kroky.Count > 0 Or rozpracovane.Count > 0) And Now < limit And chyba Is Nothing
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
        Finally
            casovac.Stop()
            casovac.Dispose()
        End Try
        If chyba IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(chyba).Throw()
        Assert.True(kroky.Count = 0, "dialog nebyl otevřen: " & If(kroky.Count > 0, kroky.Peek().Key, "") & " (zprávy: " & String.Join(" / ", zpravy) & ")")
    End Sub

    Private Sub tik(sender As Object, e As EventArgs)
        Dim okna As New List(Of Form)
        For Each f As Form In Application.OpenForms
            If f.Visible And Not rozpracovane.Contains(f) Then okna.Add(f)
        Next
        If kroky.Count > 0 And Now < limit And chyba Is Nothing Then
            Dim dalsi = kroky.Peek()
            Dim okno As Form = okna.FindLast(Function(f) f.GetType().Name = dalsi.Key)
            If okno Is Nothing Then Exit Sub
            kroky.Dequeue()
            rozpracovane.Add(okno)
            ' The step runs from the form's queue, not inside this tick, so that the timer goes on
            ' ticking while a dialog of the step waits.
            okno.BeginInvoke(New MethodInvoker(Sub()
                                                   Try
                                                       dalsi.Value.Invoke(okno)
                                                   Catch ex As Exception
                                                       If chyba Is Nothing Then chyba = ex
                                                   Finally
                                                       rozpracovane.Remove(okno)
                                                   End Try
                                               End Sub))
        Else
            For Each f In okna
                If f.Modal Then
                    zpravy.Add("!" & If(f.GetType().Name = "FrmMsgBox", prvek(f, "LblMsg").Text, f.Text))
                    rozpracovane.Add(f)
                    f.BeginInvoke(New MethodInvoker(Sub()
                                                        f.Close()
                                                        rozpracovane.Remove(f)
                                                    End Sub))
                End If
            Next
        End If
    End Sub

    Public Shared Function prvek(okno As Control, nazev As String) As Control
        Return okno.Controls.Find(nazev, True)(0)
    End Function

    Public Shared Function tlacitko(okno As Control, text As String) As Button
        For Each c As Control In okno.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then Return c
            Dim b = tlacitko(c, text)
            If b IsNot Nothing Then Return b
        Next
        Return Nothing
    End Function

    Public Shared Function pole(o As Object, nazev As String) As Object
        Dim t = o.GetType()
        Do
            Dim f = t.GetField(nazev, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
            If f IsNot Nothing Then Return f.GetValue(o)
            t = t.BaseType
        Loop
    End Function

    ''' <summary>Raises a control's event as the user's click or key would, through its On... method.</summary>
    Public Shared Sub udalost(o As Object, metoda As String, argumenty As EventArgs)
        o.GetType().GetMethod(metoda, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {argumenty.GetType()}, Nothing).Invoke(o, {argumenty})
    End Sub

End Class

''' <summary>
''' The main window in admin mode, as each UI test of this part starts: the shipped configuration,
''' the stand-ins and the model's files in the exe folder. Both files are put back at the end.
''' </summary>
Public MustInherit Class UiSprava
    Implements IDisposable

    Protected ReadOnly exe As String
    Protected ReadOnly okno As FrmMain

    Public Sub New()
        exe = pripravit()
        AddHandler AppDomain.CurrentDomain.FirstChanceException, Sub(o, e) IO.File.AppendAllText("/tmp/fce.log", e.Exception.GetType().Name & ": " & e.Exception.Message & vbLf & New Diagnostics.StackTrace(1, False).ToString() & vbLf)
        okno = hlavniOkno()
        For Each soubor In {"vhbeditor.exe", "webmap.exe", "caspol.exe", "vhbeditor.wm3", "vhbeditor.cf3", "napoveda.pdf", "licence.pdf"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, soubor), Path.Combine(exe, soubor), True)
        Next
        souborchk = exe & "\kontrola.log"
        souborwm3src = exe & "\vhbeditor.wm3"
        uiadmin = "Y"
        konfiguraceNacist(True, False, "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f IsNot okno And f.Visible Then f.Hide()
        Next
        For Each soubor In {"prg.cfg", "ui.cfg"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, soubor), Path.Combine(exe, soubor), True)
        Next
        uiadmin = "N"
        konfiguraceNacist(True, False, "")
    End Sub

    ''' <summary>A task in the default task folder, selected in the main window.</summary>
    Protected Function uloha(nazev As String, ParamArray tabulky() As String) As String
        Dim slozka = Path.Combine(exe, "data", nazev)
        If Directory.Exists(slozka) Then Directory.Delete(slozka, True)
        Directory.CreateDirectory(slozka)
        File.WriteAllText(Path.Combine(slozka, "uloha.inf"), "SESTAVENI#VHB" & vbCrLf & "STAV#OK" & vbCrLf)
        For i = 0 To tabulky.Length - 1 Step 2
            File.WriteAllText(Path.Combine(slozka, tabulky(i)), tabulky(i + 1))
        Next
        okno.LstUloziste.Items(0).Selected = True
        ulohyRefresh(Nothing)
        For Each polozka As ListViewItem In okno.LstVarianta.Items
            polozka.Selected = (polozka.Text = nazev)
        Next
        Application.DoEvents()
        Return slozka
    End Function

    Protected Shared Function polozka(menu As ToolStripMenuItem, text As String) As ToolStripItem
        Return menu.DropDownItems.Cast(Of ToolStripItem).First(Function(p) p.Text = text)
    End Function

    Protected Shared Function radky(soubor As String, klic As String) As String()
        Return File.ReadAllLines(soubor).Where(Function(r) r.StartsWith(klic)).ToArray()
    End Function

End Class

''' <summary>The UI's jobs of an administrator.</summary>
Public Class UiSpravaTests
    Inherits UiSprava

    <Fact>
    Public Sub AdminModeTurnsOnWithAOnTheAboutSplashOrInUiCfgAndOffFromItsMenu()
        okno.MenuAdminKonec.PerformClick()
        Assert.False(okno.MenuAdmin.Visible)

        polozka(okno.MenuNap, "O aplikaci").PerformClick()
        Assert.True(Global.UI.My.MyProject.Forms.FrmSplash.Visible)
        Dialogy.udalost(Global.UI.My.MyProject.Forms.FrmSplash, "OnKeyPress", New KeyPressEventArgs("a"c))
        Assert.Equal("N", uiadmin)
        Dialogy.udalost(Global.UI.My.MyProject.Forms.FrmSplash, "OnKeyPress", New KeyPressEventArgs("A"c))
        Assert.False(Global.UI.My.MyProject.Forms.FrmSplash.Visible)
        Assert.True(okno.MenuAdmin.Visible)

        okno.MenuAdminKonec.PerformClick()
        Assert.Equal("N", uiadmin)
        Assert.False(okno.MenuAdmin.Visible)

        konfiguraceUiCfgModifikovat("UIADMIN", "Y")
        konfiguraceNacist(False, False, "")
        Assert.True(okno.MenuAdmin.Visible)
    End Sub

    <Fact>
    Public Sub ConfigEditorEditsARowInTheRowAndListEditorsAndSavesBothFilesWhole()
        ' a row for the lock button, which the editor offers under the control's own name
        File.AppendAllText(souborprgcfg, "ULOHAMENU#VHB#BTNULOHAAKT#Y#Zámek;Odemknuto;Zamknuto;Jiné sestavení;Otevřeno jinde#" & vbCrLf)
        vmPOCETSLOUPCU = 3
        Dim d As New Dialogy
        d.krok("FrmConfig", Sub(f)
                                Dim k As FrmConfig = f
                                Assert.Equal("VHB", k.DGSestaveni.Rows(0).Cells(0).Value)
                                Assert.Equal("N", k.CmbUIAdmin.Text)
                                Dim napoveda = k.DGUlohaHelp.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(3).Value = "napoveda.pdf")
                                ' right click opens the row editor, whose right click opens the list editor
                                Dialogy.udalost(k.DGUlohaHelp, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(2, napoveda.Index, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
                                Assert.Equal("Příručka;Licence", napoveda.Cells(2).Value)
                                k.BtnSaveCfg.PerformClick()
                                Dialogy.udalost(k.LblClose, "OnClick", EventArgs.Empty)
                            End Sub)
        d.krok("FrmConfigRow", Sub(f)
                                   Dim r As FrmConfigRow = f
                                   Dialogy.udalost(r.DGRow, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(1, 2, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
                                   Assert.Equal("Příručka;Licence", r.DGRow.Rows(2).Cells(1).Value)
                                   Dialogy.udalost(r.LblCloseOk, "OnClick", EventArgs.Empty)
                               End Sub)
        d.krok("FrmConfigRowA", Sub(f)
                                    Dim a As FrmConfigRowA = f
                                    Assert.Equal("Uživatelská příručka", a.DGRowA.Rows(0).Cells(1).Value)
                                    a.DGRowA.Rows(0).Cells(1).Value = "Příručka"
                                    a.DGRowA.Rows.Add("01", "Licence")
                                    Dialogy.udalost(a.LblCloseOk, "OnClick", EventArgs.Empty)
                                End Sub)
        d.zprava("BtnYes")
        d.spustit(Sub() okno.MenuAdminCfg.PerformClick())

        Assert.Equal({"Změny v konfiguraci byly uloženy."}, d.zpravy)
        Assert.Contains("ULOHAHELP#VHB#1#Příručka;Licence#napoveda.pdf#N#Příručka k aplikaci", File.ReadAllLines(souborprgcfg))
        Assert.Contains("ULOHAMENU#VHB#BTNULOHAAKT#Y#Zámek;Odemknuto;Zamknuto;Jiné sestavení;Otevřeno jinde#", File.ReadAllLines(souborprgcfg))
        ' the data model rows come back whole, with every field of the editor's columns
        Assert.Equal(radky(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "prg.cfg"), "FILE#").Select(Function(r) r.TrimEnd("#"c)).OrderBy(Function(r) r), radky(souborprgcfg, "FILE#").Select(Function(r) r.TrimEnd("#"c)).OrderBy(Function(r) r))
        Assert.Equal({"UIMODE#VHB", "UIADMIN#N", "UIADMINR#Y", "UILOCKS#N", "UISTARTDLG#N", "UICOLORVSU#Y", "UICHECKWM3#N", "VMPOCETSLOUPCU#3"}, File.ReadAllLines(souboruicfg))
        ' the main window was built again from the saved files
        Assert.NotNull(polozka(okno.MenuNap, "Příručka;Licence"))
    End Sub

    <Fact>
    Public Sub ConfigEditorAddsCopiesRenamesAndDeletesABuildWithItsRows()
        Dim rozpracovano As Boolean = True
        Dim d As New Dialogy
        d.krok("FrmConfig", Sub(f)
                                Dim k As FrmConfig = f
                                Dim g = k.DGSestaveni
                                k.TabsConfig.SelectedTab = k.TabSestaveni
                                Application.DoEvents()
                                Dim vhb As Integer = k.DGUlohaEdit.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(0).Value = "VHB")
                                ' a new build, its rows copied from VHB (Mono's grid reads its new-row line as
                                ' empty until the row is added)
                                Dim nova = g.Rows.Add()
                                prepsat(g, nova, "TST")
                                Assert.Equal(vhb, k.DGUlohaEdit.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(0).Value = "TST"))
                                Assert.Equal("VHB;TST", k.CmbUIMode.Text)
                                ' renamed with its rows
                                prepsat(g, nova, "TS2")
                                Assert.Equal(vhb, k.DGUlohaEdit.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(0).Value = "TS2"))
                                Assert.Equal(0, k.DGUlohaEdit.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(0).Value = "TST"))
                                ' the row editor keeps the build code from editing
                                Dialogy.udalost(g, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(0, nova, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
                                Assert.False(rozpracovano)
                                ' deleted with its rows
                                ' (the Delete key, as the grid raises it before it removes the row)
                                Dim mazani As New DataGridViewRowCancelEventArgs(g.Rows(nova))
                                Dialogy.udalost(g, "OnUserDeletingRow", mazani)
                                Assert.False(mazani.Cancel)
                                g.Rows.RemoveAt(nova)
                                Assert.Equal(0, k.DGUlohaEdit.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(0).Value = "TS2"))
                                Assert.Equal(vhb, k.DGUlohaEdit.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(0).Value = "VHB"))
                                Assert.Equal("VHB", k.CmbUIMode.Text)
                                ' a copy kept to the file
                                prepsat(g, g.Rows.Add(), "KOP")
                                k.BtnSaveCfg.PerformClick()
                                Dialogy.udalost(k.LblClose, "OnClick", EventArgs.Empty)
                            End Sub)
        d.zprava("BtnYes", "VHB").zprava("BtnYes")
        d.krok("FrmConfigRow", Sub(r)
                                   Dim fr As FrmConfigRow = r
                                   fr.DGRow.CurrentCell = fr.DGRow.Rows(0).Cells(1)
                                   rozpracovano = fr.DGRow.BeginEdit(True)
                                   Dialogy.udalost(fr.LblCloseCancel, "OnClick", EventArgs.Empty)
                               End Sub)
        d.zprava("BtnYes").zprava("BtnYes", "VHB").zprava("BtnYes")
        d.spustit(Sub() okno.MenuAdminCfg.PerformClick())

        Assert.Equal(5, d.zpravy.Count)
        Assert.StartsWith("Kód sestavení ""TST"" bude změněn na ""TS2""", d.zpravy(1))
        Assert.StartsWith("Sestavení ""TS2"" bude odstraněno", d.zpravy(2))
        Assert.Equal(radky(souborprgcfg, "ULOHAEDIT#VHB#").Select(Function(r) r.Substring(14)), radky(souborprgcfg, "ULOHAEDIT#KOP#").Select(Function(r) r.Substring(14)))
        Assert.Empty(radky(souborprgcfg, "ULOHAEDIT#TS"))
        Assert.Contains("UIMODE#VHB;KOP", File.ReadAllLines(souboruicfg))
        ' the main window offers both builds after the reload
        Assert.True(okno.MenuSestaveni.DropDownItems.Count = 2)
    End Sub

    ''' <summary>A code typed into a cell of the build grid, as the grid's own editing does it.</summary>
    Private Shared Sub prepsat(g As DataGridView, radek As Integer, kod As String)
        g.CurrentCell = g.Rows(radek).Cells(0)
        Assert.True(g.BeginEdit(True))
        g.EditingControl.Text = kod
        Assert.True(g.EndEdit())
    End Sub

    <Fact>
    Public Sub ConfigEditorSortsTheTabsGridOnDoubleClickAndShowsTheBuildsCodes()
        Dim d As New Dialogy
        d.krok("FrmConfig", Sub(f)
                                Dim k As FrmConfig = f
                                k.TabsConfig.SelectedTab = k.TabUlohaHelp
                                k.DGUlohaHelp.Rows(0).Cells(1).Value = "9"
                                Dialogy.udalost(k.TabsConfig, "OnDoubleClick", EventArgs.Empty)
                                Assert.Equal({"1", "2", "3", "4", "5", "6", "9"}, k.DGUlohaHelp.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value)))
                                k.BtnSDMC.PerformClick()
                                Assert.Equal("Výpis datového modelu - číselníky", Global.UI.My.MyProject.Forms.FrmViewHtml.Text)
                                Assert.True(Global.UI.My.MyProject.Forms.FrmViewHtml.WBMenuFS.Checked)
                                Dialogy.udalost(k.LblClose, "OnClick", EventArgs.Empty)
                            End Sub)
        d.zprava("BtnNo")
        d.spustit(Sub() okno.MenuAdminCfg.PerformClick())
        Assert.Equal({"V konfiguraci byly provedeny změny. Uložit?"}, d.zpravy)
    End Sub

    <Fact>
    Public Sub ConfigFilesExportAndImportThroughTheFileDialogs()
        Dim cil = Path.Combine(exe, "export_prg.cfg")
        Dim d As New Dialogy
        d.soubor(cil).zprava("BtnYes")
        d.spustit(Sub() okno.MenuAdminCfgFilesPrgExp.PerformClick())
        Assert.Equal(File.ReadAllText(souborprgcfg), File.ReadAllText(cil))

        Dim zdroj = Path.Combine(exe, "jiny_ui.cfg")
        File.WriteAllText(zdroj, "UIMODE#VHB" & vbCrLf & "UISTARTDLG#Y" & vbCrLf)
        d = New Dialogy
        d.soubor(zdroj).zprava("BtnYes")
        d.spustit(Sub() okno.MenuAdminCfgFilesUiImp.PerformClick())
        Assert.Equal(File.ReadAllText(zdroj), File.ReadAllText(souboruicfg))
        Assert.Equal({"Soubor s konfiguračními parametry aplikace byl importován."}, d.zpravy)
    End Sub

    <Fact>
    Public Sub NetworkSettingsRunTheCaspolPickedInTheDialogWithTheGroupAndFolder()
        Dim caspol = Path.Combine(exe, "caspol.exe")
        Dim d As New Dialogy
        d.zprava("BtnYes").soubor(caspol).zprava("BtnYes")
        d.krok("DialogForm", Sub(f) Dialogy.tlacitko(f, "OK").PerformClick())
        d.krok("Form", Sub(f)
                           f.Controls.OfType(Of TextBox).First().Text = "Síť ""A"""
                           Dialogy.tlacitko(f, "OK").PerformClick()
                       End Sub)
        d.zprava("BtnYes").zprava("BtnYes")
        d.spustit(Sub() okno.MenuAdminSettingsNet.PerformClick())

        Assert.StartsWith("Nastavení oprávnění bude provedeno příkazem:" & vbNewLine & caspol & " -m -ag ""Síť A"" -url ""file://", d.zpravy(2))
        Assert.Equal("Nastavení bylo dokončeno.", d.zpravy(3))
        Dim argumenty = File.ReadAllLines(Path.Combine(exe, "caspol.log"))
        Assert.Equal({"-m", "-ag", "Síť A", "-url"}, argumenty.Take(4))
        Assert.StartsWith("file://", argumenty(4))
        Assert.EndsWith("\*", argumenty(4))
        Assert.Equal("FullTrust", argumenty(5))
    End Sub

End Class
