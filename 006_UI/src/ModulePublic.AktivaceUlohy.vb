' Checks whether the variants selected in LstVarianta may be activated, holds or releases locks on
' their info files in the module-level fslock array, and then sets the task menus, toolbar buttons
' and panel controls to match. Each call first releases all previously held locks, then checks
' every info file's SESTAVENI entry against uimode, then tries an exclusive open of each file, and
' only for typ "A" reopens the files with read sharing and keeps them open. The outcome is kept in
' typ: X for an unreadable or mismatched file, L when a file cannot be opened, N for no selection,
' or otherwise the value passed in. The final typ is saved in aktivace, so the next call can tell
' whether the state changed, and adresarvar is left pointing at the last variant folder visited.
Imports System.IO
Imports System.IO.Compression
Imports DLLTOOLS.FrmMsgBox
Imports UI.FrmMain

Partial Module ModulePublic

#Region "Globální funkce Lock nebo Unlock"
    ''' <summary>
    ''' zakazatdialog suppresses only the state-change message boxes; the locking and the UI updates
    ''' still run.
    ''' </summary>
    Sub ulohaAktivace(ByVal typ As String, ByVal zakazatdialog As Boolean)
        Dim ids, soub, linarr, locknum, i

        Dim idt(4)
        ' The tag holds up to five tooltip texts separated by ";" and used by state: index 0 for
        ' N, 1 for A, 2 for D, 3 for X and 4 for L. Any missing trailing entries stay empty.
        linarr = Split(FrmMain.BtnUlohaAkt.Tag, ";")
        For i = 0 To 4
            If i > UBound(linarr) Then Exit For
            idt(i) = linarr(i)
        Next

        ids = False
        If typ = "A" And FrmMain.LstVarianta.Tag = "L" Then
        End If

        ' Counts the locks held from the previous call before they are released; the deactivation
        ' branch later uses it to choose between the single-task and the multi-task message.
        locknum = UBound(fslock) + 1

        For i = 0 To UBound(fslock)
            Try
                ' Entries can be Nothing or already closed, so any error is swallowed and every
                ' remaining entry is still tried.
                fslock(i).Close()
            Catch ex As Exception
            End Try
        Next
        ReDim fslock(-1)


        ' The jump skips all file work, so an empty selection always ends with every lock
        ' released.
        If FrmMain.LstVarianta.SelectedItems.Count = 0 Then
            'nebyla vybrána úloha
            typ = "N"
            GoTo not_uloha_selected
        End If

        For i = 0 To FrmMain.LstVarianta.SelectedItems.Count - 1
            Try
                ' Each variant is the folder "<selected storage>\<variant name>", and its info
                ' file fsouborinfo lies inside that folder.
                soub = FrmMain.LstUloziste.SelectedItems(0).Text & "\" & FrmMain.LstVarianta.SelectedItems.Item(i).Text
                adresarvar = soub
                soub = soub & "\" & fsouborinfo

                FileOpen(1, soub, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

                Do While Not (EOF(1))
                    ' A line such as "SESTAVENI#x" blocks the selection when x differs from
                    ' uimode. One mismatching variant marks the whole selection X.
                    linarr = Split(LineInput(1), "#")
                    ' AndAlso short-circuits, so linarr(1) is read only when the line contains "#".
                    ' Other lines, including empty ones, are skipped.
                    If UBound(linarr) > 0 AndAlso linarr(0) = "SESTAVENI" AndAlso linarr(1) <> uimode Then
                        typ = "X"
                        FileClose(1)
                        GoTo kontrolavsichidpred
                    End If
                Loop
                FileClose(1)
            Catch ex As Exception
                ' A missing or unreadable info file, or no selected storage, also gives X, and the
                ' remaining variants are not checked.
                FileClose(1)
                typ = "X"
                Exit For
            End Try
        Next

kontrolavsichidpred:

        'kontrola uzamčení souborů úloh před aktivací
        If typ <> "X" Then

            ' The exclusive probe fails if any other handle to the file is open, for example a
            ' read-shared lock held by another running instance. That reveals a task already in
            ' use before anything is locked.
            ReDim fslock(FrmMain.LstVarianta.SelectedItems.Count - 1)

            'nejrve se zkusí vyhradit soubory pro práci. Pokud některý soubor je rozpracován, tak se to hned zjistí a může se akce zrušit
            For i = 0 To FrmMain.LstVarianta.SelectedItems.Count - 1
                soub = FrmMain.LstUloziste.SelectedItems(0).Text & "\" & FrmMain.LstVarianta.SelectedItems.Item(i).Text
                adresarvar = soub
                soub = soub & "\" & fsouborinfo

                Try
                    fslock(i) = System.IO.File.Open(soub, FileMode.Open, FileAccess.Read, FileShare.None)
                    ' The probe stream is closed at once. The array entry keeps the closed stream
                    ' and is overwritten or cleared below.
                    fslock(i).Close()
                Catch ex As Exception
                    ' L replaces the passed-in typ, so a locked file also cancels the deactivate
                    ' path, and the UI shows the locked icon.
                    typ = "L"
                    Exit For
                End Try
            Next
        End If

        If typ = "A" Then
            'v případě aktivace se zamknou soubory s povoleným sdíleným přístupem pro čtení
            ReDim fslock(FrmMain.LstVarianta.SelectedItems.Count - 1)

            For i = 0 To FrmMain.LstVarianta.SelectedItems.Count - 1
                soub = FrmMain.LstUloziste.SelectedItems(0).Text & "\" & FrmMain.LstVarianta.SelectedItems.Item(i).Text
                adresarvar = soub
                soub = soub & "\" & fsouborinfo

                Try
                    ' FileShare.Read lets others read the file but makes their exclusive probe
                    ' fail, which is how activation marks the task as taken. These streams stay
                    ' open until the next call.
                    fslock(i) = System.IO.File.Open(soub, FileMode.Open, FileAccess.Read, FileShare.Read)
                Catch ex As Exception
                    typ = "L"
                    ' A partial activation is rolled back: the locks already taken are closed so
                    ' that none of the selection stays locked.
                    For j As Integer = 0 To i - 1
                        fslock(j).Close()
                    Next
                    ReDim fslock(-1)
                    Exit For
                End Try
            Next
        Else
            'při deaktivaci se pro jistotu zavřou všechny soubory
            For i = 0 To UBound(fslock)
                ' The Try covers entries left as Nothing when a probe stopped early, as well as
                ' streams that were already closed.
                Try
                    fslock(i).Close()
                Catch ex As Exception
                End Try
            Next
            ReDim fslock(-1)
        End If

        'zazna=enáváme ze kliknutím a ozna=ením úlohy, tedy i všech (pod)úloh uvnit=
not_uloha_selected:

        'povolení menu, kterých se týká pouze označení úlohy
        FrmMain.MenuUloha.Enabled = True

        'vypnutí menu a submenu, kterých se týká pouze označení záznamu  
        If typ = "A" Then
            ' FrmViewHtml reads an empty WBMenuD tag as data available, and "NODATA" in the other
            ' branch as none.
            FrmMain.MenuEdit.Enabled = True
            FrmMain.MenuRun.Enabled = True
            FrmViewHtml.WBMenuD.Tag = ""
            ' The text fields edit a single task, so they stay enabled only for a one-item
            ' selection.
            If FrmMain.LstVarianta.SelectedItems.Count = 1 Then
                FrmMain.TxtUlohaT1.Enabled = True
                FrmMain.TxtUlohaT2.Enabled = True
                FrmMain.TxtUlohaT6.Enabled = True
                FrmMain.TxtUlohaT3.Enabled = True
                FrmMain.TxtUlohaT4.Enabled = True
                FrmMain.TxtUlohaT5.Enabled = True
            Else
                FrmMain.TxtUlohaT1.Enabled = False
                FrmMain.TxtUlohaT2.Enabled = False
                FrmMain.TxtUlohaT6.Enabled = False
                FrmMain.TxtUlohaT3.Enabled = False
                FrmMain.TxtUlohaT4.Enabled = False
                FrmMain.TxtUlohaT5.Enabled = False
            End If

            For i = 0 To FrmMain.MenuUloha.DropDownItems.Count - 1
                FrmMain.MenuUloha.DropDownItems.Item(i).Enabled = True
            Next
            For i = 0 To FrmMain.MenuUlohaExpimp.DropDownItems.Count - 1
                FrmMain.MenuUlohaExpimp.DropDownItems.Item(i).Enabled = True
            Next
            FrmMain.MenuUlohaU.Enabled = True

            'nastavení možností aktivací/deaktivací
            If uilocks = "N" Then
                ' With uilocks "N" locking is not offered, so both menu items stay disabled.
                ' Otherwise only deactivation makes sense for an active task.
                FrmMain.MenuUlohaAkt.Enabled = False
                FrmMain.MenuUlohaDeakt.Enabled = False
            Else
                FrmMain.MenuUlohaAkt.Enabled = False
                FrmMain.MenuUlohaDeakt.Enabled = True
            End If

            FrmMain.MenuUlohaDel.Enabled = True
            FrmMain.MenuUlohaMove.Enabled = True
            FrmMain.MenuUlohaSave.Enabled = True
            FrmMain.MenuUlohaDup.Enabled = True
            FrmMain.MenuUlohaSestaveni.Enabled = False

            FrmMain.BtnUlohaAkt.Image = FrmMain.ImageListBtnAkt.Images(0)
            FrmMain.ToolTip.SetToolTip(FrmMain.BtnUlohaAkt, idt(1))

            aktuloha = FrmMain.TxtUlohaID.Text
            ' The message appears only on a real change: aktivace still holds the previous call's
            ' state, so reselecting a task that is already active shows nothing.
            If uilocks = "Y" And aktivace <> "A" And Not zakazatdialog Then
                If FrmMain.LstVarianta.SelectedItems.Count = 1 Then
                    FrmMsgBox.zprava(FrmMain.Text, "Změna stavu úlohy """ & aktuloha & """:" & vbCrLf & idt(1), False, False, "OK", "", "", "")
                ElseIf FrmMain.LstVarianta.SelectedItems.Count > 1 Then
                    FrmMsgBox.zprava(FrmMain.Text, "Změna stavu " & FrmMain.LstVarianta.SelectedItems.Count & " vybraných úloh:" & vbCrLf & idt(1), False, False, "OK", "", "", "")
                End If
            End If
            If FrmMain.LstVarianta.SelectedItems.Count > 1 Then
                ' Operations on a single task are turned off again for multi-selection, overriding
                ' the blanket enabling above.
                FrmMain.MenuUlohaCopy.Enabled = False
                FrmMain.MenuUlohaLog.Enabled = False
                FrmMain.MenuUlohaSave.Enabled = False
                FrmMain.MenuUlohaMove.Enabled = False
                FrmMain.MenuUlohaExpimp.Enabled = False
                FrmMain.MenuUlohaMail.Enabled = False
                FrmMain.MenuUlohaDup.Enabled = False
                FrmMain.MenuUlohaSestaveni.Enabled = False
                FrmMain.MenuEdit.Enabled = False
            End If

        Else
            ' Every branch other than A, including X, L and N, falls here; the dropdown items are
            ' then disabled and only storage-level actions are re-enabled.
            FrmMain.MenuEdit.Enabled = False
            FrmMain.MenuRun.Enabled = False
            FrmViewHtml.WBMenuD.Tag = "NODATA"
            FrmMain.TxtUlohaT1.Enabled = False
            FrmMain.TxtUlohaT2.Enabled = False
            FrmMain.TxtUlohaT6.Enabled = False
            FrmMain.TxtUlohaT3.Enabled = False
            FrmMain.TxtUlohaT4.Enabled = False
            FrmMain.TxtUlohaT5.Enabled = False


            For i = 0 To FrmMain.MenuUloha.DropDownItems.Count - 1
                FrmMain.MenuUloha.DropDownItems.Item(i).Enabled = False
            Next
            For i = 0 To FrmMain.MenuUlohaExpimp.DropDownItems.Count - 1
                FrmMain.MenuUlohaExpimp.DropDownItems.Item(i).Enabled = False
            Next
            FrmMain.MenuUlohaRefresh.Enabled = True
            FrmMain.MenuUlohaExpimp.Enabled = True
            FrmMain.MenuUlohaExpimpImp.Enabled = True
            FrmMain.MenuUlohaNew.Enabled = True
            FrmMain.MenuUlohaU.Enabled = True

            If typ = "D" Then
                FrmMain.BtnUlohaAkt.Image = FrmMain.ImageListBtnAkt.Images(1)
                FrmMain.ToolTip.SetToolTip(FrmMain.BtnUlohaAkt, idt(2))
            ElseIf typ = "X" Then
                ' X still allows moving, duplicating and building, so a mismatched task can be
                ' handled without being activated.
                FrmMain.MenuUlohaMove.Enabled = True
                FrmMain.MenuUlohaDup.Enabled = True
                FrmMain.MenuUlohaSestaveni.Enabled = True
                FrmMain.BtnUlohaAkt.Image = FrmMain.ImageListBtnAkt.Images(2)
                FrmMain.ToolTip.SetToolTip(FrmMain.BtnUlohaAkt, idt(3))
            ElseIf typ = "L" Then
                FrmMain.BtnUlohaAkt.Image = FrmMain.ImageListBtnAkt.Images(3)
                FrmMain.ToolTip.SetToolTip(FrmMain.BtnUlohaAkt, idt(4))
            ElseIf typ = "N" Then
                FrmMain.BtnUlohaAkt.Image = FrmMain.ImageListBtnAkt.Images(2)
                FrmMain.ToolTip.SetToolTip(FrmMain.BtnUlohaAkt, idt(0))
            End If

            ' Activation is offered only when locking is enabled, the list is not empty, the task
            ' type matches uimode or is blank, and no other holder has a file open.
            If uilocks <> "N" And FrmMain.LstVarianta.Items.Count > 0 And (FrmMain.TxtUlohaTyp.Text = uimode Or FrmMain.TxtUlohaTyp.Text = "") And typ <> "L" Then
                FrmMain.MenuUlohaAkt.Enabled = True
            Else
                FrmMain.MenuUlohaAkt.Enabled = False
            End If
            FrmMain.MenuUlohaDeakt.Enabled = False

            ' Runs only on a real A-to-D transition. For a single released lock, soub still holds
            ' the info-file path from the last loop pass, and infoUlozit is called with it.
            If typ = "D" And aktivace = "A" And (FrmMain.TxtUlohaTyp.Text = uimode Or FrmMain.TxtUlohaTyp.Text = "") Then
                If locknum = 1 Then infoUlozit(True, soub, True, True, "", "", "", "", "", "", "", "", "")
                If uilocks = "Y" And Not zakazatdialog Then
                    If locknum = 1 Then
                        FrmMsgBox.zprava(FrmMain.Text, "Změna stavu úlohy """ & aktuloha & """:" & vbCrLf & idt(2), False, False, "INFORMATION", "", "", "")
                    Else
                        FrmMsgBox.zprava(FrmMain.Text, "Změna stavu " & locknum & " vybraných úloh:" & vbCrLf & idt(2), False, False, "INFORMATION", "", "", "")
                    End If
                End If
            End If
            aktuloha = ""
        End If

        ' The toolbar buttons copy the enabled state of their matching menu items, so they must be
        ' set after all the menu logic above.
        FrmMain.BtnUlozisteAdd.Enabled = FrmMain.MenuUlohaUAdd.Enabled
        FrmMain.BtnUlozisteDel.Enabled = FrmMain.MenuUlohaUDel.Enabled

        ' In state L the button stays clickable even though both menu items are disabled.
        If FrmMain.MenuUlohaAkt.Enabled Or FrmMain.MenuUlohaDeakt.Enabled Or typ = "L" Then
            FrmMain.BtnUlohaAkt.Enabled = True
        Else
            FrmMain.BtnUlohaAkt.Enabled = False
        End If
        FrmMain.BtnUlohaCopy.Enabled = FrmMain.MenuUlohaCopy.Enabled
        FrmMain.BtnUlohaDel.Enabled = FrmMain.MenuUlohaDel.Enabled
        FrmMain.BtnUlohaMove.Enabled = FrmMain.MenuUlohaMove.Enabled
        FrmMain.BtnUlohaLog.Enabled = FrmMain.MenuUlohaLog.Enabled
        FrmMain.BtnUlohaRefresh.Enabled = FrmMain.MenuUlohaRefresh.Enabled
        FrmMain.BtnUlohaSave.Enabled = FrmMain.MenuUlohaSave.Enabled


        For i = 0 To FrmMain.PnlL2B.Controls.Count - 1
            ' Panel controls take part only through their Tag prefix, EDIT# or RUN#; all other
            ' controls are left as they are.
            If Mid(FrmMain.PnlL2B.Controls.Item(i).Tag, 1, 5) = "EDIT#" Then
                FrmMain.PnlL2B.Controls.Item(i).Enabled = FrmMain.MenuEdit.Enabled
            ElseIf Mid(FrmMain.PnlL2B.Controls.Item(i).Tag, 1, 4) = "RUN#" Then
                FrmMain.PnlL2B.Controls.Item(i).Enabled = FrmMain.MenuRun.Enabled
            End If
        Next

        ' This override is placed last so that the X state cannot be activated even if the menu
        ' logic above enabled it.
        If typ = "X" Then
            FrmMain.BtnUlohaAkt.Enabled = False
            FrmMain.MenuUlohaAkt.Enabled = False
        End If

        ' Must be stored after the checks on aktivace above, because those read the previous
        ' state.
        aktivace = typ
        If FrmMain.LstVarianta.SelectedItems.Count > 0 Then
            ' The list scrolls to the first selected item and takes focus back after any message
            ' box.
            FrmMain.LstVarianta.SelectedItems.Item(0).EnsureVisible()
            FrmMain.LstVarianta.Focus()
        End If

    End Sub
#End Region

End Module
