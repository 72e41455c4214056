' Loads a task's info file into the main form and builds the task-menu default table. infoNacist
' saves any pending info, locks the task and clears the fields. It then reads the variant's info
' file line by line as "key#value" pairs into the form's text boxes. Last, it re-enables the task
' only when uilocks is "N". textVerzeSestaveni supplies the window title text, and
' menuUlohaItemsGet recursively collects menu items and buttons into ulohamenudefault, one column
' per control.
Imports System.IO
Imports DLLTOOLS.FrmMsgBox

Partial Module ModulePublic
    ''' <summary>
    ''' The msg flag only decides whether a missing info file is reported; the path is built from
    ''' the selected storage item plus the selected variant.
    ''' </summary>
    Public Sub infoNacist(msg As Boolean)
        Dim souborinfo, recdata
        Dim objMain As FrmMain
        objMain = FrmMain
        Call infoUlozit(True)
        Call ulohaAktivace("D", False)
        zmenyrec = False
        Call infoVycistit()
        ' With zero or several variants selected, nothing is loaded, but the lock/unlock step
        ' below still runs.
        If objMain.LstVarianta.SelectedItems.Count = 1 Then
            objMain.TxtUlohaID.Text = objMain.LstVarianta.SelectedItems(0).Text
            adresarvar = objMain.LstUloziste.SelectedItems(0).Text & "\" & objMain.LstVarianta.SelectedItems(0).Text
            souborinfo = adresarvar & "\" & fsouborinfo
            souborerr = adresarvar & "\" & fsouborerr
            soubormsg = adresarvar & "\" & fsoubormsg
            If Not System.IO.File.Exists(souborinfo) Then
                If msg And adresarvar <> "" Then zprava(My.Forms.FrmMain.Text, "Nebyl nalezen definiční soubor úlohy " & souborinfo & " !", False, False, "CRITICAL")
                ' Returning here skips the final activation block, so the task stays in the "D"
                ' state set above.
                Exit Sub
            Else
                ' File number 1 is fixed; the Finally block guarantees it is closed even if a form
                ' update throws.
                FileOpen(1, souborinfo, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                Try
                zmenyrec = True
                Do While Not EOF(1)
                    'nabindovani infa o ulohe
                    recdata = Split(LineInput(1), "#")
                    ' Lines without "#" have only one element and are skipped; text after a second
                    ' "#" is ignored.
                    If UBound(recdata) < 1 Then Continue Do
                    ' "~" encodes line breaks, so "TEXT1#a~b" puts "a", a newline and "b" into
                    ' TxtUlohaT1.
                    recdata(1) = Replace(recdata(1), "~", vbCrLf)
                    With objMain
                        ' ULOHA_ID is deliberately ignored because the ID box was already filled
                        ' from the list item text.
                        If recdata(0) = "ULOHA_ID" Then
                        ElseIf recdata(0) = "TEXT1" Or recdata(0) = "NAZ_ULOHA" Then
                            .TxtUlohaT1.Text = recdata(1)
                        ElseIf recdata(0) = "TEXT2" Or recdata(0) = "OBLAST" Then
                            .TxtUlohaT2.Text = recdata(1)
                        ElseIf recdata(0) = "TEXT3" Or recdata(0) = "HYDROL" Then
                            .TxtUlohaT3.Text = recdata(1)
                        ElseIf recdata(0) = "TEXT4" Or recdata(0) = "POZ" Then
                            .TxtUlohaT4.Text = recdata(1)
                        ElseIf recdata(0) = "TEXT5" Or recdata(0) = "PARM" Then
                            .TxtUlohaT5.Text = recdata(1)
                        ElseIf recdata(0) = "TEXT6" Or recdata(0) = "POPIS" Then
                            .TxtUlohaT6.Text = recdata(1)
                        ElseIf recdata(0) = "DATUM" Then
                            .TxtUlohaDatum.Text = recdata(1)
                        ElseIf recdata(0) = "STAV" Then
                            Call ulohaStav(recdata(1))
                        ElseIf recdata(0) = "SESTAVENI" Then
                            .TxtUlohaTyp.Text = recdata(1)
                            ' A SESTAVENI value that differs from the current uimode shows the
                            ' variant in gray, otherwise black.
                            If recdata(1) <> uimode Then
                                .LstVarianta.SelectedItems(0).ForeColor = Color.Gray
                            Else
                                .LstVarianta.SelectedItems(0).ForeColor = Color.Black
                            End If
                        End If
                    End With
                Loop
                Finally
                    FileClose(1)
                End Try
                ' The title uses the short form without the version number.
                objMain.Text = textVerzeSestaveni(False) & " [" & objMain.TxtUlohaID.Text & "]"
                objMain.LblUk.Text = objMain.Text
                ' Slot 10 of zmenydat keeps the path that was read, and zmenyinfo is reset because
                ' the fields now match the file.
                zmenydat(10) = souborinfo
                zmenyinfo = False
            End If
        End If
        If uilocks = "N" Then
            Call ulohaAktivace("A", False)
        Else
            Call ulohaAktivace("D", False)
        End If
        objMain = Nothing
    End Sub
    ''' <summary>
    ''' With verze True, both prgverze and uimodev are added; with uimode "X" and verze False the
    ''' result is prgfullname &amp; " (sestavení X)".
    ''' </summary>
    Public Function textVerzeSestaveni(verze As Boolean)
        Dim retv
        If verze = True Then
            retv = prgfullname & " " & prgverze
            If uimode <> "" Then retv = retv & " (sestavení " & uimode & " " & uimodev & ")"
        Else
            retv = prgfullname
            If uimode <> "" Then retv = retv & " (sestavení " & uimode & ")"
        End If
        Return retv
    End Function
    Public Sub menuUlohaItemsGet(ctrl As Object)
        ' Rows 0..5 are fields and columns are controls, because ReDim Preserve may only grow the
        ' last dimension; ulohamenudefault must already have a first dimension of 0..5.
        Dim ctl, idx 'idx-extend pole menuulohahyper, nacita se pri rekurzi, udava kdy -1
        If ctrl.GetType Is GetType(ToolStripMenuItem) Then
            'nacteni pole
            idx = UBound(ulohamenudefault, 2) + 1
            ReDim Preserve ulohamenudefault(5, idx)
            ulohamenudefault(0, idx) = ""
            ulohamenudefault(1, idx) = ""
            ulohamenudefault(2, idx) = UCase(ctrl.Name)
            ' Only this menu item gets flag "A"; every other collected item and button gets "Y".
            If ulohamenudefault(2, idx) = "MENUULOHAEXPIMPUPDEXP" Then
                ulohamenudefault(3, idx) = "A"
            Else
                ulohamenudefault(3, idx) = "Y"
            End If
            ulohamenudefault(4, idx) = ctrl.Text
            ulohamenudefault(5, idx) = ""
        ElseIf ctrl.GetType Is GetType(Button) Then
            'nacteni pole
            idx = UBound(ulohamenudefault, 2) + 1
            ReDim Preserve ulohamenudefault(5, idx)
            ulohamenudefault(0, idx) = ""
            ulohamenudefault(1, idx) = ""
            ulohamenudefault(2, idx) = UCase(ctrl.Name)
            ulohamenudefault(3, idx) = "Y"
            If ulohamenudefault(2, idx) = "BTNULOHAAKT" Then
                'ponechani standardního tooltipu
                ulohamenudefault(4, idx) = "Zámek úlohy;Úloha je odemknuta pro editaci a výpočty;Úloha je zamknuta;Úloha je zamknuta (nerelevantní sestavení);Úloha je zamknuta (úloha je otevřena jiným uživatelem)"
            Else
                'skopirování jiného tooltipu
                ulohamenudefault(4, idx) = My.Forms.FrmMain.ToolTip.GetToolTip(ctrl)
            End If
            ulohamenudefault(5, idx) = ""
        End If
        ' Recursion descends only into menu drop-downs and Panels; a Panel itself is not recorded,
        ' but the buttons inside it are.
        If ctrl.GetType.Name = "ToolStripMenuItem" Then
            For Each ctl In ctrl.DropDownItems
                Call menuUlohaItemsGet(ctl)
            Next
        ElseIf ctrl.GetType.Name = "Panel" Then
            For Each ctl In ctrl.controls
                Call menuUlohaItemsGet(ctl)
            Next
        End If
    End Sub
End Module
