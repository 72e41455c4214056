' Applies menu configuration tables to the interface controls and manages the list of task folders
' shown in FrmMain.LstUloziste. menuUlohaItemsSet walks a control tree recursively, first applying
' the default table ulohamenudefault and then the override table ulohamenu, and matches rows by
' upper-cased control name. ulozisteAdd and ulozisteDel let the user add or remove folders from
' the list, each calling setUlozit after a change. ulozisteSel selects a list entry by its text.
' The adresardata folder serves as the fallback starting path and cannot be removed from the list.
Imports DLLTOOLS

Partial Module ModulePublic

    ''' <summary>
    ''' Table rows run along dimension 2: index 2 holds the upper-case control name, 3 a visibility
    ''' flag and 4 the text. The default pass runs first so that a matching override row can replace
    ''' its settings, and in each table only the first matching row is applied.
    ''' </summary>
    Public Sub menuUlohaItemsSet(ByRef ctrl)
        Dim x, e

        For x = 0 To UBound(ulohamenudefault, 2)
            If ulohamenudefault(2, x) = UCase(ctrl.name) Then
                ' "N" hides the control, and "A" hides it unless uiadmin is "Y". In this pass any
                ' other flag shows the control.
                If (ulohamenudefault(3, x) = "N") Or (ulohamenudefault(3, x) = "A" And uiadmin <> "Y") Then
                    ctrl.visible = False
                Else
                    ctrl.visible = True
                End If
                If ctrl.GetType.Name = "Button" Then
                    ' BTNULOHAAKT keeps its semicolon-separated text in Tag instead of a tooltip,
                    ' so the override pass can merge it field by field.
                    If UCase(ctrl.name) = "BTNULOHAAKT" Then
                        ctrl.tag = ulohamenudefault(4, x)
                    Else
                        FrmMain.ToolTip.SetToolTip(ctrl, (ulohamenudefault(4, x)))
                    End If
                Else
                    ctrl.text = ulohamenudefault(4, x)
                End If
                Exit For
            End If
        Next

        For x = 0 To UBound(ulohamenu, 2)
            If ulohamenu(2, x) = UCase(ctrl.name) Then
                ' Unlike the default pass, a flag other than N, Y or A leaves visibility as the
                ' default pass set it.
                If ulohamenu(3, x) = "N" Or (ulohamenu(3, x) = "A" And uiadmin <> "Y") Then
                    ctrl.visible = False
                ElseIf ulohamenu(3, x) = "Y" Or (ulohamenu(3, x) = "A" And uiadmin = "Y") Then
                    ctrl.visible = True
                End If
                ' An empty override text keeps whatever text or tooltip the default pass assigned.
                If ulohamenu(4, x) <> "" Then
                    If ctrl.GetType Is GetType(Button) Then
                        If UCase(ctrl.name) = "BTNULOHAAKT" Then
                            ' Each non-empty override field replaces the Tag field at the same
                            ' position. For example, Tag "Run;F5;x" with override ";F6" becomes
                            ' "Run;F6;x". Override fields beyond the Tag's length are ignored, and
                            ' the tooltip shows the first merged field.
                            Dim acttxt As Object = Split(ctrl.tag, ";"), txttab As Object = Split(ulohamenu(4, x), ";"), c As Object
                            For c = 0 To UBound(acttxt, 1)
                                If c > UBound(txttab, 1) Then Exit For
                                If txttab(c) <> "" Then acttxt(c) = txttab(c)
                            Next
                            ctrl.tag = Join(acttxt, ";")
                            FrmMain.ToolTip.SetToolTip(ctrl, acttxt(0))
                        Else
                            FrmMain.ToolTip.SetToolTip(ctrl, (ulohamenu(4, x)))
                        End If
                    Else
                        ctrl.text = ulohamenu(4, x)
                    End If
                End If
                Exit For
            End If
        Next

        ' The exact type comparison means recursion descends only into ToolStripMenuItem dropdowns
        ' and plain Panel children. Other containers and derived types are not walked.
        If ctrl.GetType Is GetType(ToolStripMenuItem) Then
            For Each e In ctrl.DropDownItems
                menuUlohaItemsSet(e)
            Next
        ElseIf ctrl.GetType Is GetType(Panel) Then
            For Each e In ctrl.controls
                menuUlohaItemsSet(e)
            Next
        End If

    End Sub

    Public Sub ulozisteAdd()
        Dim i0, dirres, dirnew
        Dim itm As ListViewItem

        ' The dialog repeats until the user picks an existing folder or cancels.
        Do
            FrmMain.FolderBrowserDialog.Description = "Zadejte cestu do složky úloh:"
            ' The dialog starts at the selected entry when that folder still exists. With nothing
            ' selected, it starts at adresardata.
            If FrmMain.LstUloziste.SelectedItems.Count > 0 Then
                If IO.Directory.Exists(FrmMain.LstUloziste.SelectedItems(0).Text) Then
                    FrmMain.FolderBrowserDialog.SelectedPath = FrmMain.LstUloziste.SelectedItems(0).Text
                End If
            Else
                FrmMain.FolderBrowserDialog.SelectedPath = adresardata
            End If
            dirres = FrmMain.FolderBrowserDialog.ShowDialog
            ' ShowDialog returns a DialogResult; the comparison works because Cancel has the value
            ' 2 in both enums.
            If dirres = MsgBoxResult.Cancel Then Exit Sub
            dirnew = FrmMain.FolderBrowserDialog.SelectedPath

            If Dir(dirnew, FileAttribute.Directory) <> "" Then
                Exit Do
            Else
                FrmMsgBox.zprava(FrmMain.Text, "Složka úloh" & vbCrLf & """" & dirnew & """" & vbCrLf &
                                                "neexistuje!" & vbCrLf & vbCrLf &
                                                "Zadejte cestu do existující složky!", False, False, "EXCLAMATION", "", "", "")
            End If
        Loop

        ' The duplicate check ignores case, so "C:\Data" and "c:\data" count as the same folder.
        For i0 = 0 To FrmMain.LstUloziste.Items.Count - 1
            If UCase(dirnew) = UCase(FrmMain.LstUloziste.Items(i0).text) Then
                FrmMsgBox.zprava(FrmMain.Text, "Složka" & vbCrLf & """" & dirnew & """" & vbCrLf &
                    "již je do seznamu úloh zařazena!", False, False, "EXCLAMATION", "", "", "")
                Exit Sub
            End If
        Next

        itm = FrmMain.LstUloziste.Items.Add(dirnew)
        itm.ToolTipText = "Složka úloh: " & dirnew
        itm.Selected = True

        setUlozit()
        Exit Sub

    End Sub

    Public Sub ulozisteDel()
        Dim dirres, dirdel

        If FrmMain.LstUloziste.SelectedItems.Count = 0 Then Exit Sub
        If FrmMain.LstUloziste.SelectedItems.Count < 1 Then
            FrmMsgBox.zprava(FrmMain.Text, "Není vybrána žádná složka úloh !", False, False, "CRITICAL", "", "", "")
            Exit Sub
        End If

        ' The default folder is also matched without regard to case.
        If UCase(FrmMain.LstUloziste.SelectedItems(0).Text) = UCase(adresardata) Then
            FrmMsgBox.zprava(FrmMain.Text, "Složka úloh """ & FrmMain.LstUloziste.SelectedItems(0).Text & """" & vbCrLf &
                                           "je výchozí složkou úloh a nelze ji ze seznamu odstranit.", False, False, "EXCLAMATION", "", "", "")
            Exit Sub
        End If

        'Výmaz složky ze seznamu
        '-----------------------
        dirres = FrmMain.LstUloziste.SelectedItems(0).Index
        dirdel = FrmMain.LstUloziste.SelectedItems(0).Text
        ' The entry leaves the list before any disk checks, so it stays removed whatever happens
        ' to the folder on disk.
        FrmMain.LstUloziste.Items.RemoveAt(dirres)

        If Not IO.Directory.Exists(dirdel) Then
            FrmMsgBox.zprava(FrmMain.Text, "Složka """ & dirdel & """" & vbCrLf &
                             "byla odstraněna ze seznamu složek úloh.", False, False, "OK", "", "", "")
            setUlozit()
            Exit Sub
        End If

        ' UBound of an empty array is -1, so both tests pass only when the folder holds no
        ' subfolders and no files. Deletion from disk is offered only in that case.
        If UBound(IO.Directory.GetDirectories(dirdel)) < 0 And UBound(IO.Directory.GetFiles(dirdel)) < 0 Then
            dirres = FrmMsgBox.zprava(FrmMain.Text, "Složka """ & dirdel & """" & vbCrLf &
                        "byla odstraněna ze seznamu složek úloh." & vbCrLf & vbCrLf &
                        "Složka neobsahuje žádné úlohy ani soubory." & vbCrLf &
                        "Chcete tuto složku odstranit také z disku?", True, False, "QUESTION", "", "", "")
            If dirres = "YES" Then
                Try
                    ' The delete is non-recursive and any exception is swallowed. Success is
                    ' judged afterwards by whether the folder still exists.
                    IO.Directory.Delete(dirdel, False)
                Catch
                End Try
                If Not IO.Directory.Exists(dirdel) Then
                    FrmMsgBox.zprava(FrmMain.Text, "Složka """ & dirdel & """" & vbCrLf &
                                     "byla z disku odstaněna.", False, False, "OK", "", "", "")
                Else
                    FrmMsgBox.zprava(FrmMain.Text, "Složku """ & dirdel & """" & vbCrLf &
                                     "se nepodařilo z disku odstranit.", False, False, "CRITICAL", "", "", "")
                End If
            End If
        Else
            FrmMsgBox.zprava(FrmMain.Text, "Složka """ & dirdel & """" & vbCrLf &
                "stále obsahuje úlohy nebo soubory." & vbCrLf & vbCrLf &
                "Složka byla odstraněna ze seznamu složek úloh," & vbCrLf &
                "data na disku byla zachována.", False, False, "OK", "", "", "")
        End If

        ' After a removal, the selection moves to the first remaining entry.
        If FrmMain.LstUloziste.Items.Count > 0 Then FrmMain.LstUloziste.Items(0).Selected = True
        setUlozit()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Selection is cleared first, so when no entry matches, nothing stays selected. The text match
    ''' here is case-sensitive, unlike the checks in ulozisteAdd and ulozisteDel.
    ''' </summary>
    Public Sub ulozisteSel(uloziste)
        Dim i0

        FrmMain.LstUloziste.SelectedItems.Clear()

        For i0 = 0 To FrmMain.LstUloziste.Items.Count - 1
            If FrmMain.LstUloziste.Items.Item(i0).Text = uloziste Then
                FrmMain.LstUloziste.Items.Item(i0).Selected = True
                Exit For
            End If
        Next

    End Sub

End Module
