' Event handlers for the main form: menu items, buttons, list selection and text changes mostly
' pass straight to the form's own routines (ulohaExpImpCopy, ulohyRefresh, ulozisteAdd, ulohaMove
' and others). Mode strings and Boolean flags choose what each shared routine does. The
' administrative handlers copy the config files (souborprgcfg, souboruicfg) and the task log to
' and from user-chosen paths, open folders, and run a caspol command built from three user inputs.
' Form-wide fields such as adresardata, aktivace, uilocks, uiadmin and LstVarianta.Tag are read
' here as shared state.
Imports System.IO.Compression
Imports DLLTOOLS


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the delete and browse controls for the selected storage in step with the selection,
    ''' then refreshes the task list and scrolls the selected item into view.
    ''' </summary>
    Private Sub LstUloziste_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstUloziste.SelectedIndexChanged


        'vlastní událost SELECTED.INDEX
        If WindowState = FormWindowState.Minimized Or ShowInTaskbar = False Then Exit Sub
        ' UCase makes the comparison case-insensitive: an item "c:\data" matches adresardata
        ' "C:\DATA", so that entry can't be deleted or browsed, just as when nothing is selected.
        If LstUloziste.SelectedItems.Count = 0 OrElse UCase(LstUloziste.SelectedItems(0).Text) = UCase(adresardata) Then
            BtnUlozisteDel.Enabled = False
            MenuUlohaUDel.Enabled = False
            BtnUlozisteBrowse.Enabled = False
            MenuUlohaUBrowse.Enabled = False
            MenuUlohaUOptSF.Enabled = False
        Else
            BtnUlozisteDel.Enabled = True
            MenuUlohaUDel.Enabled = True
            BtnUlozisteBrowse.Enabled = True
            MenuUlohaUBrowse.Enabled = True
            MenuUlohaUOptSF.Enabled = True
        End If
        ' Setting LstVarianta.Tag to "NOREFRESH" skips this refresh. Otherwise ulohyRefresh gets
        ' Nothing, unlike the refresh handlers, which pass the selected variant's text.
        If Not LstVarianta.Tag = "NOREFRESH" Then ulohyRefresh(Nothing)
        If LstUloziste.SelectedItems.Count > 0 Then
            ' The selected item is scrolled into view and focus goes back to the list.
            LstUloziste.SelectedItems(0).EnsureVisible()
            LstUloziste.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The four vm fields are set before the call, so vypisDatovehoModelu runs with type "D", no
    ''' build filter, all tables and the background shown.
    ''' </summary>
    Private Sub MenuAdminDAT_Click(sender As Object, e As EventArgs) Handles MenuAdminDAT.Click
        vmTYP = "D"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub


    ''' <summary>
    ''' Each text box of the task details (T1 to T6, Typ, ID) calls infoUloha on every change, so it
    ''' runs once per keystroke or programmatic assignment.
    ''' </summary>
    Private Sub TxtUlohaT1_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT1.TextChanged
        infoUloha()
    End Sub

    Private Sub TxtUlohaT2_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT2.TextChanged
        infoUloha()
    End Sub

    Private Sub TxtUlohaT3_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT3.TextChanged
        infoUloha()
    End Sub


    Private Sub TxtUlohaT4_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT4.TextChanged
        infoUloha()
    End Sub

    Private Sub TxtUlohaT5_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT5.TextChanged
        infoUloha()
    End Sub

    Private Sub TxtUlohaT6_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaT6.TextChanged
        infoUloha()
    End Sub


    ''' <summary>
    ''' DoEvents processes pending window messages each time one of these labels changes, so the new
    ''' text can be painted while a long routine on the UI thread still holds control.
    ''' </summary>
    Private Sub LblUk_TextChanged(sender As Object, e As EventArgs) Handles LblUk.TextChanged
        Application.DoEvents()
    End Sub

    Private Sub LblUkN_TextChanged(sender As Object, e As EventArgs) Handles LblUkN.TextChanged
        Application.DoEvents()
    End Sub

    Private Sub LblUkT_TextChanged(sender As Object, e As EventArgs) Handles LblUkT.TextChanged
        Application.DoEvents()
    End Sub

    Private Sub TxtUlohaTyp_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaTyp.TextChanged
        infoUloha()
    End Sub

    Private Sub TxtUlohaID_TextChanged(sender As Object, e As EventArgs) Handles TxtUlohaID.TextChanged
        infoUloha()
    End Sub

    ''' <summary>
    ''' ulohaExpImpCopy takes a mode string. In this form the strings are CHECK, STD, SESTAV, EXP,
    ''' IMP, IMPUPD, EXPUPD, COPY and MAIL.
    ''' </summary>
    Private Sub MenuUlohaCheck_Click(sender As Object, e As EventArgs) Handles MenuUlohaCheck.Click
        ulohaExpImpCopy("CHECK")
    End Sub

    Private Sub MenuUlohaStd_Click(sender As Object, e As EventArgs) Handles MenuUlohaStd.Click
        ulohaExpImpCopy("STD")
    End Sub

    Private Sub MenuUlohaSestaveni_Click(sender As Object, e As EventArgs) Handles MenuUlohaSestaveni.Click
        ulohaExpImpCopy("SESTAV")
    End Sub

    Private Sub MenuUlohaExpimpExp_Click(sender As Object, e As EventArgs) Handles MenuUlohaExpimpExp.Click
        ulohaExpImpCopy("EXP")
    End Sub

    Private Sub MenuUlohaExpimpImp_Click(sender As Object, e As EventArgs) Handles MenuUlohaExpimpImp.Click
        ulohaExpImpCopy("IMP")
    End Sub

    Private Sub MenuUlohaExpimpUpdImp_Click(sender As Object, e As EventArgs) Handles MenuUlohaExpimpUpdImp.Click
        ulohaExpImpCopy("IMPUPD")
    End Sub

    ''' <summary>
    ''' The selected variant's text is passed, or Nothing when no variant is selected.
    ''' </summary>
    Private Sub BtnUlohaRefresh_Click(sender As Object, e As EventArgs) Handles BtnUlohaRefresh.Click
        ulohyRefresh(If(LstVarianta.SelectedItems.Count > 0, LstVarianta.SelectedItems(0).Text, Nothing))
    End Sub

    Private Sub MenuAdminFolderApp_Click(sender As Object, e As EventArgs) Handles MenuAdminFolderApp.Click
        ' Resume Next ignores any failure to open the folder, such as a missing path, so the user
        ' gets no message.
        On Error Resume Next
        Process.Start(adresarexe)
    End Sub

    Private Sub MenuAdminFolderUsr_Click(sender As Object, e As EventArgs) Handles MenuAdminFolderUsr.Click
        On Error Resume Next
        Process.Start(adresarusr)
    End Sub

    Private Sub MenuAdminCfgFilesPrgExp_Click(sender As Object, e As EventArgs) Handles MenuAdminCfgFilesPrgExp.Click
        ' Any error in the dialog or in the copy jumps to L0, which shows the critical message.
        On Error GoTo L0
        Dim i As Object
        SaveFileDialog.InitialDirectory = IO.Directory.GetDirectoryRoot(Application.ExecutablePath)
        SaveFileDialog.Filter = "soubory cfg|*.cfg|všechny soubory|*.*"
        SaveFileDialog.FilterIndex = 0
        ' The preset name carries the machine name, e.g. PC01 gives "PC01_prg.cfg".
        SaveFileDialog.FileName = Environment.MachineName & "_prg.cfg"
        SaveFileDialog.DefaultExt = "cfg"
        SaveFileDialog.ShowDialog()
        i = SaveFileDialog.FileName
        ' The result of ShowDialog is not checked. On cancel, FileName keeps the bare preset name,
        ' which has no folder separator, so no copy takes place.
        If i <> "" And InStr(i, IO.Path.DirectorySeparatorChar) > 0 Then
            ' The third argument True overwrites an existing file at the target.
            IO.File.Copy(souborprgcfg, i, True)
            FrmMsgBox.zprava(MyBase.Text, "Soubor s konfiguračními parametry aplikace byl exportován.", False, False, "INFORMATION", "", "", "")
        End If
        Exit Sub
L0:     FrmMsgBox.zprava(MyBase.Text, "Export souboru nebylo možné provést!", False, False, "CRITICAL", "", "", "")
    End Sub

    ''' <summary>
    ''' Imports by overwriting souborprgcfg with the chosen file. FileName is cleared first, so a
    ''' cancelled dialog leaves "" and nothing is copied.
    ''' </summary>
    Private Sub MenuAdminCfgFilesPrgImp_Click(sender As Object, e As EventArgs) Handles MenuAdminCfgFilesPrgImp.Click
        On Error GoTo L0
        Dim i As Object
        OpenFileDialog.InitialDirectory = IO.Directory.GetDirectoryRoot(Application.ExecutablePath)
        OpenFileDialog.Filter = "soubor prg.cfg|*prg.cfg|soubory cfg|*.cfg|všechny soubory|*.*"
        OpenFileDialog.FilterIndex = 0
        OpenFileDialog.FileName = ""
        OpenFileDialog.ShowDialog()
        i = OpenFileDialog.FileName
        If i <> "" Then
            IO.File.Copy(i, souborprgcfg, True)
            FrmMsgBox.zprava(MyBase.Text, "Soubor s konfiguračními parametry aplikace byl importován.", False, False, "INFORMATION", "", "", "")
        End If
        Exit Sub
L0:     FrmMsgBox.zprava(MyBase.Text, "Import souboru nebylo možné provést!", False, False, "CRITICAL", "", "", "")
    End Sub

    ''' <summary>
    ''' Works like the program config export but copies souboruicfg, with a preset name such as
    ''' "PC01_ui.cfg".
    ''' </summary>
    Private Sub MenuAdminCfgFilesUiExp_Click(sender As Object, e As EventArgs) Handles MenuAdminCfgFilesUiExp.Click
        On Error GoTo L0
        Dim i As Object
        SaveFileDialog.InitialDirectory = IO.Directory.GetDirectoryRoot(Application.ExecutablePath)
        SaveFileDialog.Filter = "soubory cfg|*.cfg|všechny soubory|*.*"
        SaveFileDialog.FilterIndex = 0
        SaveFileDialog.FileName = Environment.MachineName & "_ui.cfg"
        SaveFileDialog.DefaultExt = "cfg"
        SaveFileDialog.ShowDialog()
        i = SaveFileDialog.FileName
        ' As in the program config export, a cancelled dialog leaves a name without a folder
        ' separator, so nothing is copied.
        If i <> "" And InStr(i, IO.Path.DirectorySeparatorChar) > 0 Then
            IO.File.Copy(souboruicfg, i, True)
            FrmMsgBox.zprava(MyBase.Text, "Soubor s lokálními konfiguračními parametry byl exportován.", False, False, "INFORMATION", "", "", "")
        End If
        Exit Sub
L0:     FrmMsgBox.zprava(MyBase.Text, "Export souboru nebylo možné provést!", False, False, "CRITICAL", "", "", "")
    End Sub

    ''' <summary>
    ''' Works like the program config import but overwrites souboruicfg. A cancel leaves "" and
    ''' skips the copy.
    ''' </summary>
    Private Sub MenuAdminCfgFilesUiImp_Click(sender As Object, e As EventArgs) Handles MenuAdminCfgFilesUiImp.Click
        On Error GoTo L0
        Dim i As Object
        OpenFileDialog.InitialDirectory = IO.Directory.GetDirectoryRoot(Application.ExecutablePath)
        OpenFileDialog.Filter = "soubor ui.cfg|*ui.cfg|soubory cfg|*.cfg|všechny soubory|*.*"
        OpenFileDialog.FilterIndex = 0
        OpenFileDialog.FileName = ""
        OpenFileDialog.ShowDialog()
        i = OpenFileDialog.FileName
        If i <> "" Then
            IO.File.Copy(i, souboruicfg, True)
            FrmMsgBox.zprava(MyBase.Text, "Soubor s konfiguračními parametry aplikace byl importován.", False, False, "INFORMATION", "", "", "")
        End If
        Exit Sub
L0:     FrmMsgBox.zprava(MyBase.Text, "Import souboru nebylo možné provést!", False, False, "CRITICAL", "", "", "")
    End Sub

    ''' <summary>
    ''' Refreshes like BtnUlohaRefresh, then puts focus back on the variant list.
    ''' </summary>
    Private Sub MenuUlohaRefresh_Click(sender As Object, e As EventArgs) Handles MenuUlohaRefresh.Click
        ulohyRefresh(If(LstVarianta.SelectedItems.Count > 0, LstVarianta.SelectedItems(0).Text, Nothing))
        LstVarianta.Focus()
    End Sub

    ''' <summary>
    ''' Exports the log from adresarvar under a name prefixed with the selected variant. With no
    ''' variant selected, SelectedItems(0) raises an error and control goes to L0.
    ''' </summary>
    Private Sub MenuUlohaExpimpLog_Click(sender As Object, e As EventArgs) Handles MenuUlohaExpimpLog.Click
        On Error GoTo L0
        Dim i As Object
        SaveFileDialog.InitialDirectory = IO.Directory.GetDirectoryRoot(Application.ExecutablePath)
        SaveFileDialog.FileName = LstVarianta.SelectedItems(0).Text & "_" & fsouborlog
        ' DefaultExt is the text after the first dot, e.g. "reseni.log" gives "log". With no dot,
        ' InStr returns 0 and Mid(…, 1) gives the whole name.
        SaveFileDialog.DefaultExt = Mid(fsouborlog, InStr(fsouborlog, ".") + 1)
        SaveFileDialog.Filter = "soubory log|*.log|všechny soubory|*.*"
        SaveFileDialog.FilterIndex = 0
        SaveFileDialog.ShowDialog()
        i = SaveFileDialog.FileName
        ' As in the config exports, a cancel leaves the preset name without a folder separator
        ' ("\" on Windows, "/" under Mono) and nothing is copied.
        If i <> "" And InStr(i, IO.Path.DirectorySeparatorChar) > 0 Then
            IO.File.Copy(adresarvar & "\" & fsouborlog, i, True)
            FrmMsgBox.zprava(MyBase.Text, "Soubor s protokolem o řešení úlohy byl exportován.", False, False, "INFORMATION", "", "", "")
        End If
        Exit Sub
L0:     FrmMsgBox.zprava(MyBase.Text, "Export souboru nebylo možné provést!", False, False, "CRITICAL", "", "", "")
    End Sub

    Private Sub BtnUlozisteAdd_Click(sender As Object, e As EventArgs) Handles BtnUlozisteAdd.Click
        ulozisteAdd()
    End Sub

    Private Sub BtnUlozisteDel_Click(sender As Object, e As EventArgs) Handles BtnUlozisteDel.Click
        ulozisteDel()
    End Sub

    Private Sub BtnUlohaCopy_Click(sender As Object, e As EventArgs) Handles BtnUlohaCopy.Click
        ulohaExpImpCopy("COPY")
    End Sub

    Private Sub BtnUlohaDel_Click(sender As Object, e As EventArgs) Handles BtnUlohaDel.Click
        ulohaDel()
    End Sub

    Private Sub BtnUlohaLog_Click(sender As Object, e As EventArgs) Handles BtnUlohaLog.Click
        ulohaShowLog()
    End Sub

    Private Sub MenuUlohaMail_Click(sender As Object, e As EventArgs) Handles MenuUlohaMail.Click
        ulohaExpImpCopy("MAIL")
    End Sub


    ''' <summary>
    ''' Toggles activation: "A" calls ulohaAktivace with "D", any other value with "A". Nothing
    ''' happens when uilocks is "N", unless aktivace is "L".
    ''' </summary>
    Private Sub BtnUlohaAkt_Click(sender As Object, e As EventArgs) Handles BtnUlohaAkt.Click
        If uilocks <> "N" Or aktivace = "L" Then
            If aktivace = "A" Then
                ulohaAktivace("D", False)
            Else
                ulohaAktivace("A", False)
            End If
            ' aktivace is read again after the call, so the warning, which shows the button's
            ' tooltip, depends on its value at that point.
            If aktivace = "L" Then FrmMsgBox.zprava(Me.Text, ToolTip.GetToolTip(BtnUlohaAkt), False, False, "EXCLAMATION", "", "", "")
        End If
    End Sub

    ''' <summary>
    ''' Builds and runs a caspol command in three prompted steps: the caspol.exe path, the
    ''' application folder and the group name. Cancelling any step ends the handler without running
    ''' anything.
    ''' </summary>
    Private Sub MenuAdminSettingsNet_Click(sender As Object, e As EventArgs) Handles MenuAdminSettingsNet.Click
        Dim i, cestaCaspol, slozkaAplikace, skupina, prikaz As Object
        FrmMsgBox.zprava(MyBase.Text, "Krok 1: Zadejte cestu k ""caspol.exe""...", False, False, "INFORMATION", "", "", "")
        With New OpenFileDialog
            .FileName = "caspol.exe"
            .Filter = "caspol.exe|caspol.exe|soubory *.exe|*.exe|všechny soubory|*.*"
            .CheckFileExists = True
            .CheckPathExists = True
            ' The dialog opens in the directory of the runtime that is currently loaded.
            .InitialDirectory = Runtime.InteropServices.RuntimeEnvironment.GetRuntimeDirectory()
            i = .ShowDialog()
            ' ShowDialog returns DialogResult. OK has the same numeric value (1) as
            ' MsgBoxResult.Ok, so this comparison detects confirmation.
            If i <> MsgBoxResult.Ok Then Exit Sub
            cestaCaspol = .FileName
        End With
        FrmMsgBox.zprava(MyBase.Text, "Krok 2: Zadejte cestu k umístění aplikace na síti...", False, False, "INFORMATION", "", "", "")
        With New FolderBrowserDialog
            .SelectedPath = ""
            .ShowNewFolderButton = False
            i = .ShowDialog()
            If i <> MsgBoxResult.Ok Then Exit Sub
            slozkaAplikace = .SelectedPath
        End With
        skupina = InputBox("Krok 3: Zadejte název skupiny nastavení:", "UI", "1", -1, -1)
        ' An empty or cancelled InputBox returns "", which stops here.
        If skupina = "" Then Exit Sub
        prikaz = cestaCaspol & " -m -ag """ & Replace(skupina, """", "") & """ -url ""file://" & slozkaAplikace & "\*"" FullTrust"
        ' The command is shown for confirmation, and it runs only when the message box returns
        ' "YES".
        i = FrmMsgBox.zprava(MyBase.Text, "Nastavení oprávnění bude provedeno příkazem:" & vbNewLine & prikaz, False, True, "INFORMATION", "", "", "")
        If i <> "YES" Then Exit Sub
        ' The error handler starts only here, so only a failure of Shell or of the final message
        ' reaches L0.
        On Error GoTo L0
        ' With Wait True and a timeout of -1, Shell waits without a time limit for the command to
        ' exit before "done" is reported.
        Shell(prikaz, AppWinStyle.NormalFocus, True, -1)
        FrmMsgBox.zprava(MyBase.Text, "Nastavení bylo dokončeno.", False, False, "INFORMATION", "", "", "")
        Exit Sub
L0:     FrmMsgBox.zprava(MyBase.Text, "Příkaz se nepodařilo provést !", False, False, "CRITICAL", "", "", "")
    End Sub

    Private Sub MenuAdminFolderTmp_Click(sender As Object, e As EventArgs) Handles MenuAdminFolderTmp.Click
        On Error Resume Next
        Process.Start(adresartmp)
    End Sub

    Private Sub MenuUlohaExpimpUpdExp_Click(sender As Object, e As EventArgs) Handles MenuUlohaExpimpUpdExp.Click
        ulohaExpImpCopy("EXPUPD")
    End Sub

    ''' <summary>
    ''' ulohaMove(False) moves a task, and the Dup menu calls ulohaMove(True) instead.
    ''' </summary>
    Private Sub MenuUlohaMove_Click(sender As Object, e As EventArgs) Handles MenuUlohaMove.Click
        ulohaMove(False)
    End Sub

    Private Sub BtnUlohaMove_Click(sender As Object, e As EventArgs) Handles BtnUlohaMove.Click
        ulohaMove(False)
    End Sub

    Private Sub MenuUlohaDup_Click(sender As Object, e As EventArgs) Handles MenuUlohaDup.Click
        ulohaMove(True)
    End Sub

    Private Sub MenuUlohaUBrowse_Click(sender As Object, e As EventArgs) Handles MenuUlohaUBrowse.Click
        ' The browse actions do nothing when no storage is selected.
        If LstUloziste.SelectedItems.Count > 0 Then zobrazitSlozku(LstUloziste.SelectedItems(0).Text)
    End Sub

    Private Sub BtnUlozisteBrowse_Click(sender As Object, e As EventArgs) Handles BtnUlozisteBrowse.Click
        If LstUloziste.SelectedItems.Count > 0 Then zobrazitSlozku(LstUloziste.SelectedItems(0).Text)
    End Sub

    ''' <summary>
    ''' Leaves admin mode: settings are saved first, then uiadmin is set to "N", and the
    ''' configuration is reloaded with that flag in effect.
    ''' </summary>
    Private Sub MenuAdminKonec_Click(sender As Object, e As EventArgs) Handles MenuAdminKonec.Click
        setUlozit()
        uiadmin = "N"
        konfiguraceNacist(True, False, "")
    End Sub

End Class
