' Loads the application configuration from two text files and rebuilds the main window, menus,
' toolbar buttons, splash screen and header stripe from it. The current uimode is settled first,
' from the first UIMODE# line of souboruicfg, from params or from sestaveniui. It has to come
' first because per-mode records in souborprgcfg are matched by a prefix that contains uimode.
' Each line is split on "#" and dispatched by its leading key into module-level scalars or into 2D
' arrays that grow one column per record. Those arrays are then sorted and turned into UI.
' resetForm and infoNacist run last. Any runtime error jumps to err_handler, which reports a
' critical message and closes FrmMain.
Imports System.IO.Compression
Imports DLLTOOLS.ClassArrays
Imports DLLTOOLS.FrmMsgBox
Imports DLLTOOLS.FrmFileView

Partial Module ModulePublic

    ''' <summary>
    ''' ignoreuiadmin skips UIADMIN# lines, so uiadmin keeps its current value. showsplash shows
    ''' FrmSplash for three seconds. A non-empty sestaveniui replaces uimode.
    ''' </summary>
    Public Sub konfiguraceNacist(ByVal ignoreuiadmin As Boolean, ByVal showsplash As Boolean, ByVal sestaveniui As String)
        Dim i As Object, j As Object, show As Object, mi As Object, nfstr As Object

        ' Every failure below lands in err_handler, including a bad file, a failed image load or a
        ' non-numeric value compared with 0, and each of these ends the application.
        On Error GoTo err_handler

        ' setUlozit runs only when switching from one known mode to a different one, and it runs
        ' while uimode still holds the old value.
        If uimode <> "" And sestaveniui <> "" And sestaveniui <> uimode Then setUlozit()
        ' Starts as an empty array (UBound -1), so when no UIMODE# line and no params value exist,
        ' the checks below skip it and no sestaveni entry passes the uiparams test unless uiadmin
        ' = "Y".
        Dim uiparams As Object = New Object() {}
        ' This first pass only looks for the first UIMODE# line. Its text after the prefix lists
        ' the allowed modes separated by ";", so "UIMODE#ABC;DEF" gives uiparams = {"ABC","DEF"}.
        ' Text compare makes the key case-insensitive.
        If System.IO.File.Exists(souboruicfg) = True Then
            FileOpen(1, souboruicfg, OpenMode.Input)
            Do While Not EOF(1)
                nfstr = LineInput(1)
                If InStr(nfstr, "UIMODE#", CompareMethod.Text) = 1 Then
                    uiparams = Split(Mid(nfstr, Len("UIMODE#") + 1), ";", -1, CompareMethod.Binary)
                    Exit Do
                End If
            Loop
            FileClose(1)
        End If
        ' When params has a second element, that element replaces the list read from the file.
        If UBound(params) > 0 Then uiparams = Split(params(1), ";", -1, CompareMethod.Binary)
        ' The first listed mode is only a default: a uimode already set by an earlier call
        ' survives a reload, and an explicit sestaveniui always wins.
        If uimode = "" And UBound(uiparams) > -1 Then uimode = uiparams(0)
        If sestaveniui <> "" Then uimode = sestaveniui

        ' Each array holds one field per row and one record per column. Resetting the column bound
        ' to -1 empties it, so a reload starts fresh. ReDim Preserve can only grow the last
        ' dimension, which is why records are stored as columns.
        ReDim ulohy(4, -1)
        ReDim sestaveni(9, -1)
        ReDim ulohamenu(4, -1)
        ReDim uloharun(12, -1)
        ReDim ulohaedit(11, -1)
        ReDim ulohahelp(5, -1)
        ReDim ulohasoubory(8, -1)
        ReDim uilabels(3, -1)
        ReDim ulohacopycompare(8, -1)
        ReDim projektwebmap(5, -1)

        ' The second pass over the UI file reads scalar settings, each taken from the text after
        ' the first "#". "UIADMINR#" never matches the "UIADMIN#" test, because its eighth
        ' character is R, not #.
        If System.IO.File.Exists(souboruicfg) = True Then
            FileOpen(1, souboruicfg, OpenMode.Input)
            Do While Not EOF(1)
                nfstr = LineInput(1)
                Dim tokens As Object = Split(nfstr, "#", -1, CompareMethod.Binary)
                If InStr(nfstr, "UIADMIN#", CompareMethod.Text) = 1 And Not ignoreuiadmin Then
                    uiadmin = tokens(1)
                ElseIf InStr(nfstr, "UIADMINR#", CompareMethod.Text) = 1 Then
                    uiadminr = tokens(1)
                ElseIf InStr(nfstr, "UILOCKS#", CompareMethod.Text) = 1 Then
                    uilocks = tokens(1)
                ElseIf InStr(nfstr, "UISTARTDLG#", CompareMethod.Text) = 1 Then
                    uistartdlg = tokens(1)
                ElseIf InStr(nfstr, "UICOLORVSU#", CompareMethod.Text) = 1 Then
                    uicolorvsu = tokens(1)
                ElseIf InStr(nfstr, "UICHECKWM3#", CompareMethod.Text) = 1 Then
                    uicheckwm3 = tokens(1)
                ElseIf InStr(nfstr, "VMPOCETSLOUPCU#", CompareMethod.Text) = 1 Then
                    vmPOCETSLOUPCU = tokens(1)
                End If
            Loop
            FileClose(1)
        End If
        ' Branch order matters here: the specific FILE#@... keys must be tested before the generic
        ' FILE#, or they would be appended to ulohasoubory as ordinary file records.
        If System.IO.File.Exists(souborprgcfg) = True Then
            FileOpen(1, souborprgcfg, OpenMode.Input)
            Do While Not EOF(1)
                nfstr = LineInput(1)
                Dim tokens As Object = Split(nfstr, "#", -1, CompareMethod.Binary)
                If InStr(nfstr, "SEPARATOR#", CompareMethod.Text) = 1 Then
                    ' An empty SEPARATOR value means "#". The word TAB, in any case, is turned
                    ' into a tab character after the file is read.
                    odd = tokens(1)
                    If odd = "" Then odd = "#"
                ElseIf InStr(nfstr, "FILE#@INFO#", CompareMethod.Text) = 1 Then
                    ' For FILE#@ keys the value is the third token, because the second token is
                    ' the @name itself.
                    fsouborinfo = tokens(2)
                ElseIf InStr(nfstr, "FILE#@INFOUPD#", CompareMethod.Text) = 1 Then
                    fsouborinfoupd = tokens(2)
                ElseIf InStr(nfstr, "FILE#@LOG#", CompareMethod.Text) = 1 Then
                    fsouborlog = tokens(2)
                ElseIf InStr(nfstr, "FILE#@ERR#", CompareMethod.Text) = 1 Then
                    fsouborerr = tokens(2)
                ElseIf InStr(nfstr, "FILE#@MSG#", CompareMethod.Text) = 1 Then
                    fsoubormsg = tokens(2)
                ElseIf InStr(nfstr, "FILE#@XLS#", CompareMethod.Text) = 1 Then
                    fsouborxls = tokens(2)
                ElseIf InStr(nfstr, "FILE#@XLSM#", CompareMethod.Text) = 1 Then
                    fsouborxlsm = tokens(2)
                ElseIf InStr(nfstr, "FILE#@WM3#", CompareMethod.Text) = 1 Then
                    fsouborwm3 = tokens(2)
                ElseIf InStr(nfstr, "FILE#@SHARED#", CompareMethod.Text) = 1 Then
                    fslozkashared = tokens(2)
                ElseIf InStr(nfstr, "FILE#", CompareMethod.Text) = 1 Then
                    ' Generic records are appended as a new column, and token i goes into row i,
                    ' so row 0 always holds the key itself. A short line such as "FILE#a#b" fills
                    ' rows 0 to 2 and leaves rows 3 to 8 empty. Tokens beyond row 8 are dropped.
                    ReDim Preserve ulohasoubory(8, UBound(ulohasoubory, 2) + 1)
                    For i = 0 To 8
                        If i <= UBound(tokens, 1) Then ulohasoubory(i, UBound(ulohasoubory, 2)) = tokens(i)
                    Next i
                ElseIf InStr(nfstr, "UI#", CompareMethod.Text) = 1 Then
                    ReDim Preserve uilabels(3, UBound(uilabels, 2) + 1)
                    For i = 0 To 3
                        If i <= UBound(tokens, 1) Then uilabels(i, UBound(uilabels, 2)) = tokens(i)
                    Next i
                ElseIf InStr(nfstr, "ULOHA#", CompareMethod.Text) = 1 Then
                    ReDim Preserve ulohy(4, UBound(ulohy, 2) + 1)
                    For i = 0 To 4
                        If i <= UBound(tokens, 1) Then ulohy(i, UBound(ulohy, 2)) = tokens(i)
                    Next i
                ElseIf InStr(nfstr, "SESTAVENI#", CompareMethod.Text) = 1 Then
                    ReDim Preserve sestaveni(9, UBound(sestaveni, 2) + 1)
                    For i = 0 To 9
                        If i <= UBound(tokens, 1) Then sestaveni(i, UBound(sestaveni, 2)) = tokens(i)
                    Next i
                ElseIf InStr(nfstr, "ULOHACOPYCOMPARE#" & uimode & "#", CompareMethod.Text) = 1 Then
                    ReDim Preserve ulohacopycompare(8, UBound(ulohacopycompare, 2) + 1)
                    tokens = Split(nfstr, "#", -1, CompareMethod.Binary)
                    For i = 0 To 8
                        If i <= UBound(tokens, 1) Then ulohacopycompare(i, UBound(ulohacopycompare, 2)) = tokens(i)
                    Next i
                ElseIf InStr(nfstr, "ULOHAMENU#" & uimode & "#", CompareMethod.Text) = 1 Then
                    ReDim Preserve ulohamenu(4, UBound(ulohamenu, 2) + 1)
                    tokens = Split(nfstr, "#", -1, CompareMethod.Binary)
                    For i = 0 To 4
                        If i <= UBound(tokens, 1) Then ulohamenu(i, UBound(ulohamenu, 2)) = tokens(i)
                    Next i
                ElseIf InStr(nfstr, "ULOHARUN#" & uimode & "#", CompareMethod.Text) = 1 Then
                    ReDim Preserve uloharun(12, UBound(uloharun, 2) + 1)
                    tokens = Split(nfstr, "#", -1, CompareMethod.Binary)
                    ' The bound comes from the array itself, so rows 0 to 12 are filled.
                    For i = 0 To UBound(uloharun, 1)
                        If i <= UBound(tokens, 1) Then uloharun(i, UBound(uloharun, 2)) = tokens(i)
                    Next i
                ElseIf InStr(nfstr, "ULOHAEDIT#" & uimode & "#", CompareMethod.Text) = 1 Then
                    ReDim Preserve ulohaedit(11, UBound(ulohaedit, 2) + 1)
                    tokens = Split(nfstr, "#", -1, CompareMethod.Binary)
                    For i = 0 To UBound(ulohaedit, 1)
                        If i <= UBound(tokens, 1) Then ulohaedit(i, UBound(ulohaedit, 2)) = tokens(i)
                    Next i
                ElseIf InStr(nfstr, "ULOHAHELP#" & uimode & "#", CompareMethod.Text) = 1 Then
                    ReDim Preserve ulohahelp(5, UBound(ulohahelp, 2) + 1)
                    tokens = Split(nfstr, "#", -1, CompareMethod.Binary)
                    For i = 0 To 5
                        If i <= UBound(tokens, 1) Then ulohahelp(i, UBound(ulohahelp, 2)) = tokens(i)
                    Next i
                ElseIf InStr(nfstr, "PROJEKTWEBMAP#", CompareMethod.Text) = 1 Then
                    ReDim Preserve projektwebmap(5, UBound(projektwebmap, 2) + 1)
                    tokens = Split(nfstr, "#", -1, CompareMethod.Binary)
                    For i = 0 To 5
                        If i <= UBound(tokens, 1) Then projektwebmap(i, UBound(projektwebmap, 2)) = tokens(i)
                    Next i
                End If
            Loop
            FileClose(1)
        Else
            ' A missing program file is reported as critical, but execution continues with the
            ' freshly emptied arrays.
            zprava(FrmMain.Text, "Nebyl nalezen konfigurační soubor aplikace !", False, False, "CRITICAL", "", "", "")
        End If

        ' This conversion also runs when the program file is missing, so odd then keeps its value
        ' from before the call.
        If UCase(odd) = "TAB" Then odd = ControlChars.Tab
        ' When uilocks is "N", the button text takes the form's background colour, so it blends
        ' in. The matching menu items are disabled further down.
        If uilocks <> "N" Then
            FrmMain.BtnUlohaAkt.ForeColor = Color.Black
        Else
            FrmMain.BtnUlohaAkt.ForeColor = FrmMain.BackColor
        End If
        ' Panels and the six labels go back to their defaults before the mode-specific UI# records
        ' are applied, so nothing from a previous mode remains.
        FrmMain.PnlImg.Visible = False
        FrmMain.PnlImgSpace.Visible = False
        FrmMain.LblUlohaT1.Text = uilabelsdefault(0)
        FrmMain.LblUlohaT2.Text = uilabelsdefault(1)
        FrmMain.LblUlohaT3.Text = uilabelsdefault(2)
        FrmMain.LblUlohaT4.Text = uilabelsdefault(3)
        FrmMain.LblUlohaT5.Text = uilabelsdefault(4)
        FrmMain.LblUlohaT6.Text = uilabelsdefault(5)
        ' Row 1 of a UI# record holds its mode, and filtrovatPole2d is given that row and uimode.
        ' Row 2 names the target field (TEXT1 to TEXT6), and row 3 is passed on to zobrazeniPrvku.
        uilabels = filtrovatPole2d(uilabels, "1", uimode, FrmMain.LblUkN)
        For i = 0 To UBound(uilabels, 2)
            If uilabels(2, i) = "TEXT1" Then
                show = zobrazeniPrvku(FrmMain.LblUlohaT1, FrmMain.TxtUlohaT1, uilabels(3, i))
            ElseIf uilabels(2, i) = "TEXT2" Then
                show = zobrazeniPrvku(FrmMain.LblUlohaT2, FrmMain.TxtUlohaT2, uilabels(3, i))
            ElseIf uilabels(2, i) = "TEXT3" Then
                show = zobrazeniPrvku(FrmMain.LblUlohaT3, FrmMain.TxtUlohaT3, uilabels(3, i))
            ElseIf uilabels(2, i) = "TEXT4" Then
                show = zobrazeniPrvku(FrmMain.LblUlohaT4, FrmMain.TxtUlohaT4, uilabels(3, i))
            ElseIf uilabels(2, i) = "TEXT5" Then
                show = zobrazeniPrvku(FrmMain.LblUlohaT5, FrmMain.TxtUlohaT5, uilabels(3, i))
            ElseIf uilabels(2, i) = "TEXT6" Then
                show = zobrazeniPrvku(FrmMain.LblUlohaT6, FrmMain.TxtUlohaT6, uilabels(3, i))
                ' The result for TEXT6 also decides the image panel. When TEXT6 is not shown, the
                ' image fills the freed space; otherwise the panel is hidden and docked at the
                ' bottom.
                If show = False Then
                    FrmMain.PnlImg.Visible = True
                    FrmMain.PnlImgSpace.Visible = True
                    FrmMain.PnlImg.Dock = DockStyle.Fill
                Else
                    FrmMain.PnlImg.Visible = False
                    FrmMain.PnlImgSpace.Visible = False
                    FrmMain.PnlImg.Dock = DockStyle.Bottom
                End If
            End If
        Next i
        ' menuUlohaItemsSet is called for each menu and panel. For MenuRun and MenuEdit, the
        ' Visible state it leaves decides whether their items are built below.
        menuUlohaItemsSet(FrmMain.MenuUloha)
        menuUlohaItemsSet(FrmMain.PnlL1A)
        menuUlohaItemsSet(FrmMain.PnlL2A)

        menuUlohaItemsSet(FrmMain.MenuRun)
        If FrmMain.MenuRun.Visible = True Then
            ' Records are sorted by row 2 before building. Afterwards the menu is hidden again and
            ' becomes visible only when a record with row 2 = 0 carries a non-empty caption in row
            ' 3. Without such a header record the menu stays hidden even if it has items.
            uloharun = raditPole2d(uloharun, "2", "N", "A", FrmMain.LblUkN)
            FrmMain.MenuRun.Visible = False
            FrmMain.MenuRun.DropDownItems.Clear()
            FrmMain.PnlL2B.Visible = False
            FrmMain.PnlL2B.Controls.Clear()
            For i = 0 To UBound(uloharun, 2)
                ' Row 6 = "N" shows the record to everyone; any other value shows it only when
                ' uiadmin = "Y".
                If uloharun(6, i) = "N" Or uiadmin = "Y" Then
                    If uloharun(2, i) = 0 Then
                        FrmMain.MenuRun.Text = uloharun(3, i)
                        If uloharun(3, i) <> "" Then FrmMain.MenuRun.Visible = True
                    Else
                        mi = FrmMain.MenuRun.DropDownItems.Add(uloharun(3, i), Nothing, AddressOf FrmMain.menuClick)
                        ' The tag packs rows 4, 5, 7, 9 and 10 behind "RUN#", separated by "#",
                        ' for FrmMain.menuClick. A toolbar button made from this record gets the
                        ' same tag and handler, so both run the same action.
                        mi.Tag = "RUN#" & uloharun(4, i) & "#" & uloharun(5, i) & "#" & uloharun(7, i) & "#" & uloharun(9, i) & "#" & uloharun(10, i)
                        ' Row 11 = "Y" adds a toolbar button, and row 12 is its caption. A button
                        ' with a caption gets the small icon, which leaves room for the text; a
                        ' button without one gets the full icon.
                        If uloharun(11, i) = "Y" Then
                            FrmMain.PnlL2B.Visible = True
                            Dim myButton As New Button
                            ' Run buttons dock right and are sent to the back, while edit buttons
                            ' dock left and are brought to the front. WinForms docks controls from
                            ' the back of the z-order forward, so both groups read left to right
                            ' in their sorted order.
                            myButton.Dock = DockStyle.Right
                            myButton.Width = 48
                            myButton.FlatStyle = FlatStyle.Standard
                            myButton.UseVisualStyleBackColor = True
                            myButton.ImageAlign = ContentAlignment.MiddleCenter
                            myButton.TextAlign = ContentAlignment.BottomCenter
                            myButton.Font = New Font(FontFamily.GenericSansSerif, 6, FontStyle.Regular)
                            myButton.Tag = mi.tag
                            myButton.Text = uloharun(12, i)
                            myButton.AutoSize = True
                            myButton.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowOnly
                            If myButton.Text <> "" Then
                                myButton.Image = My.Resources.icorunsmall
                            Else
                                myButton.Image = My.Resources.icorun
                            End If
                            AddHandler myButton.Click, AddressOf FrmMain.menuClick
                            FrmMain.ToolTip.SetToolTip(myButton, uloharun(3, i))
                            FrmMain.PnlL2B.Controls.Add(myButton)
                            ' The panel height is reset to 32 plus its top padding with every
                            ' button added, so it stays one button row tall.
                            FrmMain.PnlL2B.Height = 32 + FrmMain.PnlL2B.Padding.Top
                            myButton.SendToBack()
                            myButton.Refresh()
                        End If
                    End If
                End If
            Next i
        End If

        menuUlohaItemsSet(FrmMain.MenuEdit)
        If FrmMain.MenuEdit.Visible = True Then
            ulohaedit = raditPole2d(ulohaedit, "2", "N", "A", FrmMain.LblUkN)
            FrmMain.MenuEdit.Visible = False
            FrmMain.MenuEdit.DropDownItems.Clear()
            For i = 0 To UBound(ulohaedit, 2)
                If ulohaedit(6, i) = "N" Or uiadmin = "Y" Then
                    If ulohaedit(2, i) = 0 Then
                        FrmMain.MenuEdit.Text = ulohaedit(3, i)
                        If ulohaedit(3, i) <> "" Then FrmMain.MenuEdit.Visible = True
                    Else
                        mi = FrmMain.MenuEdit.DropDownItems.Add(ulohaedit(3, i), Nothing, AddressOf FrmMain.menuClick)
                        ' Edit tags use rows 5, 4, 8 and 9, in that order, behind "EDIT#". The
                        ' toolbar flag and caption are rows 10 and 11 here, one lower than for run
                        ' records.
                        mi.Tag = "EDIT#" & ulohaedit(5, i) & "#" & ulohaedit(4, i) & "#" & ulohaedit(8, i) & "#" & ulohaedit(9, i)
                        If ulohaedit(10, i) = "Y" Then
                            FrmMain.PnlL2B.Visible = True
                            Dim myButton As New Button
                            myButton.Dock = DockStyle.Left
                            myButton.Width = 48
                            myButton.FlatStyle = FlatStyle.Standard
                            myButton.UseVisualStyleBackColor = True
                            myButton.ImageAlign = ContentAlignment.MiddleCenter
                            myButton.TextAlign = ContentAlignment.BottomCenter
                            myButton.Font = New Font(FontFamily.GenericSansSerif, 6, FontStyle.Regular)
                            myButton.Tag = mi.tag
                            myButton.Text = ulohaedit(11, i)
                            myButton.AutoSize = True
                            myButton.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowOnly
                            If myButton.Text <> "" Then
                                myButton.Image = My.Resources.icoeditsmall
                            Else
                                myButton.Image = My.Resources.icoedit
                            End If
                            AddHandler myButton.Click, AddressOf FrmMain.menuClick
                            FrmMain.ToolTip.SetToolTip(myButton, ulohaedit(3, i))
                            FrmMain.PnlL2B.Controls.Add(myButton)
                            FrmMain.PnlL2B.Height = 32 + FrmMain.PnlL2B.Padding.Top
                            myButton.BringToFront()
                        End If
                    End If
                End If
            Next i
        End If

        ' Each toolbar button's visibility is aligned with its menu, using the tag prefix. An
        ' EDIT# button is hidden whenever MenuEdit ended up hidden, even if the button was
        ' created.
        For i = 0 To FrmMain.PnlL2B.Controls.Count - 1
            If Mid(FrmMain.PnlL2B.Controls.Item(i).Tag, 1, 5) = "EDIT#" Then
                FrmMain.PnlL2B.Controls.Item(i).Visible = FrmMain.MenuEdit.Visible
            ElseIf Mid(FrmMain.PnlL2B.Controls.Item(i).Tag, 1, 4) = "RUN#" Then
                FrmMain.PnlL2B.Controls.Item(i).Visible = FrmMain.MenuRun.Visible
            End If
        Next i
        ' With both menus hidden, the toolbar panel is hidden as well.
        If FrmMain.MenuEdit.Visible = False And FrmMain.MenuRun.Visible = False Then FrmMain.PnlL2B.Visible = False

        ' Help records are sorted by row 2, like run and edit records, before the Nápověda menu is
        ' built.
        ulohahelp = raditPole2d(ulohahelp, "2", "N", "A", FrmMain.LblUkN)

        FrmSplash.LblSpashApp.Text = prgfullname & " " & prgverze
        FrmSplash.LblSplashSestaveni.Text = ""
        FrmSplash.LblSplashInfo.Text = ""
        ' Keeps the default splash image's aspect ratio at the form's current height. A height of
        ' 300 with an 800x400 image gives a width of 600.
        FrmSplash.Width = FrmSplash.Height * My.Resources.splash.Width / My.Resources.splash.Height
        FrmSplash.BackgroundImage = My.Resources.splash

        FrmMain.LblHead.Image = My.Resources.stripe

        FrmMain.MenuNap.Text = "Nápověda"
        FrmMain.MenuNap.DropDownItems.Clear()
        ' Cleared here and set only when a sestaveni record matches uimode. If none matches, it
        ' stays empty.
        uimodev = ""
        For i = 0 To UBound(ulohahelp, 2)
            ' For help records the visibility flag is row 5, not row 6. A header record (row 2 =
            ' 0) renames the menu only when its caption is non-empty, so "Nápověda" remains
            ' otherwise.
            If ulohahelp(5, i) = "N" Or uiadmin = "Y" Then
                If ulohahelp(2, i) = 0 Then
                    If ulohahelp(3, i) <> "" Then FrmMain.MenuNap.Text = ulohahelp(3, i)
                Else
                    mi = FrmMain.MenuNap.DropDownItems.Add(ulohahelp(3, i), Nothing, AddressOf FrmMain.menuClick)
                    mi.Tag = "HELP#" & ulohahelp(4, i)
                End If
            End If
        Next i
        ' The two fixed entries are appended after the configured ones and appear for every mode
        ' and user.
        mi = FrmMain.MenuNap.DropDownItems.Add("Úvodní dialog", Nothing, AddressOf FrmMain.menuClick)
        mi.Tag = "HELP#STARTDLG"
        mi.visible = True
        mi = FrmMain.MenuNap.DropDownItems.Add("O aplikaci", Nothing, AddressOf FrmMain.menuClick)
        mi.Tag = "HELP#ABOUT"
        mi.visible = True

        FrmMain.PnlImg.BackgroundImage = FrmSplash.BackgroundImage
        FrmMain.PnlImg.BackgroundImageLayout = ImageLayout.Stretch
        FrmMain.MenuSestaveni.Visible = False
        FrmMain.MenuSestaveni.DropDownItems.Clear()
        ' Each sestaveni record is offered as a menu entry only when its code in row 1 appears in
        ' uiparams and row 5 is "N". uiadmin = "Y" bypasses both conditions.
        For i = 0 To UBound(sestaveni, 2)
            Dim nf As Object = False
            For j = 0 To UBound(uiparams)
                If uiparams(j) = sestaveni(1, i) Or uiadmin = "Y" Then
                    nf = True
                    Exit For
                End If
            Next j
            If nf = True And (sestaveni(5, i) = "N" Or uiadmin = "Y") Then
                mi = FrmMain.MenuSestaveni.DropDownItems.Add(sestaveni(1, i) & " - " & sestaveni(2, i), Nothing, AddressOf FrmMain.menuClick)
                mi.Tag = "SESTAVENI#" & sestaveni(1, i)
            End If
            ' The record for the current mode supplies the version text (row 4), the splash info
            ' (row 9) and an image file name (row 3) relative to adresarexe.
            If sestaveni(1, i) = uimode Then
                uimodev = "v." & sestaveni(4, i)
                FrmSplash.LblSplashInfo.Text = sestaveni(9, i)
                Dim fn As Object = adresarexe & "\" & sestaveni(3, i)
                If System.IO.File.Exists(fn) = True Then
                    ' The image is loaded once to measure its aspect ratio and disposed, then
                    ' loaded again as the splash background.
                    Dim img As Image = Image.FromFile(fn)
                    FrmSplash.Width = FrmSplash.Height * img.Width / img.Height
                    img.Dispose()
                    FrmSplash.BackgroundImage = Image.FromFile(fn)
                Else
                    ' Without an image file, the lowercased name from row 2 is shown on the splash
                    ' as text.
                    FrmSplash.LblSplashSestaveni.Text = LCase(sestaveni(2, i))
                End If
                ' Looks for stripe variants by replacing every "." in the file name, so "logo.png"
                ' becomes "logo-stripe-l.png". The -l, -r, -c and plain variants are tried in that
                ' order, the first existing file wins, and it sets left, right, centre or centre
                ' alignment.
                If System.IO.File.Exists(adresarexe & "\" & Replace(sestaveni(3, i), ".", "-stripe-l.", 1, -1, CompareMethod.Binary)) = True Then
                    FrmMain.LblHead.Image = Image.FromFile(adresarexe & "\" & Replace(sestaveni(3, i), ".", "-stripe-l.", 1, -1, CompareMethod.Binary))
                    FrmMain.LblHead.ImageAlign = ContentAlignment.MiddleLeft
                ElseIf System.IO.File.Exists(adresarexe & "\" & Replace(sestaveni(3, i), ".", "-stripe-r.", 1, -1, CompareMethod.Binary)) = True Then
                    FrmMain.LblHead.Image = Image.FromFile(adresarexe & "\" & Replace(sestaveni(3, i), ".", "-stripe-r.", 1, -1, CompareMethod.Binary))
                    FrmMain.LblHead.ImageAlign = ContentAlignment.MiddleRight
                ElseIf System.IO.File.Exists(adresarexe & "\" & Replace(sestaveni(3, i), ".", "-stripe-c.", 1, -1, CompareMethod.Binary)) = True Then
                    FrmMain.LblHead.Image = Image.FromFile(adresarexe & "\" & Replace(sestaveni(3, i), ".", "-stripe-c.", 1, -1, CompareMethod.Binary))
                    FrmMain.LblHead.ImageAlign = ContentAlignment.MiddleCenter
                ElseIf System.IO.File.Exists(adresarexe & "\" & Replace(sestaveni(3, i), ".", "-stripe.", 1, -1, CompareMethod.Binary)) = True Then
                    FrmMain.LblHead.Image = Image.FromFile(adresarexe & "\" & Replace(sestaveni(3, i), ".", "-stripe.", 1, -1, CompareMethod.Binary))
                    FrmMain.LblHead.ImageAlign = ContentAlignment.MiddleCenter
                End If
            End If
        Next i
        ' This is assigned again because the loop may have replaced the splash background with the
        ' mode's own image.
        FrmMain.PnlImg.BackgroundImage = FrmSplash.BackgroundImage
        ' The sestaveni menu appears only with at least two entries, since a single entry offers
        ' nothing to switch to.
        If FrmMain.MenuSestaveni.DropDownItems.Count > 1 Then FrmMain.MenuSestaveni.Visible = True

        ' The chosen header stripe and its alignment are copied to the other forms and to the
        ' message box and file viewer settings, so all windows share it.
        FrmConfig.LblHead.Image = FrmMain.LblHead.Image
        FrmConfigRow.LblHead.Image = FrmMain.LblHead.Image
        FrmConfigRowA.LblHead.Image = FrmMain.LblHead.Image
        FrmFiles.LblHead.Image = FrmMain.LblHead.Image
        FrmKopieUlohy.LblHead.Image = FrmMain.LblHead.Image
        FrmUvod.LblHead.Image = FrmMain.LblHead.Image
        FrmViewHtml.LblHead.Image = FrmMain.LblHead.Image
        msgboxstripeimage = FrmMain.LblHead.Image
        msgboxstripeimagealign = FrmMain.LblHead.ImageAlign
        fileviewstripeimage = FrmMain.LblHead.Image
        fileviewstripeimagealign = FrmMain.LblHead.ImageAlign

        ' The window title and LblUk share one text, and the splash uses the
        ' textVerzeSestaveni(True) variant. These run after uimodev is set in the loop above.
        FrmMain.Text = textVerzeSestaveni(False)
        FrmMain.LblUk.Text = FrmMain.Text
        FrmSplash.LblSpashApp.Text = textVerzeSestaveni(True)

        ' Sleep blocks the calling thread for three seconds while the splash is shown.
        If showsplash = True Then
            FrmSplash.Show()
            FrmSplash.Refresh()
            System.Threading.Thread.Sleep(3000)
            FrmSplash.Hide()
        End If

        ' Admin-only items are hidden for other users, and WBMenuTCS is also unchecked, so a
        ' hidden option cannot stay switched on.
        If uiadmin = "Y" Then
            FrmMain.MenuAdmin.Visible = True
            FrmViewHtml.WBMenuTCS.Visible = True
        Else
            FrmMain.MenuAdmin.Visible = False
            FrmViewHtml.WBMenuTCS.Checked = False
            FrmViewHtml.WBMenuTCS.Visible = False
        End If

        ' Each mode uses its own subfolder of adresarsample.
        adresarvzor = adresarsample & "\" & uimode
        ' Kept consistent with the button colouring above: uilocks = "N" disables both lock
        ' actions.
        If uilocks = "N" Then
            FrmMain.MenuUlohaAkt.Enabled = False
            FrmMain.MenuUlohaDeakt.Enabled = False
        Else
            FrmMain.MenuUlohaAkt.Enabled = True
            FrmMain.MenuUlohaDeakt.Enabled = True
        End If
        ' resetForm and infoNacist run last, when uimode and every array for the new mode are in
        ' place.
        resetForm()

        infoNacist(False)

        Exit Sub
' Whatever failed, the user sees one critical message and the main form is closed.
err_handler:
        zprava(FrmMain.Text, "Nelze spustit aplikaci!" & vbNewLine & "Chyba při pokusu o načtení konfigurace!", False, False, "CRITICAL", "", "", "")
        FrmMain.Close()
    End Sub

End Module
