' Handles the configuration form's own controls and saves its settings to two text files. A
' double-click on the tab strip sorts the grid of the selected tab through raditDataGrid. The
' data-model buttons set the shared vm fields and then call vypisDatovehoModelu, which reads them.
' Saving writes UI settings as KEY#value lines to souboruicfg. It then writes a separator line and
' one '#'-delimited line per grid row to souborprgcfg, and finally sets cfgsaved. Both files use
' file number 1, so each must be closed before the next one is opened.
Imports DLLTOOLS
Imports DLLTOOLS.ClassDataGrids

Partial Public Class FrmConfig
    Inherits System.Windows.Forms.Form

#Region "UDALOSTI NAD GUI"

    ''' <summary>
    ''' The tab is matched by its Name. The three sort strings are ';'-separated lists of equal
    ''' length, one entry per key column, so "0;1","C;C","A;A" sorts on two keys. If no tab matches,
    ''' nothing is sorted.
    ''' </summary>
    Private Sub TabsConfig_DoubleClick(sender As Object, e As EventArgs) Handles TabsConfig.DoubleClick
        'jednoduche třídění vybrané záložky podle daného sloupce
        Dim vysledekRazeni As Object
        Me.Cursor = Cursors.WaitCursor

        If TabsConfig.SelectedTab.Name = TabUISpravaUloh.Name Then
            vysledekRazeni = raditDataGrid(DGUI, "0;1", "C;C", "A;A")
        ElseIf TabsConfig.SelectedTab.Name = TabSestaveni.Name Then
            vysledekRazeni = raditDataGrid(DGSestaveni, "0", "C", "A")
        ElseIf TabsConfig.SelectedTab.Name = TabFile.Name Then
            vysledekRazeni = raditDataGrid(DGFile, "1;0", "C;C", "A;A")
        ElseIf TabsConfig.SelectedTab.Name = TabCodeDef.Name Then
            vysledekRazeni = raditDataGrid(DGCodeDef, "0", "C", "A")
        ElseIf TabsConfig.SelectedTab.Name = TabCode.Name Then
            vysledekRazeni = raditDataGrid(DGCode, "0;1", "C;C", "A;A")
        ElseIf TabsConfig.SelectedTab.Name = TabGraf.Name Then
            vysledekRazeni = raditDataGrid(DGGraf, "0;1", "C;C", "A;A")
        ElseIf TabsConfig.SelectedTab.Name = TabGrafCode.Name Then
            vysledekRazeni = raditDataGrid(DGGrafcode, "0;1", "C;C", "A;A")
        ElseIf TabsConfig.SelectedTab.Name = TabStat.Name Then
            vysledekRazeni = raditDataGrid(DGStat, "0", "C", "A")
        ElseIf TabsConfig.SelectedTab.Name = TabStatCode.Name Then
            vysledekRazeni = raditDataGrid(DGStatcode, "0;1", "C;C", "A;A")
        ElseIf TabsConfig.SelectedTab.Name = TabUloha.Name Then
            vysledekRazeni = raditDataGrid(DGUloha, "0", "C", "A")
        ElseIf TabsConfig.SelectedTab.Name = TabUlohaMenu.Name Then
            vysledekRazeni = raditDataGrid(DGUlohaMenu, "0;1", "C;C", "A;A")
        ElseIf TabsConfig.SelectedTab.Name = TabUlohaEdit.Name Then
            ' Edit, run and help grids give their second key "N" instead of "C", unlike the other
            ' two-key grids.
            vysledekRazeni = raditDataGrid(DGUlohaEdit, "0;1", "C;N", "A;A")
        ElseIf TabsConfig.SelectedTab.Name = TabUlohaRun.Name Then
            vysledekRazeni = raditDataGrid(DGUlohaRun, "0;1", "C;N", "A;A")
        ElseIf TabsConfig.SelectedTab.Name = TabUlohaHelp.Name Then
            vysledekRazeni = raditDataGrid(DGUlohaHelp, "0;1", "C;N", "A;A")
        ElseIf TabsConfig.SelectedTab.Name = TabUlohaCopycompare.Name Then
            vysledekRazeni = raditDataGrid(DGUlohaCopycompare, "0;1", "C;C", "A;A")
        ElseIf TabsConfig.SelectedTab.Name = TabProjektWebmap.Name Then
            vysledekRazeni = raditDataGrid(DGProjektWebmap, "0", "C", "A")
        End If

        ' Focus always goes to DGProjektWebmap, whichever grid was sorted.
        DGProjektWebmap.Select()
        Me.Cursor = Cursors.Default
        ' If no tab matched, vysledekRazeni stays Nothing, and Nothing = -1 is False, so no error is
        ' shown.
        If vysledekRazeni = -1 Then FrmMsgBox.zprava(Me.Text, "Chyba během řazení dat !", False, False, "CRITICAL", "", "", "")
    End Sub

    Private Sub BtnDMS_Click(sender As Object, e As EventArgs) Handles BtnDMS.Click
        ' vypisDatovehoModelu reads these four fields, so they must be set before the call. The
        ' six buttons differ only in vmTYP and vmFILTRSESTAVENI.
        vmTYP = "S" 'S, T, C
        vmFILTRSESTAVENI = False 'Y/N
        vmVSECHNYTABULKY = True 'Y/N
        vmSKRYTPOZADI = False 'Y/N
        vypisDatovehoModelu()
    End Sub

    Private Sub BtnDMT_Click(sender As Object, e As EventArgs) Handles BtnDMT.Click
        vmTYP = "T" 'S, T, C
        vmFILTRSESTAVENI = False 'Y/N
        vmVSECHNYTABULKY = True 'Y/N
        vmSKRYTPOZADI = False 'Y/N
        vypisDatovehoModelu()
    End Sub

    Private Sub BtnDMC_Click(sender As Object, e As EventArgs) Handles BtnDMC.Click
        vmTYP = "C" 'S, T, C
        vmFILTRSESTAVENI = False 'Y/N
        vmVSECHNYTABULKY = True 'Y/N
        vmSKRYTPOZADI = False 'Y/N
        vypisDatovehoModelu()
    End Sub

    ''' <summary>
    ''' Same as BtnDMS, but with vmFILTRSESTAVENI True.
    ''' </summary>
    Private Sub BtnSDMS_Click(sender As Object, e As EventArgs) Handles BtnSDMS.Click
        vmTYP = "S" 'S, T, C
        vmFILTRSESTAVENI = True 'Y/N
        vmVSECHNYTABULKY = True 'Y/N
        vmSKRYTPOZADI = False 'Y/N
        vypisDatovehoModelu()
    End Sub

    Private Sub BtnSDMT_Click(sender As Object, e As EventArgs) Handles BtnSDMT.Click
        vmTYP = "T" 'S, T, C
        vmFILTRSESTAVENI = True 'Y/N
        vmVSECHNYTABULKY = True 'Y/N
        vmSKRYTPOZADI = False 'Y/N
        vypisDatovehoModelu()
    End Sub

    Private Sub BtnSDMC_Click(sender As Object, e As EventArgs) Handles BtnSDMC.Click
        vmTYP = "C" 'S, T, C
        vmFILTRSESTAVENI = True 'Y/N
        vmVSECHNYTABULKY = True 'Y/N
        vmSKRYTPOZADI = False 'Y/N
        vypisDatovehoModelu()
    End Sub

    Private Sub BtnSaveCfg_Click(sender As Object, e As EventArgs) Handles BtnSaveCfg.Click
        konfiguraceCfgUlozit()
        FrmMsgBox.zprava(Me.Text, "Změny v konfiguraci byly uloženy.", False, False, "OK", "", "", "")
    End Sub

    Private Sub FrmConfig_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the combo's right edge 16 pixels inside the tab. For example, a width of 400 and a
        ' left of 120 give 264.
        CmbUIMode.Width = TabUIParametry.Width - CmbUIMode.Left - 16
    End Sub
