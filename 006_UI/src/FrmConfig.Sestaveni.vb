' Keeps the list of Sestavení codes in DGSestaveni in step with every other grid on the TabsConfig
' pages and with CmbUIMode. Each grid placed directly on a tab page with a combo column headed
' "Sestavení" has that column's items and matching rows updated when a code is deleted, added or
' renamed. CellBeginEdit must run before CellEndEdit, because the old code is carried between them
' in the first cell's Tag. Every accepted change sets cfgsaved to "N", while cancelled or rejected
' edits return early and leave it as it was.
Imports DLLTOOLS
Partial Public Class FrmConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A row whose first cell is empty is deleted without a prompt. Otherwise the user is shown how
    ''' many definitions use the code and must confirm.
    ''' </summary>
    Private Sub DGSestaveni_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles DGSestaveni.UserDeletingRow
        'smazani radku Sestaveni
        If Not e.Row.Cells(0).Value Is Nothing Then
            Dim kodSestaveni As String = e.Row.Cells(0).Value
            Dim nd = dgSestaveniPocetDefinic(kodSestaveni)
            ' Any answer other than "YES" keeps the row and its dependent definitions.
            Dim odp = FrmMsgBox.zprava(FrmMain.Text, "Sestavení """ & kodSestaveni & """ bude odstraněno včetně všech souvisejích definic nastavení (nalezeno " & nd & " definic) !", False, True, "EXCLAMATION", "", "", "")
            If odp = "YES" Then    'odstranění sestavení
                dgSestaveniOdstranit(kodSestaveni)
            Else
                ' Setting Cancel makes the grid keep the row, and Exit Sub skips marking the
                ' configuration unsaved.
                e.Cancel = True
                Exit Sub
            End If
        End If
        cfgsaved = "N"

    End Sub
    ''' <summary>
    ''' The Tag holds the code as it was before editing. An empty Tag marks a row that had no code
    ''' yet, so CellEndEdit treats it as a new Sestavení rather than a rename.
    ''' </summary>
    Private Sub DGSestaveni_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DGSestaveni.CellBeginEdit
        'ulozeni hodnot pri zahajeni editace
        If Not DGSestaveni.Rows(e.RowIndex).Cells(0).Value Is Nothing Then DGSestaveni.Rows(e.RowIndex).Cells(0).Tag = DGSestaveni.Rows(e.RowIndex).Cells(0).Value
    End Sub
    ''' <summary>
    ''' Only the code column is validated here. Edits in other columns fall through and just mark
    ''' the configuration unsaved.
    ''' </summary>
    Private Sub DGSestaveni_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGSestaveni.CellEndEdit
        'zmena kodu sestaveni
        If e.ColumnIndex = 0 Then
            ' An unchanged code exits early, so nothing is propagated and cfgsaved is not touched.
            If Not DGSestaveni.Rows(e.RowIndex).Cells(0).Value Is Nothing AndAlso DGSestaveni.Rows(e.RowIndex).Cells(0).Value = DGSestaveni.Rows(e.RowIndex).Cells(0).Tag Then Exit Sub

            If DGSestaveni.Rows(e.RowIndex).Cells(0).Value Is Nothing Then
                FrmMsgBox.zprava(FrmMain.Text, "Kód sestavní nesmí být prázdný !", False, False, "CRITICAL", "", "", "")
                DGSestaveni.Rows(e.RowIndex).Cells(0).Value = DGSestaveni.Rows(e.RowIndex).Cells(0).Tag
                Exit Sub
            ElseIf DGSestaveni.Rows(e.RowIndex).Cells(0).Value <> DGSestaveni.Rows(e.RowIndex).Cells(0).Tag Then
                ' Duplicates are found without regard to case. For example, a new "abc" is
                ' rejected when another row already holds "ABC", and the old value from Tag is put
                ' back.
                For Each r As DataGridViewRow In DGSestaveni.Rows
                    If UCase(CStr(r.Cells(0).Value)) = UCase(CStr(DGSestaveni.Rows(e.RowIndex).Cells(0).Value)) And (r.Cells(0).RowIndex <> e.RowIndex) Then
                        FrmMsgBox.zprava(FrmMain.Text, "Kód sestavní je již požit !", False, False, "CRITICAL", "", "", "")
                        DGSestaveni.Rows(e.RowIndex).Cells(0).Value = DGSestaveni.Rows(e.RowIndex).Cells(0).Tag
                        Exit Sub
                    End If
                Next
                ' A Tag of Nothing compares equal to "" under VB's loose string comparison, so a
                ' row that never had a code also takes this branch.
                If DGSestaveni.Rows(e.RowIndex).Cells(0).Tag = "" Then
                    'pridani noveho radku
                    Dim ls As New List(Of String)
                    For Each dgr As DataGridViewRow In DGSestaveni.Rows
                        If Not dgr.Cells(0).Value Is Nothing AndAlso dgr.Cells(0).Value <> "" AndAlso dgr.Index <> e.RowIndex Then
                            ls.Add(dgr.Cells(0).Value.ToString.ToUpper)
                        End If
                    Next
                    ' Builds the choice string for the input list from the other rows' codes in
                    ' upper case, with the first one appended after "#". For example, rows A and B
                    ' give "A;B#A".
                    Dim s As String = String.Join(";", ls)
                    If ls.Count > 0 Then s = s & "#" & ls(0)
                    Dim odp = FrmMsgBox.zpravaInputList(FrmMain.Text, "Chcete zkopírovat definice nastavení z některého ze stávajících sestavení?", s, True, False, "QUESTION", "", "", "", 0)
                    ' A positive answer is "YES" followed by the chosen code. For example, "YESB"
                    ' copies the definitions of B.
                    If Mid(odp, 1, 3) = "YES" Then
                        dgSestaveniKopirovat(Mid(odp, 4), DGSestaveni.Rows(e.RowIndex).Cells(0).Value)
                    Else
                        ' With no source code, the copy adds the new code to the combo columns and
                        ' CmbUIMode but duplicates no rows.
                        dgSestaveniKopirovat(Nothing, DGSestaveni.Rows(e.RowIndex).Cells(0).Value)
                    End If
                Else
                    'zmena nazvu sestaveni
                    Dim nd = dgSestaveniPocetDefinic(DGSestaveni.Rows(e.RowIndex).Cells(0).Tag)
                    Dim odp = FrmMsgBox.zprava(FrmMain.Text, "Kód sestavení """ & DGSestaveni.Rows(e.RowIndex).Cells(0).Tag & """ bude změněn na """ & DGSestaveni.Rows(e.RowIndex).Cells(0).Value & """ včetně všech souvisejích definic nastavení (nalezeno " & nd & " definic) !", False, True, "EXCLAMATION", "", "", "")
                    If odp = "YES" Then
                        ' Rows are updated using the old code from Tag and the new code from
                        ' Value, and only after confirmation.
                        dgSestaveniPrejmenovat(DGSestaveni.Rows(e.RowIndex).Cells(0).Tag, DGSestaveni.Rows(e.RowIndex).Cells(0).Value)
                    Else
                        DGSestaveni.Rows(e.RowIndex).Cells(0).Value = DGSestaveni.Rows(e.RowIndex).Cells(0).Tag
                        Exit Sub
                    End If
                End If
            End If
        End If
        cfgsaved = "N"
    End Sub
    ''' <summary>
    ''' Counts rows, across all grids on the tab pages, whose "Sestavení" combo cell matches the
    ''' code without regard to case. Each row is counted at most once, and Nothing yields 0.
    ''' </summary>
    Private Function dgSestaveniPocetDefinic(ByVal sest As String) As Integer
        dgSestaveniPocetDefinic = 0
        If sest Is Nothing Then Exit Function
        For Each tp As TabPage In TabsConfig.TabPages
            For Each ctrl As Control In tp.Controls
                If ctrl.GetType Is GetType(DataGridView) Then   'datagrid
                    Dim dg As DataGridView = ctrl
                    For Each dgr As DataGridViewRow In dg.Rows
                        For Each dgc As DataGridViewCell In dgr.Cells
                            If dgc.GetType = GetType(DataGridViewComboBoxCell) AndAlso dg.Columns(dgc.ColumnIndex).HeaderText = "Sestavení" AndAlso Not dgc.Value Is Nothing AndAlso dgc.Value.ToString.ToUpper = sest.ToUpper Then
                                dgSestaveniPocetDefinic += 1
                                Exit For
                            End If
                        Next
                    Next
                End If
            Next
        Next
    End Function
    ''' <summary>
    ''' Removes the code from the combo column items, then deletes every row that references it,
    ''' then removes it from CmbUIMode. The combo items are removed by exact value, while rows are
    ''' matched without regard to case.
    ''' </summary>
    Private Sub dgSestaveniOdstranit(ByVal sest As String)
        ' odstraneni ditka "Sestaveni" + smazani radku 
        If sest Is Nothing Then Exit Sub
        For Each tp As TabPage In TabsConfig.TabPages
            For Each ctrl As Control In tp.Controls
                If ctrl.GetType Is GetType(DataGridView) Then   'datagrid
                    Dim dg As DataGridView = ctrl
                    For Each dgc As DataGridViewColumn In dg.Columns
                        If dgc.GetType = GetType(DataGridViewComboBoxColumn) AndAlso dgc.HeaderText = "Sestavení" Then
                            Dim cbc As DataGridViewComboBoxColumn = dgc
                            cbc.Items.Remove(sest)
                        End If
                    Next
                    ' Walks backwards so that RemoveAt does not shift rows that have not yet been
                    ' checked.
                    For i = dg.Rows.Count - 1 To 0 Step -1
                        For Each dgc As DataGridViewCell In dg.Rows(i).Cells
                            If dgc.GetType = GetType(DataGridViewComboBoxCell) AndAlso dg.Columns(dgc.ColumnIndex).HeaderText = "Sestavení" AndAlso Not dgc.Value Is Nothing AndAlso dgc.Value.ToString.ToUpper = sest.ToUpper Then
                                dg.Rows.RemoveAt(i)
                                Exit For
                            End If
                        Next
                    Next
                End If
            Next
        Next
        ' CmbUIMode.Text holds a semicolon-separated list, and List.Remove drops only the first
        ' exact match. For example, removing "B" from "A;B;C" leaves "A;C".
        Dim ls = New List(Of String)
        ls.AddRange(Split(CmbUIMode.Text, ";"))
        ls.Remove(sest)
        CmbUIMode.Text = String.Join(";", ls)
        CmbUIMode.Items.Remove(sest)

    End Sub
    ''' <summary>
    ''' Registers the new code in every "Sestavení" combo column. For each row referencing the
    ''' source code, it appends a copy of all cell values with the code replaced by the new one.
    ''' </summary>
    Private Sub dgSestaveniKopirovat(ByVal sest As String, ByVal sestnove As String)
        For Each tp As TabPage In TabsConfig.TabPages
            For Each ctrl As Control In tp.Controls
                If ctrl.GetType Is GetType(DataGridView) Then   'datagrid
                    Dim dg As DataGridView = ctrl
                    For Each dgc As DataGridViewColumn In dg.Columns
                        If dgc.GetType = GetType(DataGridViewComboBoxColumn) AndAlso dgc.HeaderText = "Sestavení" Then
                            Dim cbc As DataGridViewComboBoxColumn = dgc
                            cbc.Items.Add(sestnove)
                        End If
                    Next
                    ' The rows are walked from a copy of the list: Mono's collection may not grow
                    ' while it is walked.
                    Dim radky As New List(Of DataGridViewRow)
                    For Each dgr As DataGridViewRow In dg.Rows
                        radky.Add(dgr)
                    Next
                    For Each dgr As DataGridViewRow In radky
                        For Each dgc As DataGridViewCell In dgr.Cells
                            If dgc.GetType = GetType(DataGridViewComboBoxCell) AndAlso dg.Columns(dgc.ColumnIndex).HeaderText = "Sestavení" AndAlso Not dgc.Value Is Nothing AndAlso Not sest Is Nothing AndAlso dgc.Value.ToString.ToUpper = sest.ToUpper Then
                                ' Rows.Add returns the index of the appended row. All values are
                                ' copied first and then the Sestavení cell is overwritten.
                                Dim ni = dg.Rows.Add
                                For Each nc As DataGridViewCell In dgr.Cells
                                    dg.Rows(ni).Cells(nc.ColumnIndex).Value = nc.Value
                                Next
                                dg.Rows(ni).Cells(dgc.ColumnIndex).Value = sestnove
                            End If
                        Next
                    Next
                End If
            Next
        Next
        CmbUIMode.Items.Add(sestnove)
        ' The new code is appended to the list text. For example, "A" becomes "A;B".
        CmbUIMode.Text = CmbUIMode.Text & ";" & sestnove
    End Sub
    ''' <summary>
    ''' Renames the code in place in every matching row, matching without regard to case. The new
    ''' combo item is added before the old one is removed, and the method does nothing if either
    ''' code is Nothing.
    ''' </summary>
    Private Sub dgSestaveniPrejmenovat(ByVal sest As String, ByVal sestnove As String)
        If sest Is Nothing Or sestnove Is Nothing Then Exit Sub
        For Each tp As TabPage In TabsConfig.TabPages
            For Each ctrl As Control In tp.Controls
                If ctrl.GetType Is GetType(DataGridView) Then   'datagrid
                    Dim dg As DataGridView = ctrl
                    For Each dgc As DataGridViewColumn In dg.Columns
                        If dgc.GetType = GetType(DataGridViewComboBoxColumn) AndAlso dgc.HeaderText = "Sestavení" Then
                            Dim cbc As DataGridViewComboBoxColumn = dgc
                            cbc.Items.Add(sestnove)
                            cbc.Items.Remove(sest)
                        End If
                    Next
                    For Each dgr As DataGridViewRow In dg.Rows
                        For Each dgc As DataGridViewCell In dgr.Cells
                            If dgc.GetType = GetType(DataGridViewComboBoxCell) AndAlso dg.Columns(dgc.ColumnIndex).HeaderText = "Sestavení" AndAlso Not dgc.Value Is Nothing AndAlso dgc.Value.ToString.ToUpper = sest.ToUpper Then
                                dgc.Value = sestnove
                            End If
                        Next
                    Next
                End If
            Next
        Next
        Dim ls = New List(Of String)
        ls.AddRange(Split(CmbUIMode.Text, ";"))
        ls.Remove(sest)
        ' The new code goes to the end of the list, so the order changes. For example, renaming A
        ' to X in "A;B;C" gives "B;C;X".
        ls.Add(sestnove)
        CmbUIMode.Text = String.Join(";", ls)
        CmbUIMode.Items.Remove(sest)
        CmbUIMode.Items.Add(sestnove)
    End Sub
    ''' <summary>
    ''' řazení položek v tabulce
    ''' </summary>
    Private Sub dgSorted(sender As Object, e As EventArgs)
        ' Scrolls the sorted grid so the first selected row sits about half a screen down, using
        ' DGFile's visible row count whatever the sender is. For example, with 10 visible rows and
        ' row 20 selected, the first shown row is 16. For selected row 9 the result is 5, which is
        ' below 6, so the grid scrolls to the top. Math.Round rounds halves to even, so 9 visible
        ' rows give 4.
        If sender.SelectedCells.Count > 0 Then
            Dim radek = sender.SelectedCells(0).RowIndex - Math.Round(DGFile.DisplayedRowCount(False) / 2) + 1
            If radek < Math.Round(DGFile.DisplayedRowCount(False) / 2) + 1 Then radek = 0
            sender.FirstDisplayedScrollingRowIndex = radek
        End If
    End Sub
    ''' <summary>
    ''' Shared change handler that only marks the configuration as unsaved.
    ''' </summary>
    Private Sub objValueChanged(sender As Object, e As EventArgs)
        cfgsaved = "N"
    End Sub
    Private Sub TabsConfig_Click(sender As Object, e As EventArgs) Handles TabsConfig.Click
        ' Gives focus to the first control of the selected page, if the page has any.
        If TabsConfig.SelectedTab.Controls.Count > 0 Then TabsConfig.SelectedTab.Controls(0).Focus()
    End Sub
End Class
