Imports System.IO
Imports System.Reflection
Imports Xunit
Imports UI

''' <summary>
''' Answers, one after another, the modal dialogs that a job opens, as a user would: a timer of the
''' test finds the open dialog, fills it and closes it. A dialog that no answer is left for is
''' cancelled and counted in nazbyt, so no test leaves a dialog open.
''' </summary>
Friend Class Dialogy
    Implements IDisposable

    ''' <summary>
    ''' Answers are used strictly in the order the dialogs are found, first in, first out.
    ''' </summary>
    Private ReadOnly odpovedi As New Queue(Of Action(Of Form))
    ''' <summary>
    ''' Forms already taken. A dialog stays open while its answer is pending or while a nested
    ''' dialog runs, and this set keeps later ticks from answering it twice. A form instance is
    ''' answered at most once per Dialogy.
    ''' </summary>
    Private ReadOnly zodpovezene As New HashSet(Of Form)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, so it keeps firing inside the nested message
    ''' loops of modal dialogs. Every 40 ms it looks for one new dialog.
    ''' </summary>
    Private WithEvents casovac As New Timer With {.Interval = 40}
    ''' <summary>The texts of the message boxes shown, in order.</summary>
    Public ReadOnly zpravy As New List(Of String)
    ''' <summary>
    ''' The number of dialogs that found no answer left. Each of them is closed, and provest
    ''' requires this to stay 0.
    ''' </summary>
    Public nazbyt As Integer = 0
    ''' <summary>An answer that failed; its dialog is closed, so the test fails alone.</summary>
    Public chyba As Exception

    Public Sub New(ParamArray odpovedi() As Action(Of Form))
        For Each odpoved In odpovedi
            Me.odpovedi.Enqueue(odpoved)
        Next
        ' The timer starts at once, so a Dialogy must exist before the job that opens dialogs
        ' runs, as the Using blocks in provest and bezZprav ensure.
        casovac.Start()
    End Sub

    Public ReadOnly Property zbyva As Integer
        Get
            ' The answers not yet used; provest requires this to be 0, so an answer without its
            ' dialog fails the test.
            Return odpovedi.Count
        End Get
    End Property

    Private Sub casovac_Tick(sender As Object, e As EventArgs) Handles casovac.Tick
        Dim dialog As Form = Nothing
        ' The last modal, visible, unanswered form in Application.OpenForms is taken. Of several
        ' candidates only one is handled per tick; the rest wait for later ticks.
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible AndAlso Not zodpovezene.Contains(f) Then dialog = f
        Next
        If dialog Is Nothing Then Exit Sub
        ' Marked before the answer runs, so the next tick, which may come before the posted answer
        ' executes, skips it.
        zodpovezene.Add(dialog)
        ' Only FrmMsgBox texts are recorded, read from LblMsg when the box is found and before it
        ' is answered. Editors, file dialogs and other forms add nothing to zpravy.
        If TypeOf dialog Is DLLTOOLS.FrmMsgBox Then zpravy.Add(prvek(dialog, "LblMsg").Text)
        ' The answer runs from the dialog's queue, not inside this tick: Mono fires no tick while
        ' one runs, and an answer may open dialogs of its own that need the next answers.
        Dim odpoved As Action(Of Form) = Nothing
        ' The answer is dequeued here, in discovery order, which fixes which answer belongs to
        ' which dialog even though it runs later.
        If odpovedi.Count > 0 Then odpoved = odpovedi.Dequeue() Else nazbyt += 1
        ' BeginInvoke posts the answer to the message queue instead of running it in the tick. The
        ' tick therefore returns at once, and the timer keeps finding the dialogs the answer
        ' itself opens.
        dialog.BeginInvoke(New MethodInvoker(Sub()
                                                 Try
                                                     ' With no answer the dialog is simply closed, which
                                                     ' ends a modal dialog with DialogResult.Cancel.
                                                     If odpoved Is Nothing Then dialog.Close() Else odpoved(dialog)
                                                 Catch ex As Exception
                                                     ' Only the first failure is kept for provest to
                                                     ' report. The dialog is closed anyway, so its modal
                                                     ' loop ends and the job returns instead of hanging.
                                                     If chyba Is Nothing Then chyba = ex
                                                     dialog.Close()
                                                 End Try
                                             End Sub))
    End Sub

    Private Shared Function prvek(f As Form, nazev As String) As Control
        ' Searches nested controls too. A missing name throws an index error, which inside an
        ' answer is caught and kept in chyba.
        Return f.Controls.Find(nazev, True)(0)
    End Function

    Private Shared Function tlacitko(nazev As String) As Action(Of Form)
        Return Sub(f) CType(prvek(f, nazev), Button).PerformClick()
    End Function

    ''' <summary>
    ''' Answers that click the message box's BtnYes or BtnNo.
    ''' </summary>
    Public Shared ReadOnly ano As Action(Of Form) = tlacitko("BtnYes")
    Public Shared ReadOnly ne As Action(Of Form) = tlacitko("BtnNo")

    ''' <summary>An input box: types the text and confirms.</summary>
    Public Shared Function vstup(text As String) As Action(Of Form)
        Return Sub(f)
                   ' Fills the box's TxtMsg, then confirms with BtnYes.
                   prvek(f, "TxtMsg").Text = text
                   ano(f)
               End Sub
    End Function

    ''' <summary>A list box: picks the item and confirms.</summary>
    Public Shared Function seznam(polozka As String) As Action(Of Form)
        Return Sub(f)
                   Dim cmb As ComboBox = prvek(f, "CmbMsg")
                   ' IndexOf compares the items with the string. An item not in the list gives -1,
                   ' which clears the selection, and the box is confirmed with nothing chosen.
                   cmb.SelectedIndex = cmb.Items.IndexOf(polozka)
                   ano(f)
               End Sub
    End Function

    ''' <summary>FrmKopieUlohy: the task name (and the task folder, if given), then OK.</summary>
    Public Shared Function kopie(nazev As String, Optional uloziste As String = Nothing) As Action(Of Form)
        Return Sub(f)
                   Dim k As FrmKopieUlohy = f
                   ' Without uloziste, the task-folder combo keeps what the dialog preset; an
                   ' absent folder gives -1 and clears it.
                   If uloziste IsNot Nothing Then k.CmbUloziste.SelectedIndex = k.CmbUloziste.Items.IndexOf(uloziste)
                   k.TextUloha.Text = nazev
                   k.BtnOk.PerformClick()
               End Sub
    End Function

    ''' <summary>FrmFiles: checks exactly the named files, then clicks OK.</summary>
    Public Shared Function soubory(ParamArray nazvy() As String) As Action(Of Form)
        Return Sub(f)
                   Dim s As FrmFiles = f
                   For i = 0 To s.ChkLstBoxFiles.Items.Count - 1
                       ' Every item is set, so items the dialog checked itself but not named are
                       ' unchecked. Array.IndexOf compares the item objects with the names by
                       ' Equals.
                       s.ChkLstBoxFiles.SetItemChecked(i, Array.IndexOf(nazvy, s.ChkLstBoxFiles.Items(i)) > -1)
                   Next
                   ' OK is a label here, so it is clicked through kliknout.
                   kliknout(s.LblCloseOk)
               End Sub
    End Function

    ''' <summary>
    ''' A folder or file dialog of the main window: the chosen path, then OK. A file dialog takes the
    ''' path typed into its file name box (under Mono, its field fileNameComboBox).
    ''' </summary>
    Public Shared Function cesta(dialog As CommonDialog, vybrano As String) As Action(Of Form)
        Return Sub(f)
                   ' A folder dialog is answered on the dialog object the job holds. SelectedPath
                   ' is set there, and setting DialogResult on the modal form closes it with OK.
                   If TypeOf dialog Is FolderBrowserDialog Then
                       CType(dialog, FolderBrowserDialog).SelectedPath = vybrano
                       f.DialogResult = DialogResult.OK
                   Else
                       ' A file dialog's name box is read from the private field fileNameComboBox
                       ' declared on FileDialog. The path typed there is taken when the form's
                       ' AcceptButton is clicked, as Enter would do.
                       Dim nazev As Control = GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                       nazev.Text = vybrano
                       CType(f.AcceptButton, Button).PerformClick()
                   End If
               End Sub
    End Function

    ''' <summary>Clicks a label, as the dialogs' OK and Cancel are labels.</summary>
    Public Shared Sub kliknout(c As Control)
        ' A Label has no PerformClick, so the protected Control.OnClick is invoked by reflection,
        ' raising the label's Click handlers.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopped before disposal, so no tick looks for dialogs once the job has returned.
        casovac.Stop()
        casovac.Dispose()
    End Sub

End Class

''' <summary>
''' Task folders and tasks that a test prepares on disk, and the clicks of the main window.
''' </summary>
Friend Module UlohyPriprava

    ''' <summary>
    ''' A task folder of the test's own with the named tasks, listed and selected in the main
    ''' window. Each task holds its info file, its log and the sample tables of its build.
    ''' </summary>
    Public Function slozkaUloh(okno As FrmMain, ParamArray ulohy() As String) As String
        ' Each call makes a folder with a new GUID inside the shared exe folder, so no test sees
        ' the tasks of another.
        Dim slozka As String = Path.Combine(pripravit(), "ulohy-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(slozka)
        ' Tasks are written before the folder joins the list, so selecting it lists them.
        For Each nazev In ulohy
            uloha(slozka, nazev)
        Next
        ' Adding and selecting makes this the current task folder, the way a user's click does.
        okno.LstUloziste.Items.Add(slozka).Selected = True
        Return slozka
    End Function

    ''' <summary>A task of the given build and state in the task folder.</summary>
    Public Function uloha(slozka As String, nazev As String, Optional sestaveni As String = "VHB", Optional stav As String = "NOVAULOHA") As String
        Dim adresar As String = Path.Combine(slozka, nazev)
        Directory.CreateDirectory(adresar)
        ' The texts are fixed: TEXT1 is the task's name and TEXT2 is Labe, and later tests check
        ' both are kept. The log starts with the single line Nová úloha.
        File.WriteAllLines(Path.Combine(adresar, "uloha.inf"), {"ULOHA_ID#" & nazev, "SESTAVENI#" & sestaveni, "DATUM#1. 2. 2024", "STAV#" & stav, "TEXT1#" & nazev, "TEXT2#Labe", "TEXT3#", "TEXT4#", "TEXT5#", "TEXT6#"})
        File.WriteAllText(Path.Combine(adresar, "uloha.log"), "Nová úloha" & vbCrLf)
        ' Every file of sample\<build> is copied. A build without a sample folder throws here, and
        ' a file of that name already in the task makes File.Copy throw.
        For Each tabulka In Directory.GetFiles(Path.Combine(pripravit(), "sample", sestaveni))
            File.Copy(tabulka, Path.Combine(adresar, Path.GetFileName(tabulka)))
        Next
        Return adresar
    End Function

    ''' <summary>The header of a table of the data model, as the UI loaded it from prg.cfg.</summary>
    Public Function hlavicka(tabulka As String) As String
        ' ulohasoubory is walked along its second dimension: row 1 holds the table name, row 3 its
        ' header. A table not in the model gives Nothing.
        For j = 0 To UBound(ulohasoubory, 2)
            If ulohasoubory(1, j) = tabulka Then Return ulohasoubory(3, j)
        Next
        Return Nothing
    End Function

    ''' <summary>Selects the one task in the list of tasks, as a click on it does.</summary>
    Public Sub vybrat(okno As FrmMain, nazev As String)
        ' The selection is cleared first so only the named task ends selected. Several items with
        ' that text would all be selected.
        okno.LstVarianta.SelectedItems.Clear()
        For Each polozka As ListViewItem In okno.LstVarianta.Items
            If polozka.Text = nazev Then polozka.Selected = True
        Next
        ' Confirms that the selection loaded the task's info, and fails when no task of that name
        ' is listed.
        Assert.Equal(nazev, okno.TxtUlohaID.Text)
    End Sub

    ''' <summary>A property (Text, Tag...) of each item of a list or menu, in order.</summary>
    Public Function hodnoty(polozky As IEnumerable, vlastnost As String) As List(Of String)
        Dim vysledek As New List(Of String)
        For Each p In polozky
            ' CallByName reads the property late-bound by name, so any list or menu item type
            ' works.
            vysledek.Add(CStr(CallByName(p, vlastnost, CallType.Get)))
        Next
        Return vysledek
    End Function

    Public Function nazvySouboru(slozka As String) As String()
        ' Files only, no subfolders, reduced to names and sorted, so comparisons do not depend on
        ' the order the file system lists them.
        Dim nazvy() As String = Directory.GetFiles(slozka)
        For i = 0 To UBound(nazvy)
            nazvy(i) = Path.GetFileName(nazvy(i))
        Next
        Array.Sort(nazvy)
        Return nazvy
    End Function

    ''' <summary>A click on a menu item that the user can reach.</summary>
    Public Sub klik(polozka As ToolStripMenuItem)
        ' A hidden or disabled item fails the test here, with its text as the message, rather than
        ' being clicked.
        Assert.True(polozka.Enabled AndAlso polozka.Available, polozka.Text)
        polozka.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs a job under the answers; each answer is used and nothing else is asked. Returns the
    ''' texts of the message boxes shown, one a line.
    ''' </summary>
    Public Function provest(uloha As Action, ParamArray odpovedi() As Action(Of Form)) As String
        ' Using stops the timer even when the job or an assertion throws.
        Using d As New Dialogy(odpovedi)
            ' The job runs synchronously. Every modal dialog it opens runs a nested loop in which
            ' the timer answers it, so by the time the job returns, all its dialogs have been
            ' answered.
            uloha()
            ' The answer's failure is checked first, with its full text as the message, because it
            ' explains the unused answers or extra dialogs checked next.
            Assert.True(d.chyba Is Nothing, If(d.chyba Is Nothing, "", d.chyba.ToString()))
            Assert.Equal(0, d.zbyva)
            Assert.Equal(0, d.nazbyt)
            ' For example, two boxes "A" and "B" give "A" & vbLf & "B", which is why tests search
            ' for vbLf & text.
            Return String.Join(vbLf, d.zpravy)
        End Using
    End Function

End Module

''' <summary>
''' After each test the main window starts afresh on the default task folder, so no test sees the
''' folders, selection or build that another left behind.
''' </summary>
Public MustInherit Class UiUlohyTest
    Implements IDisposable

    ''' <summary>
    ''' hlavniOkno shows and loads the shared FrmMain instance only the first time; later tests get
    ''' the same window.
    ''' </summary>
    Friend ReadOnly okno As FrmMain = hlavniOkno()

    Public Sub Dispose() Implements IDisposable.Dispose
        ' adresarexe goes back to the prepared folder, since a test may point it elsewhere, as
        ' FailedRunEndsInTheLogOfItsOwnTask does.
        adresarexe = pripravit()
        uiadmin = "N"
        uimode = ""
        ' Without the settings file, the reload cannot bring back folders, a selection or a layout
        ' saved by the test; File.Delete does not throw when it is already gone.
        File.Delete(souborset)
        ' The reload comes last, after the resets and the deletion, so it starts on the default
        ' task folder and the configured build.
        konfiguraceNacist(False, False, "")
    End Sub

End Class

Public Class UlozisteTests
    Inherits UiUlohyTest

    <Fact>
    Public Sub TaskFolderIsAddedThenRemovedWithItsEmptyFolder()
        Dim slozka As String = Path.Combine(pripravit(), "ulohy-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(slozka)
        ' Adding a folder opens the main window's FolderBrowserDialog, and only that dialog is
        ' answered.
        provest(AddressOf okno.BtnUlozisteAdd.PerformClick, Dialogy.cesta(okno.FolderBrowserDialog, slozka))
        Assert.Equal(slozka, okno.LstUloziste.SelectedItems(0).Text)
        Assert.Contains("FOLDER#" & slozka, File.ReadAllText(souborset))

        ' Two confirmations. The folder was empty, so it also goes from disk and from the settings
        ' file.
        Dim zpravy = provest(AddressOf okno.BtnUlozisteDel.PerformClick, Dialogy.ano, Dialogy.ano)
        Assert.Contains("odstaněna", zpravy)
        Assert.False(Directory.Exists(slozka))
        Assert.DoesNotContain(slozka, File.ReadAllText(souborset))
    End Sub

    <Fact>
    Public Sub FolderListedTwiceIsRefusedAndOneWithTasksStaysOnDisk()
        Dim slozka As String = slozkaUloh(okno, "A")
        Dim pocet As Integer = okno.LstUloziste.Items.Count
        ' A folder already listed is refused with a notice, and the list keeps its count.
        Dim zpravy = provest(Sub() klik(okno.MenuUlohaUAdd), Dialogy.cesta(okno.FolderBrowserDialog, slozka), Dialogy.ano)
        Assert.Contains("již je do seznamu úloh zařazena", zpravy)
        Assert.Equal(pocet, okno.LstUloziste.Items.Count)

        ' A single confirmation removes a folder holding tasks from the list only; the task files
        ' stay on disk.
        zpravy = provest(Sub() klik(okno.MenuUlohaUDel), Dialogy.ano)
        Assert.Contains("data na disku byla zachována", zpravy)
        Assert.True(File.Exists(Path.Combine(slozka, "A", "uloha.inf")))
        Assert.Equal(pocet - 1, okno.LstUloziste.Items.Count)
    End Sub

    <Fact>
    Public Sub BrowseOfAFolderGoneFromDiskSaysSo()
        Dim slozka As String = Path.Combine(pripravit(), "ulohy-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(slozka)
        Dim polozka As ListViewItem = okno.LstUloziste.Items.Add(slozka)
        ' The folder is listed first and then deleted, so the check only happens when the item is
        ' selected.
        Directory.Delete(slozka)
        ' Selecting it asks whether to drop it from the list; the user keeps it and browses.
        Dim zpravy = provest(Sub() polozka.Selected = True, Dialogy.ne)
        Assert.Contains("nebyla nalezena", zpravy)
        ' Browsing the listed but missing folder ends in a notice alone.
        zpravy = provest(AddressOf okno.BtnUlozisteBrowse.PerformClick, Dialogy.ano)
        Assert.Equal("Složka nebyla nalezena!", zpravy)
        ' An existing folder goes to the file manager (the stand-in, found in the current folder).
        Dim otevrena As String = slozkaUloh(okno)
        ' The file manager writes explorer.log into the test output folder. The old one is deleted
        ' first, so the wait below sees only this run's record.
        Dim zaznam As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "explorer.log")
        File.Delete(zaznam)
        ' Set to the output folder, from which the browse finds the file manager it starts.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        ' No answers, so any dialog the browse shows fails the test.
        provest(AddressOf okno.BtnUlozisteBrowse.PerformClick)
        ' The program is started asynchronously, so the file is polled every 100 ms for up to 20
        ' s. If it never appears, ReadAllLines throws.
        Dim konec As Date = Now.AddSeconds(20)
        Do Until File.Exists(zaznam) OrElse Now > konec
            Threading.Thread.Sleep(100)
        Loop
        Assert.Equal({otevrena}, File.ReadAllLines(zaznam))
    End Sub

    <Fact>
    Public Sub SharedFolderIsCreatedOptimisedAndRemoved()
        Dim slozka As String = slozkaUloh(okno, "A", "B")
        Dim sdilena As String = Path.Combine(slozka, "_sdilena_data")
        ' One confirmation creates the folder.
        provest(Sub() klik(okno.MenuUlohaUCreateSF), Dialogy.ano)
        Assert.True(Directory.Exists(sdilena))

        ' UTOK is shared: its one copy moves to the shared folder, the same copy in B goes.
        provest(Sub() klik(okno.MenuUlohaUOptSF), Dialogy.ano, Dialogy.ano)
        Assert.True(File.Exists(Path.Combine(sdilena, "utok.txt")))
        Assert.False(File.Exists(Path.Combine(slozka, "A", "utok.txt")))
        Assert.False(File.Exists(Path.Combine(slozka, "B", "utok.txt")))
        Assert.True(File.Exists(Path.Combine(slozka, "B", "prf_jev.txt")))

        ' Removing it first gives each task its copy back.
        provest(Sub() klik(okno.MenuUlohaUDelSF), Dialogy.ano, Dialogy.ano, Dialogy.ano)
        Assert.False(Directory.Exists(sdilena))
        Assert.True(File.Exists(Path.Combine(slozka, "A", "utok.txt")))
        Assert.True(File.Exists(Path.Combine(slozka, "B", "utok.txt")))
    End Sub

End Class

Public Class UlohaTests
    Inherits UiUlohyTest

    <Fact>
    Public Sub NewTaskIsMadeFromTheSampleTablesOfTheBuild()
        Dim slozka As String = slozkaUloh(okno)
        ' The task is made; the user declines the shared-data folder offered after it.
        Dim zpravy = provest(Sub() klik(okno.MenuUlohaNew), Dialogy.kopie("Nova"), Dialogy.ne)
        Assert.Contains("byla vytvořena", zpravy)
        Dim adresar As String = Path.Combine(slozka, "Nova")
        Assert.Equal(File.ReadAllLines(Path.Combine(pripravit(), "sample", "VHB", "prf_jev.txt")), File.ReadAllLines(Path.Combine(adresar, "prf_jev.txt")))
        Assert.Contains("STAV#NOVAULOHA", File.ReadAllLines(Path.Combine(adresar, "uloha.inf")))
        Assert.Contains("SESTAVENI#VHB", File.ReadAllLines(Path.Combine(adresar, "uloha.inf")))
        ' prfjev_ag.txt starts with only the header the UI loaded from prg.cfg, with no rows.
        Assert.Equal({hlavicka("PRFJEV_AG")}, File.ReadAllLines(Path.Combine(adresar, "prfjev_ag.txt")))
        Assert.Contains("Úloha vytvořena", File.ReadAllText(Path.Combine(adresar, "uloha.log")))
        Assert.Equal("Nova", okno.TxtUlohaID.Text)
        Assert.Equal("nová úloha", okno.TxtUlohaStav.Text)
        Assert.False(Directory.Exists(Path.Combine(slozka, "_sdilena_data")))
    End Sub

    <Fact>
    Public Sub NewTaskOfATakenOrEmptyNameIsNotMade()
        Dim slozka As String = slozkaUloh(okno, "A")
        ' A taken name gives a notice, confirmed, and no task.
        Dim zpravy = provest(Sub() klik(okno.MenuUlohaNew), Dialogy.kopie("A"), Dialogy.ano)
        Assert.Contains("již existuje", zpravy)
        ' An empty name is dropped without any further dialog, since only the kopie answer is
        ' given.
        provest(Sub() klik(okno.MenuUlohaNew), Dialogy.kopie(""))
        Assert.Equal({Path.Combine(slozka, "A")}, Directory.GetDirectories(slozka))
    End Sub

    <Fact>
    Public Sub CopyTakesTheInputsAndLeavesOutTheOutputs()
        Dim slozka As String = slozkaUloh(okno, "A")
        ' An output table with one data row, which the copy must reduce to its header.
        File.WriteAllLines(Path.Combine(slozka, "A", "prfjev_ag.txt"), {hlavicka("PRFJEV_AG"), "P001;OVL;1,2"})
        vybrat(okno, "A")
        ' The dialog offers the next free name, A_01.
        Dim zpravy = provest(AddressOf okno.BtnUlohaCopy.PerformClick, Sub(f) CType(f, FrmKopieUlohy).BtnOk.PerformClick(), Dialogy.ano)
        Assert.Contains("Úloha A_01 byla vytvořena", zpravy)
        Dim kopie As String = Path.Combine(slozka, "A_01")
        Assert.Equal({hlavicka("PRFJEV_AG")}, File.ReadAllLines(Path.Combine(kopie, "prfjev_ag.txt")))
        Assert.Equal(File.ReadAllText(Path.Combine(slozka, "A", "prf_jev.txt")), File.ReadAllText(Path.Combine(kopie, "prf_jev.txt")))
        Assert.Contains("ULOHA_ID#A_01", File.ReadAllLines(Path.Combine(kopie, "uloha.inf")))
        Assert.Contains("Založeno na úloze: A", File.ReadAllText(Path.Combine(kopie, "uloha.log")))
        Assert.Equal("A_01", okno.TxtUlohaID.Text)
    End Sub

    <Fact>
    Public Sub TaskIsRenamedDuplicatedAndMovedButNotOntoATakenName()
        ' jina is listed first, so the second folder is the selected one when the tasks are
        ' handled.
        Dim jina As String = slozkaUloh(okno)
        Dim slozka As String = slozkaUloh(okno, "A", "B")
        vybrat(okno, "A")
        ' Moving within the same folder with a new name renames A to C, and C is then selected.
        provest(AddressOf okno.BtnUlohaMove.PerformClick, Dialogy.kopie("C"), Dialogy.ano)
        Assert.False(Directory.Exists(Path.Combine(slozka, "A")))
        Assert.True(File.Exists(Path.Combine(slozka, "C", "uloha.inf")))
        Assert.Equal("C", okno.TxtUlohaID.Text)

        provest(Sub() klik(okno.MenuUlohaDup), Dialogy.kopie("D"), Dialogy.ano)
        Assert.True(File.Exists(Path.Combine(slozka, "C", "prf_jev.txt")))
        Assert.True(File.Exists(Path.Combine(slozka, "D", "prf_jev.txt")))

        vybrat(okno, "D")
        ' Moving onto B's name is refused with a notice, and D stays.
        Dim zpravy = provest(Sub() klik(okno.MenuUlohaMove), Dialogy.kopie("B"), Dialogy.ano)
        Assert.Contains("již existuje", zpravy)
        Assert.True(Directory.Exists(Path.Combine(slozka, "D")))

        ' Moved to another task folder, which the user then goes to.
        provest(Sub() klik(okno.MenuUlohaMove), Dialogy.kopie("D", jina), Dialogy.ano)
        Assert.False(Directory.Exists(Path.Combine(slozka, "D")))
        Assert.True(File.Exists(Path.Combine(jina, "D", "prf_jev.txt")))
        Assert.Equal(jina, okno.LstUloziste.SelectedItems(0).Text)
        Assert.Equal("D", okno.TxtUlohaID.Text)
    End Sub

    <Fact>
    Public Sub TaskIsDeletedAndTheListRefreshedFromDisk()
        Dim slozka As String = slozkaUloh(okno, "A", "B")
        vybrat(okno, "A")
        ' Two confirmations delete A, and the list drops it at once.
        provest(AddressOf okno.BtnUlohaDel.PerformClick, Dialogy.ano, Dialogy.ano)
        Assert.False(Directory.Exists(Path.Combine(slozka, "A")))
        Assert.Equal({"B"}, hodnoty(okno.LstVarianta.Items, "Text"))

        uloha(slozka, "E")
        ' The task written to disk afterwards only shows after a refresh. The refresh keeps B
        ' selected.
        provest(AddressOf okno.BtnUlohaRefresh.PerformClick)
        Assert.Equal({"B", "E"}, hodnoty(okno.LstVarianta.Items, "Text"))
        Assert.Equal("B", okno.TxtUlohaID.Text)
    End Sub

    <Fact>
    Public Sub InfoTextsAreEditedAndSaved()
        Dim slozka As String = slozkaUloh(okno, "A")
        vybrat(okno, "A")
        okno.TxtUlohaT3.Text = "1990-2020"
        ' One field holding a line break and a #. The saved line below shows each CRLF stored as ~
        ' and the # as a space, so "druhý # řádek" becomes "druhý   řádek".
        okno.TxtUlohaT6.Text = "první řádek" & vbCrLf & "druhý # řádek"
        Dim zpravy = provest(AddressOf okno.BtnUlohaSave.PerformClick, Dialogy.ano)
        Assert.Contains("uloženy", zpravy)
        Dim info As String() = File.ReadAllLines(Path.Combine(slozka, "A", "uloha.inf"))
        Assert.Contains("TEXT3#1990-2020", info)
        Assert.Contains("TEXT6#první řádek~druhý   řádek", info)
        Assert.Contains("TEXT2#Labe", info)
    End Sub

    <Fact>
    Public Sub LogIsShownAndACopyOfItSaved()
        Dim slozka As String = slozkaUloh(okno, "A")
        vybrat(okno, "A")
        Dim obsah As String = ""
        ' The log view is found with its TextView; its text is kept and the view is closed so the
        ' job can return.
        provest(AddressOf okno.BtnUlohaLog.PerformClick, Sub(f)
                                                              obsah = f.Controls.Find("TextView", True)(0).Text
                                                              f.Close()
                                                          End Sub)
        Assert.Contains("Nová úloha", obsah)
        Dim kopie As String = Path.Combine(slozka, "kopie.log")
        ' The copy's path is typed into the SaveFileDialog; it must equal uloha.log as text.
        provest(Sub() klik(okno.MenuUlohaExpimpLog), Dialogy.cesta(okno.SaveFileDialog, kopie), Dialogy.ano)
        Assert.Equal(File.ReadAllText(Path.Combine(slozka, "A", "uloha.log")), File.ReadAllText(kopie))
    End Sub

    <Fact>
    Public Sub FailedRunEndsInTheLogOfItsOwnTask()
        ' Points the exe folder at the test output folder, dropping a trailing slash; Dispose
        ' restores it.
        adresarexe = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        ' The build JAK is passed as the last argument of the load.
        konfiguraceNacist(False, False, "JAK")
        Dim slozka As String = slozkaUloh(okno)
        uloha(slozka, "J1", "JAK")
        uloha(slozka, "J2", "JAK")
        provest(AddressOf okno.BtnUlohaRefresh.PerformClick)
        ' J2 is remembered as the selected task, J1 (without its sources) is run
        vybrat(okno, "J2")
        ' J2 is saved as the selected task, then J1 is selected and run. The run must write only
        ' J1's log.
        setUlozit()
        vybrat(okno, "J1")
        File.Delete(Path.Combine(slozka, "J1", "jak_zdr.txt"))
        ' The first item of the Run menu, after one confirmation. J1's missing source table makes
        ' it fail.
        provest(Sub() klik(okno.MenuRun.DropDownItems(0)), Dialogy.ano)
        Assert.EndsWith("Zpracování skončilo chybou." & vbCrLf, File.ReadAllText(Path.Combine(slozka, "J1", "uloha.log")))
        Assert.False(File.Exists(Path.Combine(slozka, "J1", "uloha.err")))
        Assert.Equal("Nová úloha" & vbCrLf, File.ReadAllText(Path.Combine(slozka, "J2", "uloha.log")))
    End Sub

End Class

Public Class UlohaZamekTests
    Inherits UiUlohyTest

    <Fact>
    Public Sub WithLocksTheTaskIsUnlockedForEditsAndLockedAgainWithThemSaved()
        ' Locking is switched on, so tasks are shown locked with their text boxes disabled.
        uilocks = "Y"
        Dim slozka As String = slozkaUloh(okno, "A")
        vybrat(okno, "A")
        Dim info As String = Path.Combine(slozka, "A", "uloha.inf")
        Assert.False(okno.TxtUlohaT1.Enabled)
        Dim zpravy = provest(AddressOf okno.BtnUlohaAkt.PerformClick, Dialogy.ano)
        Assert.Contains("odemknuta", zpravy)
        Assert.True(okno.TxtUlohaT1.Enabled)
        ' While unlocked the UI holds the info file: no other may take it whole.
        Assert.Throws(Of IOException)(Sub() File.Open(info, FileMode.Open, FileAccess.Read, FileShare.None).Close())

        okno.TxtUlohaT1.Text = "Labe - Děčín"
        ' Three confirmations; the messages include the save prompt and the locked notice.
        zpravy = provest(Sub() klik(okno.MenuUlohaDeakt), Dialogy.ano, Dialogy.ano, Dialogy.ano)
        Assert.Contains("Uložit změny", zpravy)
        Assert.Contains("zamknuta", zpravy)
        Assert.Contains("TEXT1#Labe - Děčín", File.ReadAllLines(info))
        Assert.False(okno.TxtUlohaT1.Enabled)
        ' Once locked again the UI has let go of the file, and an exclusive open succeeds.
        File.Open(info, FileMode.Open, FileAccess.Read, FileShare.None).Close()
    End Sub

    <Fact>
    Public Sub TaskOpenElsewhereStaysLocked()
        Dim slozka As String = slozkaUloh(okno, "A", "B")
        ' Another open handle on B's info file makes the UI treat B as open elsewhere. Using
        ' releases it before the test ends.
        Using jinde As FileStream = File.Open(Path.Combine(slozka, "B", "uloha.inf"), FileMode.Open, FileAccess.Read, FileShare.Read)
            vybrat(okno, "B")
            Assert.False(okno.MenuUlohaDel.Enabled)
            Assert.False(okno.TxtUlohaT1.Enabled)
            Dim zpravy = provest(AddressOf okno.BtnUlohaAkt.PerformClick, Dialogy.ano)
            Assert.Contains("otevřena jiným uživatelem", zpravy)
        End Using
    End Sub

End Class

Public Class ExportImportTests
    Inherits UiUlohyTest

    <Fact>
    Public Sub TaskIsExportedToAFolderAndImportedBackUnderANewName()
        Dim slozka As String = slozkaUloh(okno, "A")
        Dim cil As String = slozkaUloh(okno)
        Dim export As String = Path.Combine(cil, "A-export")
        ' Selects the first folder again, since slozkaUloh selected cil last.
        okno.LstUloziste.Items(hodnoty(okno.LstUloziste.Items, "Text").IndexOf(slozka)).Selected = True
        vybrat(okno, "A")
        ' Answers in order: the export name, the kind Složka, the target folder and the final
        ' notice. The export lands in cil as A-export.
        provest(Sub() klik(okno.MenuUlohaExpimpExp), Dialogy.vstup("A-export"), Dialogy.seznam("Složka"), Dialogy.cesta(okno.FolderBrowserDialog, cil), Dialogy.ano)
        Assert.Equal(File.ReadAllText(Path.Combine(slozka, "A", "prf_jev.txt")), File.ReadAllText(Path.Combine(export, "prf_jev.txt")))

        ' The folder name is taken in the task folder, so the import is refused, then made as B.
        Dim zpravy = provest(Sub() klik(okno.MenuUlohaExpimpImp), Dialogy.seznam("Složka"), Dialogy.cesta(okno.FolderBrowserDialog, Path.Combine(slozka, "A")), Dialogy.vstup("A"), Dialogy.ano)
        Assert.Contains("již existuje", zpravy)
        ' The import goes into the selected folder, slozka, as task B, which then becomes the
        ' current task.
        provest(Sub() klik(okno.MenuUlohaExpimpImp), Dialogy.seznam("Složka"), Dialogy.cesta(okno.FolderBrowserDialog, export), Dialogy.vstup("B"), Dialogy.ano)
        Assert.Equal(File.ReadAllText(Path.Combine(slozka, "A", "utok.txt")), File.ReadAllText(Path.Combine(slozka, "B", "utok.txt")))
        Assert.Equal("B", okno.TxtUlohaID.Text)
    End Sub

    <Fact>
    Public Sub TaskIsExportedToAZipAndImportedFromIt()
        Dim slozka As String = slozkaUloh(okno, "A")
        vybrat(okno, "A")
        Dim zip As String = Path.Combine(slozka, "A.zip")
        provest(Sub() klik(okno.MenuUlohaExpimpExp), Dialogy.vstup("A"), Dialogy.seznam("Soubor zip"), Dialogy.cesta(okno.SaveFileDialog, zip), Dialogy.ano)
        Using archiv = IO.Compression.ZipFile.OpenRead(zip)
            ' The entry's separator may be a slash or a backslash depending on how the archive was
            ' written, so both are accepted.
            Assert.True(archiv.GetEntry("A/prf_jev.txt") IsNot Nothing OrElse archiv.GetEntry("A\prf_jev.txt") IsNot Nothing)
        End Using

        provest(Sub() klik(okno.MenuUlohaExpimpImp), Dialogy.seznam("Soubor zip"), Dialogy.cesta(okno.OpenFileDialog, zip), Dialogy.vstup("Z"), Dialogy.ano)
        Assert.Equal(File.ReadAllText(Path.Combine(slozka, "A", "prf_jev.txt")), File.ReadAllText(Path.Combine(slozka, "Z", "prf_jev.txt")))
        ' The import unpacks through adresartmp, which must be empty again afterwards.
        Assert.Empty(Directory.GetFiles(adresartmp, "*", SearchOption.AllDirectories))
    End Sub

    ''' <summary>The administrator's item that makes an update set.</summary>
    Private Sub aktualizacniSada(nazev As String, cil As String, ParamArray soubory() As String)
        ' Admin mode and a rebuild of the task menu make the update-set item available, which klik
        ' requires. Dispose sets uiadmin back to N.
        uiadmin = "Y"
        menuUlohaItemsSet(okno.MenuUloha)
        ' Answers in order: the set's name, the kind Složka, the target folder, the files to
        ' include and the final notice.
        provest(Sub() klik(okno.MenuUlohaExpimpUpdExp), Dialogy.vstup(nazev), Dialogy.seznam("Složka"), Dialogy.cesta(okno.FolderBrowserDialog, cil), Dialogy.soubory(soubory), Dialogy.ano)
    End Sub

    <Fact>
    Public Sub UpdateSetIsMadeOfChosenFilesAndImportedIntoATask()
        Dim slozka As String = slozkaUloh(okno, "A", "B")
        ' The last profile line is appended again with its first four characters replaced, so
        ' "P003;..." becomes "P004;..." and A's table differs from B's.
        Dim profily() As String = File.ReadAllLines(Path.Combine(slozka, "A", "prf_jev.txt"))
        Dim profil As String = profily(UBound(profily))
        File.AppendAllText(Path.Combine(slozka, "A", "prf_jev.txt"), "P004" & profil.Substring(4) & vbCrLf)
        vybrat(okno, "A")
        Dim cil As String = Path.Combine(pripravit(), "sady-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(cil)
        aktualizacniSada("A-upd", cil, "prf_jev.txt")
        Dim sada As String = Path.Combine(cil, "A-upd")
        Assert.Equal({"aktualizace.inf", "prf_jev.txt", "uloha.log"}, nazvySouboru(sada))
        Assert.Contains("SESTAVENI#VHB", File.ReadAllLines(Path.Combine(sada, "aktualizace.inf")))
        Assert.Equal(File.ReadAllText(Path.Combine(slozka, "A", "prf_jev.txt")), File.ReadAllText(Path.Combine(sada, "prf_jev.txt")))

        vybrat(okno, "B")
        ' B takes the set's table whole, in place of its own.
        provest(Sub() klik(okno.MenuUlohaExpimpUpdImp), Dialogy.seznam("Složka"), Dialogy.cesta(okno.FolderBrowserDialog, sada), Dialogy.ano)
        Assert.Equal(File.ReadAllText(Path.Combine(sada, "prf_jev.txt")), File.ReadAllText(Path.Combine(slozka, "B", "prf_jev.txt")))
        Assert.Contains("TEXT1#B + A", File.ReadAllLines(Path.Combine(slozka, "B", "uloha.inf")))
        Assert.Contains("Aktualizace/doplnění dat úlohy úspěšně dokončeno", File.ReadAllText(Path.Combine(slozka, "B", "uloha.log")))
        ' the task keeps its own log and takes no update info file
        Assert.StartsWith("Nová úloha" & vbCrLf, File.ReadAllText(Path.Combine(slozka, "B", "uloha.log")))
        Assert.False(File.Exists(Path.Combine(slozka, "B", "aktualizace.inf")))
    End Sub

    <Fact>
    Public Sub UpdateSetOfAnotherBuildIsRefused()
        Dim slozka As String = slozkaUloh(okno, "B")
        Dim sada As String = uloha(slozka, "JAK-upd", "JAK")
        ' A task folder of build JAK, given an update info file, serves as the set. Its build
        ' differs from the current one, so the import is refused and B's table stays as the
        ' sample.
        File.WriteAllLines(Path.Combine(sada, "aktualizace.inf"), {"ULOHA_ID#JAK-upd", "SESTAVENI#JAK", "UPDATE#REWRITEFILES"})
        File.WriteAllText(Path.Combine(sada, "prf_jev.txt"), "PRFJEV_ID;UTOK_ID" & vbCrLf)
        vybrat(okno, "B")
        Dim zpravy = provest(Sub() klik(okno.MenuUlohaExpimpUpdImp), Dialogy.seznam("Složka"), Dialogy.cesta(okno.FolderBrowserDialog, sada), Dialogy.ano)
        Assert.Contains("nejsou určena pro aktuální sestavení", zpravy)
        Assert.Equal(File.ReadAllText(Path.Combine(pripravit(), "sample", "VHB", "prf_jev.txt")), File.ReadAllText(Path.Combine(slozka, "B", "prf_jev.txt")))
    End Sub

    <Fact>
    Public Sub FilesOfATaskWithASubfolderAreMailedAndMadeAnUpdateSetOf()
        Dim slozka As String = slozkaUloh(okno, "A")
        Directory.CreateDirectory(Path.Combine(slozka, "A", "mapy"))
        File.WriteAllText(Path.Combine(slozka, "A", "mapy", "oblast.txt"), "mapa")
        vybrat(okno, "A")
        Dim outbox As String = Path.Combine(slozka, "outbox")
        ' The environment variable names the folder the mail job is checked in; the message is
        ' expected there as one subfolder with message.txt and the chosen files.
        Environment.SetEnvironmentVariable("MAPIMAIL_OUTBOX", outbox)
        ' Only the file choice is answered; the mail job shows no other dialog.
        provest(Sub() klik(okno.MenuUlohaMail), Dialogy.soubory("uloha.inf", "oblast.txt"))
        Dim zprava As String = Assert.Single(Directory.GetDirectories(outbox))
        Assert.Equal({"message.txt", "oblast.txt", "uloha.inf"}, nazvySouboru(zprava))
        Assert.Contains("Subject: VHB - úloha: A", File.ReadAllText(Path.Combine(zprava, "message.txt")))

        ' The chosen file from the task's subfolder keeps its relative path mapy\oblast.txt in the
        ' set.
        aktualizacniSada("A-upd", slozka, "oblast.txt")
        Assert.Equal("mapa", File.ReadAllText(Path.Combine(slozka, "A-upd", "mapy", "oblast.txt")))
    End Sub

End Class

Public Class StrukturaTabulekTests
    Inherits UiUlohyTest

    <Fact>
    Public Sub CheckReportsTheDefectsAndStandardisingMendsThem()
        Dim slozka As String = slozkaUloh(okno, "A")
        Dim adresar As String = Path.Combine(slozka, "A")
        ' HLGP gets an extra column NAVIC and lacks PLO; tok.txt is deleted.
        File.WriteAllText(Path.Combine(adresar, "hlgp.txt"), "HLGP_ID;NAVIC;NAZ_HLGP" & vbCrLf & "1-01-01-001;x;Labe po Špindlerův Mlýn" & vbCrLf)
        File.Delete(Path.Combine(adresar, "tok.txt"))
        vybrat(okno, "A")
        ' One confirmation. The check only writes its findings to the log and changes no file.
        provest(Sub() klik(okno.MenuUlohaCheck), Dialogy.ano)
        Dim log As String = File.ReadAllText(Path.Combine(adresar, "uloha.log"))
        Assert.Contains("tabulka: HLGP, chybějící sloupec k doplnění: PLO", log, StringComparison.Ordinal)
        Assert.Contains("tabulka: HLGP, nedefinovaný sloupec k odstranění: NAVIC", log)
        Assert.Contains("tabulka TOK (soubor tok.txt)", log)
        Assert.Contains("struktura tabulky PRF_JEV je v pořádku", log)
        Assert.False(File.Exists(Path.Combine(adresar, "tok.txt")))

        ' Three confirmations. NAVIC is dropped, PLO is appended empty, so each data row ends with
        ' ";", and the missing tok.txt is made with its header only.
        provest(Sub() klik(okno.MenuUlohaStd), Dialogy.ano, Dialogy.ano, Dialogy.ano)
        Assert.Equal({"HLGP_ID;NAZ_HLGP;PLO", "1-01-01-001;Labe po Špindlerův Mlýn;"}, File.ReadAllLines(Path.Combine(adresar, "hlgp.txt")))
        Assert.Equal({hlavicka("TOK")}, File.ReadAllLines(Path.Combine(adresar, "tok.txt")))
        Assert.Contains("STAV#NOVAULOHA", File.ReadAllLines(Path.Combine(adresar, "uloha.inf")))
    End Sub

    <Fact>
    Public Sub TaskOfAnotherBuildIsConvertedToThisOne()
        Dim slozka As String = slozkaUloh(okno)
        ' A JAK task in state OK. Conversion must reset it to NOVAULOHA.
        Dim adresar As String = uloha(slozka, "J", "JAK", "OK")
        File.WriteAllText(Path.Combine(adresar, "tok.txt"), "TOK_ID;NAZ_TOK" & vbCrLf & "10100000;Labe" & vbCrLf)
        provest(AddressOf okno.BtnUlohaRefresh.PerformClick)
        vybrat(okno, "J")
        ' The list item's Tag holds the task's build; a task of another build cannot be deleted.
        Assert.Equal("JAK", okno.LstVarianta.SelectedItems(0).Tag)
        Assert.False(okno.MenuUlohaDel.Enabled)
        ' Three confirmations. TOK gains this build's three extra columns empty, so
        ' "10100000;Labe" becomes "10100000;Labe;;;".
        provest(Sub() klik(okno.MenuUlohaSestaveni), Dialogy.ano, Dialogy.ano, Dialogy.ano)
        Dim info As String() = File.ReadAllLines(Path.Combine(adresar, "uloha.inf"))
        Assert.Contains("SESTAVENI#VHB", info)
        Assert.Contains("STAV#NOVAULOHA", info)
        Assert.Equal({"TOK_ID;NAZ_TOK;TOKN_ID;RICKM_SOUT;DLK_TOK", "10100000;Labe;;;"}, File.ReadAllLines(Path.Combine(adresar, "tok.txt")))
        ' A table of this build that the task of the other lacked is added empty.
        Assert.Equal({"HLGP_ID;NAZ_HLGP;PLO"}, File.ReadAllLines(Path.Combine(adresar, "hlgp.txt")))
        Assert.Contains("Změna sestavení dokončena", File.ReadAllText(Path.Combine(adresar, "uloha.log")))
        Assert.True(okno.MenuUlohaDel.Enabled)
    End Sub

End Class

Public Class SestaveniTests
    Inherits UiUlohyTest

    <Fact>
    Public Sub BuildMenuSwitchesTheBuildAndEachBuildKeepsItsFolders()
        Dim slozka As String = slozkaUloh(okno, "A", "B")
        vybrat(okno, "B")
        Assert.True(okno.MenuSestaveni.Available)
        Dim polozky = okno.MenuSestaveni.DropDownItems
        Assert.Equal({"VHB - Vodohospodářská bilance", "JAK - Jakost vody"}, hodnoty(polozky, "Text"))

        ' The last build is JAK, which has only the default task folder.
        polozky(polozky.Count - 1).PerformClick()
        Assert.EndsWith(".UI (sestavení JAK)", okno.Text)
        Assert.Equal("Hydrologické podmínky", okno.LblUlohaT3.Text)
        Assert.Equal({adresardata}, hodnoty(okno.LstUloziste.Items, "Text"))

        ' Back on VHB, its own folder and task B come back selected.
        polozky(0).PerformClick()
        Assert.Equal("Časový rozsah řešení", okno.LblUlohaT3.Text)
        Assert.Equal(slozka, okno.LstUloziste.SelectedItems(0).Text)
        Assert.Equal("B", okno.TxtUlohaID.Text)
    End Sub

    <Fact>
    Public Sub NextStartRestoresFolderSelectionAndLayout()
        Dim slozka As String = slozkaUloh(okno, "A", "B")
        vybrat(okno, "B")
        ' 320 is the value saved; the changes after setUlozit must be undone by the reload.
        okno.SplitContainerLR.SplitterDistance = 320
        ' What closing the window saves.
        setUlozit()
        okno.LstUloziste.Items(hodnoty(okno.LstUloziste.Items, "Text").IndexOf(adresardata)).Selected = True
        okno.SplitContainerLR.SplitterDistance = 250

        ' An empty uimode makes the reload take the build from the configuration again, as a fresh
        ' start does.
        uimode = ""
        konfiguraceNacist(False, False, "")
        Assert.Equal(slozka, okno.LstUloziste.SelectedItems(0).Text)
        Assert.Equal("B", okno.TxtUlohaID.Text)
        Assert.Equal(320, okno.SplitContainerLR.SplitterDistance)
        ' The window position is saved under the build's code.
        Assert.Contains("VHB#WINDOW#" & okno.Left & "#" & okno.Top & "#", File.ReadAllText(souborset))
    End Sub

End Class