#End Region

#Region "KONFIGURACE"

    Public Sub konfiguraceCfgUlozit()

        ' OpenMode.Output truncates the file, so every key must be rewritten on each save.
        FileOpen(1, souboruicfg, OpenMode.Output)
        PrintLine(1, "UIMODE#" & CmbUIMode.Text)
        PrintLine(1, "UIADMIN#" & CmbUIAdmin.Text)
        PrintLine(1, "UIADMINR#" & CmbUIAdminR.Text)
        PrintLine(1, "UILOCKS#" & CmbUILocks.Text)
        PrintLine(1, "UISTARTDLG#" & CmbUIStartdlg.Text)
        PrintLine(1, "UICOLORVSU#" & CmbUlozisteDef.Text)
        PrintLine(1, "UICHECKWM3#" & CmbCheckWM3.Text)
        ' This is the only value here taken from a field rather than a control.
        PrintLine(1, "VMPOCETSLOUPCU#" & vmPOCETSLOUPCU)
        FileClose(1)

        FileOpen(1, souborprgcfg, OpenMode.Output)
        ' The separator line comes first, then the categories in this call order, where ULOHARUN
        ' precedes ULOHAEDIT.
        PrintLine(1, "SEPARATOR#" & TxtUISeparator.Text)
        konfiguraceCfgZapis(1, "SESTAVENI", DGSestaveni)
        konfiguraceCfgZapis(1, "UI", DGUI)
        konfiguraceCfgZapis(1, "FILE", DGFile)
        konfiguraceCfgZapis(1, "CODEDEF", DGCodeDef)
        konfiguraceCfgZapis(1, "CODE", DGCode)
        konfiguraceCfgZapis(1, "GRAF", DGGraf)
        konfiguraceCfgZapis(1, "GRAFCODE", DGGrafcode)
        konfiguraceCfgZapis(1, "STAT", DGStat)
        konfiguraceCfgZapis(1, "STATCODE", DGStatcode)
        konfiguraceCfgZapis(1, "ULOHA", DGUloha)
        konfiguraceCfgZapis(1, "ULOHAMENU", DGUlohaMenu)
        konfiguraceCfgZapis(1, "ULOHARUN", DGUlohaRun)
        konfiguraceCfgZapis(1, "ULOHAEDIT", DGUlohaEdit)
        konfiguraceCfgZapis(1, "ULOHAHELP", DGUlohaHelp)
        konfiguraceCfgZapis(1, "ULOHACOPYCOMPARE", DGUlohaCopycompare)
        konfiguraceCfgZapis(1, "PROJEKTWEBMAP", DGProjektWebmap)
        FileClose(1)

        ' Set only after both files have been written and closed.
        cfgsaved = "Y"
    End Sub

    ''' <summary>
    ''' The untyped Dim makes all five variables Object. Cells are looked up by the name grid name
    ''' &amp; "Col" &amp; i, so columns must be named, for example, DGCodeCol1 through DGCodeColN,
    ''' counting from 1.
    ''' </summary>
    Private Sub konfiguraceCfgZapis(idxsouboru As Integer, kategorie As String, ByRef dgobject As DataGridView)
        Dim cfgLine, objCell, poradi, i, pocetcell

        For poradi = 0 To dgobject.Rows.Count - 1
            cfgLine = kategorie
            pocetcell = 0
            For i = 1 To dgobject.Columns.Count
                objCell = dgobject.Name & "Col" & i
                ' Any '#' inside a value becomes a space so it cannot be read as a field
                ' separator. Empty cells still add a '#', which keeps each field in the position
                ' of its column number.
                cfgLine = cfgLine & "#" & Replace(dgobject.Rows(poradi).Cells.Item(objCell).value, "#", " ")
                If dgobject.Rows(poradi).Cells.Item(objCell).Value IsNot Nothing Then
                    If dgobject.Rows(poradi).Cells.Item(objCell).Value.ToString <> "" Then pocetcell = pocetcell + 1
                End If
            Next i

            ' Rows whose cells are all Nothing or empty are skipped. For example, a two-column
            ' CODE row holding "a#b" and "" gives one non-empty cell and writes "CODE#a b#".
            If pocetcell > 0 Then PrintLine(idxsouboru, cfgLine)
        Next
    End Sub
#End Region

End Class
