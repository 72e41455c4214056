' Runs the main form's menu and button commands, and keeps the task list and its detail fields in
' step. menuClick splits the sender's Tag on "#" and, by its first field, runs processing, opens
' an editor, shows help or assembles a task. Processing walks the selected LstVarianta items one
' at a time and checks each item's status against the allowed states. It gathers each task's
' outcome into one closing message. Changing the selection reloads task info through infoNacist,
' and the processing loop depends on that to read each task's status.
Option Explicit On
Imports System
Imports System.Math
Imports System.Drawing

Imports DLLTOOLS

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Menu"
    ''' <summary>
    ''' Shared handler for menu items and header buttons. The sender's Tag holds the command. For
    ''' example, the Tag "RUN#A;B#P#S1;S2#W#F" gives polozka(0)="RUN", definition "A;B", argument
    ''' "P", allowed states "S1;S2", warning "W" and closing text "F". RUN reads up to field 5, EDIT
    ''' up to field 4, and HELP and SESTAVENI up to field 1, so a shorter Tag fails on indexing.
    ''' </summary>
    Public Sub menuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim polozka As Object
        Dim pocetVariant As Object
        Dim reseni() As Object
        Dim msganswer As Object
        Dim adresy As Object
        Dim indexUlohy As Object
        Dim indexPrvku As Object
        Dim stav As Object
        Dim infoMsg As Object
        Dim polohaX As Object
        Dim polohaY As Object
        Dim DisplayScreen As Object
        Dim currentWindowState As Object
        Dim erralert As Object
        Dim okalert As Object
        Dim statusSet As Object
        Dim infoAlert As Object

        '
        'Identifikace položky menu a počtu vybraných úloh
        '
        polozka = Split(sender.Tag, "#")
        pocetVariant = LstVarianta.SelectedItems.Count
        '
        'Identifikace akce
        '
        If polozka(0) = "RUN" Then
            '
            '   Určení zpráv uživateli po provedení zpracování
            '
            If polozka(4) <> "" And (pocetVariant > 1 Or (sender.GetType().Name = "Button")) Then polozka(4) = vbCrLf & vbCrLf & polozka(4)
            If pocetVariant = 0 Then
                '
                '   Není vybrána žádná úloha ke zpracování
                '
                FrmMsgBox.zprava(Me.Text, "Zpracování nelze spustit, protože není vybrána žádná úloha." & vbCrLf & "Vyberte úlohu pro zpracování a operaci opakujte.", False, False, "CRITICAL", "", "", "")
                Exit Sub
            ElseIf pocetVariant > 1 Then
                '
                '   Počet vybraných úloh větší než 1 - potvrzení akce
                '
                msganswer = FrmMsgBox.zprava(Me.Text, "Bude zpracováno " & pocetVariant & " úloh." & vbCrLf & "V závislosti na typu řešení" & " může zpracování trvat delší dobu " & "(několik desítek minut i několik hodin)." & polozka(4), False, True, "EXCLAMATION", "", "", "")
                If msganswer = "CANCEL" Then Exit Sub
            ElseIf sender.GetType().Name = "Button" Then
                '
                '   Počet vybraných úloh je 1 = stisk tlačítka na hlavičce - potvrzení akce
                '
                msganswer = FrmMsgBox.zprava(Me.Text, "Úloha """ & LstVarianta.SelectedItems(0).Text & """ bude zpracována!" & polozka(4), False, True, "EXCLAMATION", "", "", "")
                If msganswer = "CANCEL" Then Exit Sub
            ElseIf polozka(4) <> "" Then
                '
                '   Jedna úloha, nebo stisk z menu - jsou zobrazeny pouze varovné zprávy , pokud existují
                '
                msganswer = FrmMsgBox.zprava(Me.Text, polozka(4), False, True, "EXCLAMATION", "", "", "")
                If msganswer = "CANCEL" Then Exit Sub
            End If
            '
            If uiadmin = "Y" And uiadminr = "Y" Then
                '
                '   Je-li povoleno, je zobrazeno okno pro zadavání odlišné definice v oblasti parametrů
                '
                adresy = Split(polozka(1), ";")
                With FrmConfigRowA
                    .Text = "Potvrzení nebo modifikace spouštěné definice zpracování dat"
                    .DGRowA.Rows.Clear()
                    ' Adds one grid row per definition part, numbered "00", "01", and so on.
                    .DGRowA.Rows.Add(UBound(adresy) + 1)
                    For indexPrvku = 0 To UBound(adresy)
                        .DGRowA.Rows(indexPrvku).Cells("DGRowAIdx").Value = Format(indexPrvku, "00")
                        .DGRowA.Rows(indexPrvku).Cells("DGRowAVal").Value = adresy(indexPrvku)
                    Next
                    .Width = Me.Width
                    ' Sizes the dialog to fit every row, the header, the panels and the padding. A
                    ' tall grid is capped at half the main form's height.
                    .Height = .DGRowA.Rows.Count * .DGRowA.Rows(0).Height + .DGRowA.ColumnHeadersHeight + .PnlHead.Height + .PnlBottom.Height + Me.Padding.Top + Me.Padding.Bottom + 2
                    If .DGRowA.Height > Me.Height / 2 Then .Height = Me.Height / 2
                    .Top = Me.Top + (Me.Height - .Height) / 2
                    .Left = Me.Left
                    .ShowDialog()
                    ' Commits a cell still being edited, so the last change is read back.
                    .DGRowA.EndEdit()
                    If .Tag = "OK" Then
                        ' Reads every grid row except the last one. The user may have changed the
                        ' row count. If only that last row is left, the array is empty and the
                        ' joined definition becomes an empty string.
                        ReDim adresy(.DGRowA.Rows.Count - 2)
                        For indexPrvku = 0 To .DGRowA.Rows.Count - 2
                            adresy(indexPrvku) = .DGRowA.Rows(indexPrvku).Cells(1).Value
                        Next
                        polozka(1) = Join(adresy, ";")
                    Else
                        Exit Sub
                    End If
                End With
            End If
            '
            '   Úpravy vstupů (zbavení se rezerv prvků pole)
            '
            ReDim reseni(pocetVariant - 1)
            For indexUlohy = 0 To pocetVariant - 1
                reseni(indexUlohy) = LstVarianta.SelectedItems(indexUlohy).Index
            Next
            LstVarianta.SelectedItems.Clear()
            '
            '   Start výpočtu
            '
            polohaX = Format(Me.Left + Me.Width / 2, "#")
            polohaY = Format(Me.Top + Me.Height / 2, "#")
            DisplayScreen = Screen.FromControl(Me)
            currentWindowState = Me.WindowState
            Me.WindowState = FormWindowState.Minimized
            Me.ShowInTaskbar = False
            infoMsg = ""
            erralert = False
            okalert = False
            For indexUlohy = 0 To UBound(reseni)
                LstVarianta.SelectedItems.Clear()
                ' Selecting the item raises LstVarianta_SelectedIndexChanged, which calls
                ' infoNacist(True) before TxtUlohaStav.Tag is checked.
                LstVarianta.Items(reseni(indexUlohy)).Selected = True
                stav = Split(polozka(3), ";")
                statusSet = False
                For indexPrvku = 0 To UBound(stav)
                    ' A task may run in four cases: its status matches an allowed state, or the
                    ' list contains an empty entry, or the status is "ERR" and "NOVAULOHA" is
                    ' allowed. An empty state field splits to one empty entry, so it allows every
                    ' status.
                    If stav(indexPrvku) = TxtUlohaStav.Tag Or stav(indexPrvku) = "" Or (TxtUlohaStav.Tag = "ERR" And stav(indexPrvku) = "NOVAULOHA") Then
                        statusSet = True
                        Exit For
                    End If
                Next
                If statusSet = True Then
                    msganswer = provedeniVypoctu(polozka(1), polozka(2), indexUlohy, pocetVariant, polohaX, polohaY, DisplayScreen)
                    ' "ERR" marks a failed calculation and "OKMSG" a run with warnings. Any other
                    ' result adds nothing to the summary.
                    If msganswer = "ERR" Then
                        infoMsg &= vbCrLf & "úloha """ & LstVarianta.SelectedItems(0).Text & """ (nezpracováno z důvodu chyby v průběhu výpočtu)"
                        erralert = True
                    ElseIf msganswer = "OKMSG" Then
                        infoMsg &= vbCrLf & "úloha """ & LstVarianta.SelectedItems(0).Text & """ (zpracováno s varovnými zprávami)"
                        okalert = True
                    End If
                Else
                    ' A task skipped because of its status raises the summary only to a warning,
                    ' not an error.
                    infoMsg &= vbCrLf & "úloha """ & LstVarianta.SelectedItems(0).Text & """ (nezpracováno z důvodu stavu řešení úlohy: " & TxtUlohaStav.Text & ")"
                    okalert = True
                End If
            Next
            Me.ShowInTaskbar = True
            Me.WindowState = currentWindowState
            LstVarianta.SelectedItems.Clear()
            ' Restores the user's original multi-selection once every task is done.
            For indexUlohy = 0 To UBound(reseni)
                LstVarianta.Items(reseni(indexUlohy)).Selected = True
            Next
            ' The icon follows the worst outcome: any error gives CRITICAL, otherwise any warning
            ' or skip gives EXCLAMATION, otherwise OK.
            If erralert = True Then
                infoAlert = "CRITICAL"
            ElseIf okalert = True Then
                infoAlert = "EXCLAMATION"
            Else
                infoAlert = "OK"
            End If
            If infoMsg <> "" Then infoMsg = "Následující úlohy nebylo možné zpracovat nebo se při pokusu o jejich zpracování vyskytly chyby:" & infoMsg
            ' With more than one task a summary always appears. A single clean task with no
            ' closing text shows no message at all.
            If pocetVariant > 1 Then infoMsg = "Bylo zpracováno " & pocetVariant & " úloh." & vbCrLf & vbCrLf & infoMsg
            If polozka(5) <> "" Then infoMsg = polozka(5) & vbCrLf & vbCrLf & infoMsg
            If infoMsg <> "" Then FrmMsgBox.zprava(Me.Text, infoMsg, False, False, infoAlert, "", "", "")

            '
            '    Editace definice (i bez obsahu)
            '
        ElseIf polozka(0) = "EDIT" Then
            ' Editing needs exactly one selected task. An empty field 1 means the action is not
            ' offered for the current status.
            If pocetVariant = 0 Then
                FrmMsgBox.zprava(Me.Text, "Editor/aplikaci nelze spustit, protože není vybrána žádná úloha." & vbCrLf & "Vyberte úlohu pro editaci a operaci opakujte.", False, False, "CRITICAL", "", "", "")
            ElseIf pocetVariant > 1 Then
                FrmMsgBox.zprava(Me.Text, "Editor/aplikaci nelze spustit, protože je vybráno více úloh." & vbCrLf & "Pro editaci vyberte pouze jednu úlohu.", False, False, "EXCLAMATION", "", "", "")
            ElseIf polozka(1) = "" Then
                FrmMsgBox.zprava(Me.Text, "Tato funkce není pro stav řešení úlohy """ & TxtUlohaStav.Text & """ dostupná!", False, False, "CRITICAL", "", "", "")
            Else
                ' An optional question in field 3 lets the user back out before the editor starts.
                If polozka(3) <> "" Then
                    msganswer = FrmMsgBox.zprava(Me.Text, polozka(3), False, True, "QUESTION", "", "", "")
                    If msganswer = "CANCEL" Then Exit Sub
                End If
                editor(polozka(1), polozka(2), polozka(4))
            End If
            '
            'Spouštění služby HELP
            '
        ElseIf polozka(0) = "HELP" Then
            ' Without a target in field 1, help reports the function as unavailable. The sender's
            ' caption is passed along with the target.
            If polozka(1) <> "" Then
                napoveda(polozka(1), sender.Text)
            Else
                FrmMsgBox.zprava(Me.Text, "Tato funkce není dostupná!", False, False, "CRITICAL", "", "", "")
            End If
            '
            'Vytvoření úlohy
            '
        ElseIf polozka(0) = "SESTAVENI" Then
            konfiguraceNacist(True, True, polozka(1))
        End If
    End Sub
#End Region

#Region "uloha"
    Private Sub MenuUlohaSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuUlohaSave.Click
        ' Saves the task info to the file fsouborinfo inside adresarvar.
        infoUlozit(True, adresarvar & "\" & fsouborinfo, False, True, "", "", "", "", "", "", "", "", "")
    End Sub
    Private Sub TxtUlohaDatum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUlohaDatum.TextChanged
        ' Any change to the task date or status text refreshes the task info through infoUloha.
        infoUloha()
    End Sub
    Private Sub TxtUlohaStav_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUlohaStav.TextChanged
        infoUloha()
    End Sub

#End Region

#Region "Datovy model"
    ''' <summary>
    ''' All four data-model handlers set the same three flags and differ only in vmTYP. The flags
    ''' must be set before vypisDatovehoModelu is called.
    ''' </summary>
    Private Sub MenuAdminDMSTC_Click(sender As Object, e As EventArgs) Handles MenuAdminDMSTC.Click
        vmTYP = "STC"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub
    Private Sub MenuAdminDMT_Click(sender As Object, e As EventArgs) Handles MenuAdminDMT.Click
        vmTYP = "T"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    Private Sub MenuAdminDMC_Click(sender As Object, e As EventArgs) Handles MenuAdminDMC.Click
        vmTYP = "C"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub

    Private Sub MenuAdminDMS_Click(sender As Object, e As EventArgs) Handles MenuAdminDMS.Click
        vmTYP = "S"
        vmFILTRSESTAVENI = False
        vmVSECHNYTABULKY = True
        vmSKRYTPOZADI = False
        vypisDatovehoModelu()
    End Sub
#End Region

#Region "Seznam variant a úložiště"
    Private Sub LstVarianta_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstVarianta.Resize
        ' Keeps the single column 20 pixels narrower than the list.
        LstVariantaC1.Width = LstVarianta.Width - 20
    End Sub
    Public Sub LstVarianta_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstVarianta.SelectedIndexChanged
        ' Reloads the detail fields on every selection change. The processing loop in menuClick
        ' relies on this. The first selected item is then scrolled into view and the list takes
        ' focus.
        infoNacist(True)
        If LstVarianta.SelectedItems.Count > 0 Then
            LstVarianta.SelectedItems(0).EnsureVisible()
            LstVarianta.Focus()
        End If
    End Sub
    Private Sub LstUloziste_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstUloziste.Resize
        ' Keeps the storage list's single column 20 pixels narrower than the list.
        LstUlozisteC1.Width = LstUloziste.Width - 20
    End Sub

#End Region

End Class
