' Shows a modal dialog for creating, copying or renaming/moving a task, then carries out a rename,
' move or duplicate of the task folder on disk. ulohaKopieDialog fills the dialog from the global
' projektwebmap array and from the storage list on FrmMain, and proposes a task name. ulohaMove
' opens that dialog in RENAME mode and reads its fields once ShowDialog returns. It then checks
' the target path, copies or moves the folder, and refreshes both lists on FrmMain. The selected
' storage and task items on FrmMain supply the source path for every mode.
Imports System.Data.OleDb

Partial Module ModulePublic

#Region "ÚLOŽIŠTĚ ÚLOH A DIALOG KOPIE"

#Region "DIALOG KOPIE/PŘESUNUTÍ ÚLOHY"

    ''' <summary>
    ''' typ is "NEW", "COPY" or "RENAME". Any other value leaves the controls in their previous
    ''' state but still shows the dialog.
    ''' </summary>
    Public Sub ulohaKopieDialog(ByVal typ As String)
        FrmKopieUlohy.CmbUloziste.Items.Clear()
        FrmKopieUlohy.TextUloha.Text = ""
        FrmKopieUlohy.CmbWebmap.Items.Clear()
        If typ = "NEW" Then
            FrmKopieUlohy.CmbWebmap.Items.Add("[Použít výchozí systémové nastavení]")
        Else
            FrmKopieUlohy.CmbWebmap.Items.Add("[Ponechat nastavení definovaná v úloze]")
        End If
        ' i is an Object counter that all three loops below reuse.
        Dim i As Object
        ' projektwebmap is a 2-D array read column by column: row 1 is the label and rows 2 to 5
        ' are coordinate values. When UBound of dimension 2 is -1 the loop adds nothing, and only
        ' the placeholder item remains.
        For i = 0 To UBound(projektwebmap, 2)
            FrmKopieUlohy.CmbWebmap.Items.Add(projektwebmap(1, i) & "  [X: " & projektwebmap(2, i) & "/" & projektwebmap(4, i) & ", Y: " & projektwebmap(3, i) & "/" & projektwebmap(5, i) & "]")
        Next
        ' Index 0 is always the placeholder item added above, so it is selected by default.
        FrmKopieUlohy.CmbWebmap.SelectedIndex = 0
        If typ = "COPY" Then
            'KOPIE ÚLOHY
            FrmKopieUlohy.LblUloziste.Enabled = True
            FrmKopieUlohy.CmbUloziste.Enabled = True
            FrmKopieUlohy.LblUloha.Enabled = True
            FrmKopieUlohy.TextUloha.Enabled = True
            FrmKopieUlohy.LblWebmap.Enabled = True
            FrmKopieUlohy.CmbWebmap.Enabled = True
            For i = 0 To FrmMain.LstUloziste.Items.Count - 1
                FrmKopieUlohy.CmbUloziste.Items.Add(FrmMain.LstUloziste.Items.Item(i).Text)
            Next
            ' This needs an item selected in LstUloziste. Without one, SelectedItems(0) raises an
            ' error.
            FrmKopieUlohy.CmbUloziste.SelectedIndex = FrmMain.LstUloziste.SelectedItems(0).Index
            Dim varianta As Object = FrmMain.LstVarianta.SelectedItems(0).Text
            ' The text after the last underscore is taken as a counter. With no underscore,
            ' InStrRev returns 0 and the whole name is taken.
            Dim citac As Object = Mid(CStr(varianta), InStrRev(CStr(varianta), "_") + 1)
            Dim delkacitace As Object = Len(varianta) - InStrRev(CStr(varianta), "_")
            ' Counters that are not numeric or are longer than 3 characters fall back to a
            ' two-digit format.
            If Not IsNumeric(citac) Or delkacitace > 3 Then
                delkacitace = 2
            End If
            Dim formatCitace As String = ""
            formatCitace = formatCitace.PadRight(CInt(delkacitace), "0"c)
            ' Example: "ULOHA_07" gives counter "07" and length 2, which proposes "ULOHA_08". If
            ' that folder exists, citac becomes 8 and the next pass yields "ULOHA_09". "PLAN" has
            ' no numeric suffix and becomes "PLAN_01", then "PLAN_02" and so on. "A_1234" fails
            ' the length test and becomes "A_1234_01".
            Do
                ' The suffix counts only if the underscore sits exactly delkacitace characters
                ' before the end.
                If IsNumeric(citac) And InStrRev(CStr(varianta), "_") > 0 And InStrRev(CStr(varianta), "_") = Len(varianta) - delkacitace Then
                    varianta = Mid(CStr(varianta), 1, InStrRev(CStr(varianta), "_")) & Format(citac + 1, formatCitace)
                Else
                    citac = 0
                    varianta = varianta & "_" & Format(citac + 1, formatCitace)
                End If
                ' The loop stops at the first name that has no folder in the chosen storage.
                If Not IO.Directory.Exists(FrmKopieUlohy.CmbUloziste.Text & "\" & varianta) Then
                    Exit Do
                Else
                    citac = citac + 1
                End If
            Loop
            FrmKopieUlohy.TextUloha.Text = varianta
            FrmKopieUlohy.TextUloha.SelectAll()
            FrmKopieUlohy.TextUloha.Focus()
        ElseIf typ = "NEW" Then
            'VYTVOŘENÍ NOVÉ ÚLOHY
            FrmKopieUlohy.LblUloziste.Enabled = False
            FrmKopieUlohy.CmbUloziste.Enabled = False
            FrmKopieUlohy.LblUloha.Enabled = True
            FrmKopieUlohy.TextUloha.Enabled = True
            If UBound(projektwebmap, 2) > -1 Then
                FrmKopieUlohy.LblWebmap.Enabled = True
                FrmKopieUlohy.CmbWebmap.Enabled = True
            Else
                FrmKopieUlohy.LblWebmap.Enabled = False
                FrmKopieUlohy.CmbWebmap.Enabled = False
            End If
            For i = 0 To FrmMain.LstUloziste.Items.Count - 1
                FrmKopieUlohy.CmbUloziste.Items.Add(FrmMain.LstUloziste.Items.Item(i).Text)
            Next
            FrmKopieUlohy.CmbUloziste.SelectedIndex = FrmMain.LstUloziste.SelectedItems(0).Index
            ' The default name is built from the current time in yyyyMMdd-HHmmss form, so names
            ' differ per second.
            FrmKopieUlohy.TextUloha.Text = "ULOHA-" & Format(Now(), "yyyyMMdd-HHmmss")
        ElseIf typ = "RENAME" Then
            'PŘEJMENOVÁNÍ/PŘESUNUTÍ ÚLOHY
            FrmKopieUlohy.LblUloziste.Enabled = True
            FrmKopieUlohy.CmbUloziste.Enabled = True
            FrmKopieUlohy.LblUloha.Enabled = True
            FrmKopieUlohy.TextUloha.Enabled = True
            FrmKopieUlohy.LblWebmap.Enabled = False
            FrmKopieUlohy.CmbWebmap.Enabled = False
            For i = 0 To FrmMain.LstUloziste.Items.Count - 1
                FrmKopieUlohy.CmbUloziste.Items.Add(FrmMain.LstUloziste.Items.Item(i).Text)
            Next
            FrmKopieUlohy.CmbUloziste.SelectedIndex = FrmMain.LstUloziste.SelectedItems(0).Index
            FrmKopieUlohy.TextUloha.Text = FrmMain.LstVarianta.SelectedItems(0).Text
        End If
        ' The dialog is modal, so callers read CmbUloziste and TextUloha only after it closes.
        FrmKopieUlohy.ShowDialog()
    End Sub

    Public Sub ulohaMove(ByVal duplikovat As Boolean)
        ' Until error handling is switched off below, any error jumps to konec and ends the sub
        ' without a message, for example when no storage item is selected.
        On Error GoTo konec
        starttime = Now()
        DLLTOOLS.ClassProgress.zpracProgress("1/1", 0, "", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, , starttime, FrmMain.Text)
        If FrmMain.LstVarianta.SelectedItems.Count < 1 Then Exit Sub
        ulohaKopieDialog("RENAME")
        Dim ulSelIn = FrmMain.LstUloziste.SelectedItems(0).Index
        Dim ulSelText = FrmMain.LstUloziste.SelectedItems(0).Text
        Dim varSelIn = FrmMain.LstVarianta.SelectedItems(0).Index
        Dim varSelText = FrmMain.LstVarianta.SelectedItems(0).Text
        ' The target storage and name come from the dialog's fields after it has closed.
        Dim noveulsel = FrmKopieUlohy.CmbUloziste.Text
        Dim novevarsel = FrmKopieUlohy.TextUloha.Text
        If novevarsel = "" Or noveulsel = "" Then Exit Sub
        On Error GoTo 0
        Dim podularsel = ulSelText & "\" & varSelText
        Dim podulanoveulsel = noveulsel & "\" & novevarsel
        Dim zpravasdileni, odpoved
        ' The comparison is of the full relative path, so only the same storage and the same name
        ' is rejected.
        If podularsel = podulanoveulsel Then
            DLLTOOLS.FrmMsgBox.zprava(FrmMain.Text, "Úlohu """ & varSelText & """ nelze přejmenovat/přesunout!" & vbCrLf & "Nový a starý název/umístění úlohy jsou shodné.", , , "EXCLAMATION")
            Exit Sub
        End If
        ' The target must not exist, which matches overwrite:=False in the copy or move below.
        If IO.Directory.Exists(podulanoveulsel) Then
            DLLTOOLS.FrmMsgBox.zprava(FrmMain.Text, "Úlohu """ & varSelText & """ nelze přejmenovat/přesunout!" & vbCrLf & "Úloha s uvedeným názvem již existuje.", , , "CRITICAL")
            Exit Sub
        End If
        ' From here, failures in ulohaAktivace or in the file operation are reported by the chyba
        ' handler.
        On Error GoTo chyba
        DLLTOOLS.ClassProgress.zpracProgress("1/1", 30, "přejmenování/přesunutí úlohy", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, , starttime, FrmMain.Text)
        ulohaAktivace("D", True)
        If duplikovat Then
            My.Computer.FileSystem.CopyDirectory(podularsel, podulanoveulsel, overwrite:=False)
        Else
            My.Computer.FileSystem.MoveDirectory(podularsel, podulanoveulsel, overwrite:=False)
        End If
        On Error GoTo 0
        ' A source folder that still exists after a move is treated as a failed move.
        If Not duplikovat And IO.Directory.Exists(podularsel) Then
            DLLTOOLS.FrmMsgBox.zprava(FrmMain.Text, "Úlohu """ & varSelText & """ nelze přejmenovat/přesunout!" & vbCrLf & "Některé soubory jsou pravděpodobně používány nebo chráněny proti zápisu.", , , "CRITICAL")
            Exit Sub
        End If

        ' Within the same storage only the task list needs refreshing, and it selects the new
        ' name.
        If noveulsel = ulSelText Then

            If duplikovat Then
                DLLTOOLS.FrmMsgBox.zprava(FrmMain.Text, "Úloha """ & varSelText & """ byla duplikována." & vbCrLf & "Název duplikátu úlohy je """ & novevarsel & """.")
            Else
                DLLTOOLS.FrmMsgBox.zprava(FrmMain.Text, "Úloha """ & varSelText & """ byla přejmenována." & vbCrLf & "Nový název úlohy je """ & novevarsel & """.")
            End If
            ulohyRefresh(novevarsel)
        Else

            DLLTOOLS.ClassProgress.zpracProgress("1/1", 70, "kopírování sdílených dat", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, , starttime, FrmMain.Text)
            ' The text returned by sdilenaSlozkaKopirovat is appended to the message below.
            zpravasdileni = sdilenaSlozkaKopirovat(ulSelText, noveulsel, False, True)
            If duplikovat Then
                odpoved = DLLTOOLS.FrmMsgBox.zprava(FrmMain.Text, "Úloha """ & varSelText & """ byla duplikována." & vbCrLf & "Název duplikátu úlohy je """ & novevarsel & """" & vbCrLf & "(složka úloh """ & noveulsel & """)." & zpravasdileni & vbCrLf & vbCrLf & "Chcete přejít do cílové složky úloh?", True)
            Else
                odpoved = DLLTOOLS.FrmMsgBox.zprava(FrmMain.Text, "Úloha """ & varSelText & """ byla přesunuta." & vbCrLf & "Nový název úlohy je """ & novevarsel & """" & vbCrLf & "(složka úloh """ & noveulsel & """)." & zpravasdileni & vbCrLf & vbCrLf & "Chcete přejít do cílové složky úloh?", True)
            End If
            ' "YES" switches FrmMain to the target storage and selects the new task there.
            ' Otherwise the current storage list is refreshed using the old selection index.
            If odpoved = "YES" Then
                ulozisteSel(noveulsel)
                ulohyRefresh(novevarsel)
            Else
                ulohyRefresh(varSelIn)
            End If
        End If
        ' The refresh may leave no task selected, so the first item is selected to keep the
        ' SelectedItems(0) lookups valid.
        If FrmMain.LstVarianta.Items.Count > 0 And FrmMain.LstVarianta.SelectedItems.Count = 0 Then FrmMain.LstVarianta.Items(0).Selected = True
        If FrmMain.LstUloziste.SelectedItems.Count > 0 Then FrmMain.LstUloziste.SelectedItems(0).EnsureVisible()
        If FrmMain.LstVarianta.SelectedItems.Count > 0 Then FrmMain.LstVarianta.SelectedItems(0).EnsureVisible()
        ' This resets the progress display to 0 after success, and the error path does the same.
        DLLTOOLS.ClassProgress.zpracProgress("1/1", 0, "", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, , starttime, FrmMain.Text)
        FrmMain.LstVarianta.Focus()
        Exit Sub
chyba:
        DLLTOOLS.FrmMsgBox.zprava(FrmMain.Text, "Chyba při pokusu o přejmenování/přesunutí úlohy!", , , "CRITICAL")
        DLLTOOLS.ClassProgress.zpracProgress("1/1", 0, "", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, , starttime, FrmMain.Text)
        Exit Sub
' This is the target for errors raised before the dialog values are validated, and it exits
' silently.
konec:      ' konec ve falešné chybě
    End Sub

#End Region

#End Region

End Module
