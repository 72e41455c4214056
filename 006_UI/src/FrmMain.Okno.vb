Imports DLLTOOLS.FrmMsgBox

Partial Public Class FrmMain 'formulář je rozdělen do dvou částí jedna obsahuje kodování a druhá grafické komponenty
    Inherits System.Windows.Forms.Form

    'pracovní proměnné

    Private Sub LblMin_Click(sender As Object, e As EventArgs) Handles LblMin.Click
        Me.WindowState = FormWindowState.Minimized                      'zmenší formulář do 'ikony'
    End Sub

    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        Me.Close()                                                      'ukonči formulář
    End Sub

    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner, so the grabbed point stays under
    ''' the cursor while dragging. For example, Left 100 and cursor X 130 give mousex 30, and moving
    ''' the cursor to 200 sets Left to 170.
    ''' </summary>
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True                                                      'zapni "pohyb" formulářem
        mousex = Windows.Forms.Cursor.Position.X - Me.Left              'X pozice kde je miška na hlavičce formuláře
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top               'Y pozice kde je miška na hlavičce formuláře
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then                                                     'pokud je zapnuto čidlo
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey            'pozice formuláře v záleznosti na pozici na hlavičce
            Me.Left = Windows.Forms.Cursor.Position.X - mousex           'pozice formuláře v záleznosti na pozici na hlavičce
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False                                                     'vypni "pohyb" formulářem
    End Sub

    ''' <summary>
    ''' Stores the cursor's offset from the form's width and height, so the size changes by the
    ''' cursor's movement. For example, Width 400 and cursor X 500 give mousex 100, and cursor 550
    ''' sets Width 450. mousex and mousey are shared with dragging, and each MouseDown overwrites
    ''' them.
    ''' </summary>
    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        rs = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Width          'X pozice kde je miška na hlavičce formuláře
        mousey = Windows.Forms.Cursor.Position.Y - Me.Height           'Y pozice kde je miška na hlavičce formuláře
    End Sub

    Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove
        If rs Then
            Me.Height = Windows.Forms.Cursor.Position.Y - mousey
            Me.Width = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
        rs = False
    End Sub

    ''' <summary>
    ''' Fits the title into LblHead by trying ever shorter prefixes until one is narrower than the
    ''' label width minus 5 px. If the title is cut and the prefix is longer than 3 characters, its
    ''' last 3 characters become "...". For example, a 20-character title where 12 characters fit
    ''' shows 9 characters plus "...". If no prefix fits, the full text set first stays. An empty
    ''' title leaves the label empty.
    ''' </summary>
    Private Sub FrmMain_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        LblHead.Text = Me.Text
        For i = Me.Text.Length To 1 Step -1
            If TextRenderer.MeasureText(Me.Text.Substring(0, i), LblHead.Font).Width < LblHead.Width - 5 Then
                LblHead.Text = Me.Text.Substring(0, i)
                If LblHead.Text.Length < Me.Text.Length And LblHead.Text.Length > 3 Then
                    LblHead.Text = LblHead.Text.Substring(0, LblHead.Text.Length - 3) & "..."
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fits the title again to the new width; the handler does not use its event arguments, so
    ''' Nothing is passed.
    ''' </summary>
    Private Sub FrmMain_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        'při velikosti
        FrmMain_TextChanged(Me, Nothing)
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets every later step run even when an earlier one fails. The temporary
    ''' folder is deleted last, together with all its subfolders.
    ''' </summary>
    Private Sub FrmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'při ukončení
        On Error Resume Next                                                'při chybě pokračuj dál....
        infoUlozit(True, adresarvar & "\" & fsouborinfo)
        setUlozit()                                                                 'ulož konfiguraci
        ulohaAktivace("D", True)                                                    'deaktivuj všechny HOT FOLDERY
        My.Computer.FileSystem.DeleteDirectory(adresartmp,
                                               Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents) 'smaž dočasnou složku i s jejími sub složkami

    End Sub

    ''' <summary>
    ''' On Error Resume Next skips a failing step instead of stopping the load, so later settings
    ''' still apply.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'při načtení
        ' Mono raises Load again whenever ShowInTaskbar changes (runs, editors); the window is set
        ' up once, as on .NET Framework.
        Static nacteno As Boolean
        If nacteno Then Exit Sub Else nacteno = True
        On Error Resume Next                                                                             'při chybě pokračuj dál....
        ' Resets ulohamenudefault to indexes 0..5 by 0..0 before the menus and panels are scanned.
        ReDim ulohamenudefault(5, 0)
        menuUlohaItemsGet(MenuUloha)
        menuUlohaItemsGet(MenuEdit)
        menuUlohaItemsGet(MenuRun)
        menuUlohaItemsGet(PnlL1A)
        menuUlohaItemsGet(PnlL2A)                                           'zjisti seznam dílů

        ' Indexes 0 to 5 hold the texts of LblUlohaT1 to LblUlohaT6 in that order.
        uilabelsdefault(0) = LblUlohaT1.Text
        uilabelsdefault(1) = LblUlohaT2.Text
        uilabelsdefault(2) = LblUlohaT3.Text
        uilabelsdefault(3) = LblUlohaT4.Text
        uilabelsdefault(4) = LblUlohaT5.Text
        uilabelsdefault(5) = LblUlohaT6.Text

        ' The temporary folder is deleted on exit, so it is created again at each start before the
        ' settings are loaded.
        If Not IO.Directory.Exists(adresarusr) Then IO.Directory.CreateDirectory(adresarusr)              'když neexistuje uživateslká složka, vytvoř ji
        If Not IO.Directory.Exists(adresartmp) Then IO.Directory.CreateDirectory(adresartmp)             'když neexistuje dočasná složka, vytvoř ji

        ' Element 0 is the program path; the real parameters start at index 1.
        params = System.Environment.GetCommandLineArgs()                                                        'převezmi parématry jejich seznam

        konfiguraceNacist(False, True, "")                                                                 'načti nastavení programu
        If uistartdlg = "Y" Then frmuvod.Show() : frmuvod.Focus()                                           'Když je potřeba zobraz úvodní dialog

        ' Focus goes to the variant list only when it has a selected item.
        If LstVarianta.SelectedItems.Count > 0 Then LstVarianta.Select() Else LstUloziste.Select()          'Oprava nastavení focusu
        ' The single column is kept 20 px narrower than its list, e.g. a 200 px list gets a 180 px
        ' column.
        LstUlozisteC1.Width = LstUloziste.Width - 20
        LstVariantaC1.Width = LstVarianta.Width - 20

        ' The integer 0 is converted to the text "0".
        LblUkN.Text = 0

    End Sub

    Private Sub BtnUlohaSave_Click(sender As Object, e As EventArgs) Handles BtnUlohaSave.Click
        zmenyinfo = True
        infoUlozit(True, adresarvar & "\" & fsouborinfo, False, True, "", "", "", "", "", "", "", "", "")          'ulož změny
    End Sub

    Private Sub MenuUlohaDel_Click(sender As Object, e As EventArgs) Handles MenuUlohaDel.Click
        ulohaDel()                                                  'vymaž úlohu
    End Sub

    Private Sub MenuUlohaCopy_Click(sender As Object, e As EventArgs) Handles MenuUlohaCopy.Click
        ulohaExpImpCopy("COPY")                                                                                     'kopíruj úlohu

    End Sub

    Private Sub MenuUlohaUAdd_Click(sender As Object, e As EventArgs) Handles MenuUlohaUAdd.Click
        ulozisteAdd()                                               'přidej úložiště
    End Sub

    Private Sub MenuUlohaUDel_Click(sender As Object, e As EventArgs) Handles MenuUlohaUDel.Click
        ulozisteDel()                                               'vymaž vybrané úložistě
    End Sub

    ''' <summary>
    ''' Returns without a message when nothing is selected. Only the first selected folder is used.
    ''' </summary>
    Private Sub MenuUlohaUCreateSF_Click(sender As Object, e As EventArgs) Handles MenuUlohaUCreateSF.Click
        If LstUloziste.SelectedItems.Count = 0 Then Exit Sub                                                   'není vybrána žádná úloha
        If LstUloziste.SelectedItems.Count < 1 Then                                                             'není vybrána žádná úloha
            zprava(Me.Text, "Není vybrána žádná složka úloh !", False, False, "CRITICAL", "", "", "")                    'zobraz zprávu
        ElseIf IO.Directory.Exists(IO.Path.Combine(LstUloziste.SelectedItems(0).Text, fslozkashared)) Then ' zjisti jestli sdílená složka existuje
            zprava(Me.Text, "Vybraná složka úloh již složku pro sdílená data obsahuje.", False, False, "INFORMATION", "", "", "") 'když ano, zobraz zprávu
        Else
            sdilenaSlozkaVytvorit(LstUloziste.SelectedItems(0).Text)                                               'když ne, vytvoř sdílenou složku
        End If
    End Sub

    ''' <summary>
    ''' Only the first selected folder is used.
    ''' </summary>
    Private Sub MenuUlohaUDelSF_Click(sender As Object, e As EventArgs) Handles MenuUlohaUDelSF.Click
        If LstUloziste.SelectedItems.Count = 0 Then Exit Sub                                                    'není vybrána žádná úloha
        If LstUloziste.SelectedItems.Count < 1 Then                                                             'není vybrána žádná úloha
            zprava(Me.Text, "Není vybrána žádná složka úloh !", False, False, "CRITICAL", "", "", "")                    'zobraz zprávu
        Else
            sdilenaSlozkaOdstranit(LstUloziste.SelectedItems(0).Text)                                               'když ne, odstraň sdílenou složku
        End If
    End Sub

    ''' <summary>
    ''' Only the first selected folder is used.
    ''' </summary>
    Private Sub MenuUlohaUOptSF_Click(sender As Object, e As EventArgs) Handles MenuUlohaUOptSF.Click
        If LstUloziste.SelectedItems.Count = 0 Then Exit Sub                                                    'není vybrána žádná úloha
        If LstUloziste.SelectedItems.Count < 1 Then                                                             'není vybrána žádná úloha
            zprava(Me.Text, "Není vybrána žádná složka úloh !", False, False, "CRITICAL", "", "", "")                    'zobraz zprávu
        Else
            sdilenaSlozkaOptimalizovat(LstUloziste.SelectedItems(0).Text)                                               'když ne, optimalizuj sdílenou složku
        End If
    End Sub

    Private Sub MenuUlohaNew_Click(sender As Object, e As EventArgs) Handles MenuUlohaNew.Click
        ulohaNova()                                                 'nová úloha
    End Sub

    Private Sub MenuUlohaLog_Click(sender As Object, e As EventArgs) Handles MenuUlohaLog.Click
        ulohaShowLog()
    End Sub

    Private Sub MenuUlohaAkt_Click(sender As Object, e As EventArgs) Handles MenuUlohaAkt.Click
        ' "A" activates the current task, and "D" with False in the next handler deactivates it.
        ulohaAktivace("A", False)                                   'aktivuj aktuální úlohu
    End Sub

    Private Sub MenuUlohaDeakt_Click(sender As Object, e As EventArgs) Handles MenuUlohaDeakt.Click
        ulohaAktivace("D", False)
    End Sub

    ''' <summary>
    ''' Keeps focus on the intro dialog while it is visible.
    ''' </summary>
    Private Sub FrmMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If frmuvod.Visible Then frmuvod.Focus()
    End Sub

    Private Sub MenuAdminCfg_Click(sender As Object, e As EventArgs) Handles MenuAdminCfg.Click
        FrmConfig.ShowDialog()
    End Sub

End Class
