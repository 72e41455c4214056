' Fills the configuration form from two "#"-separated text files and tracks whether the user has
' changed it. Load sizes the form, rewires the grid and text handlers, reads UI settings into
' combo boxes, and then reads the program file twice. The first pass fills every "Sestavení" combo
' column with the SESTAVENI names. The second pass turns each recognised key into a row of its
' grid. The grid handlers set cfgsaved to "N", Load ends by setting it to "X", and closing offers
' to save on "N" and reloads on "Y".
Imports System.IO
Imports DLLTOOLS.FrmMsgBox
Partial Public Class FrmConfig
    Inherits System.Windows.Forms.Form

    Private Sub FrmConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The wait cursor is set on the main form, not this one, and is restored only at the very
        ' end of Load.
        FrmMain.Cursor = Cursors.WaitCursor
        ' The form spans the working area of the screen showing FrmMain with a 40-pixel margin on
        ' each side, e.g. a working area 1920 wide at left 0 gives width 1840 at left 40.
        Me.Width = Screen.FromControl(FrmMain).WorkingArea.Width - 80
        Me.Left = Screen.FromControl(FrmMain).WorkingArea.Left + 40
        ' Height is 70% of the working area and the top is offset by 15%, which centres the form
        ' vertically, e.g. 1040 high at top 0 gives 728 high at top 156.
        Me.Height = Screen.FromControl(FrmMain).WorkingArea.Height * 0.7
        Me.Top = Screen.FromControl(FrmMain).WorkingArea.Top + Screen.FromControl(FrmMain).WorkingArea.Height * 0.15
        ' Only direct children of each tab page are examined, and the exact GetType comparison
        ' skips subclasses of these control types.
        For Each tabpage As TabPage In TabsConfig.TabPages
            For Each ctrl As Control In tabpage.Controls
                If ctrl.GetType = GetType(DataGridView) Then
                    Dim dg As DataGridView = ctrl
                    ' Rows are cleared so that loading again does not duplicate the rows read from
                    ' the file.
                    dg.Rows.Clear()
                    ' Removing before adding keeps a single subscription per handler when Load
                    ' runs again on the same form; RemoveHandler on a handler that is not attached
                    ' does nothing.
                    RemoveHandler dg.CellMouseClick, AddressOf dgCellMouseClick
                    RemoveHandler dg.CellDoubleClick, AddressOf dgCellDoubleClick
                    RemoveHandler dg.CellValueChanged, AddressOf dgCellValueChanged
                    RemoveHandler dg.RowsRemoved, AddressOf dgRowsRemoved
                    RemoveHandler dg.Sorted, AddressOf dgSorted
                    AddHandler dg.CellMouseClick, AddressOf dgCellMouseClick
                    AddHandler dg.CellDoubleClick, AddressOf dgCellDoubleClick
                    AddHandler dg.CellValueChanged, AddressOf dgCellValueChanged
                    AddHandler dg.RowsRemoved, AddressOf dgRowsRemoved
                    AddHandler dg.Sorted, AddressOf dgSorted
                    For Each cc As DataGridViewColumn In dg.Columns
                        If cc.GetType = GetType(DataGridViewComboBoxColumn) And cc.HeaderText = "Sestavení" Then
                            Dim cb As DataGridViewComboBoxColumn = cc
                            ' These items are refilled from the SESTAVENI lines in the first pass
                            ' over the program file below.
                            cb.Items.Clear()
                        End If
                    Next
                ElseIf ctrl.GetType = GetType(TextBox) Then
                    Dim txt As TextBox = ctrl
                    RemoveHandler txt.TextChanged, AddressOf objValueChanged
                    AddHandler txt.TextChanged, AddressOf objValueChanged
                ElseIf ctrl.GetType = GetType(ComboBox) Then
                    Dim cmb As ComboBox = ctrl
                    RemoveHandler cmb.TextChanged, AddressOf objValueChanged
                    AddHandler cmb.TextChanged, AddressOf objValueChanged
                End If
            Next
        Next
        ' Collects every SESTAVENI name with a leading ";" before each one.
        Dim uimode = ""
        CmbUIMode.Items.Clear()
        TabsConfig.SelectedIndex = 0
        If File.Exists(souboruicfg) Then
            ' File number 1 is shared by all three reads here, so each read must close it before
            ' the next FileOpen.
            FileOpen(1, souboruicfg, OpenMode.Input)
            Do Until EOF(1)
                Dim radek, polozky
                radek = LineInput(1)
                If radek <> "" Then
                    ' Field 0 is the key and field 1 the value; lines with any other key are
                    ' ignored.
                    polozky = Split(radek, "#")
                    Dim dgv As DataGridView = Nothing
                    If polozky(0) = "UIMODE" Then
                        CmbUIMode.Text = polozky(1)
                    ElseIf polozky(0) = "UIADMIN" Then
                        CmbUIAdmin.Text = polozky(1)
                    ElseIf polozky(0) = "UIADMINR" Then
                        CmbUIAdminR.Text = polozky(1)
                    ElseIf polozky(0) = "UILOCKS" Then
                        CmbUILocks.Text = polozky(1)
                    ElseIf polozky(0) = "UISTARTDLG" Then
                        CmbUIStartdlg.Text = polozky(1)
                    ElseIf polozky(0) = "UICOLORVSU" Then
                        CmbUlozisteDef.Text = polozky(1)
                    ElseIf polozky(0) = "UICHECKWM3" Then
                        CmbCheckWM3.Text = polozky(1)
                    End If
                End If
            Loop
            FileClose(1)
        End If
        If File.Exists(souborprgcfg) Then
            FileOpen(1, souborprgcfg, OpenMode.Input)
            Do Until EOF(1)
                Dim radek, polozky, nazevSloupce
                radek = LineInput(1)
                If radek <> "" Then
                    polozky = Split(radek, "#")
                    ' This guarantees polozky(1) exists when a line has no "#", so reading polozky(1) does
                    ' not throw.
                    ReDim Preserve polozky(1)
                    ' The first pass loads the SESTAVENI names into the combo columns before any
                    ' rows are built, so the Items.Contains check in the second pass accepts rows
                    ' that refer to them.
                    If polozky(0) = "SESTAVENI" Then
                        For Each tabpage As TabPage In TabsConfig.TabPages
                            For Each ctrl As Control In tabpage.Controls
                                If ctrl.GetType = GetType(DataGridView) Then
                                    Dim dg As DataGridView = ctrl
                                    For Each cc As DataGridViewColumn In dg.Columns
                                        If cc.GetType = GetType(DataGridViewComboBoxColumn) And cc.HeaderText = "Sestavení" Then
                                            Dim cb As DataGridViewComboBoxColumn = cc
                                            cb.Items.Add(polozky(1))
                                        End If
                                    Next
                                End If
                            Next
                        Next
                    End If
                End If
            Loop
            FileClose(1)
            ' Reopening starts reading again from the top of the file for the second pass.
            FileOpen(1, souborprgcfg, OpenMode.Input)
            Do Until EOF(1)
                Dim radek, polozky, nazevSloupce
                radek = LineInput(1)
                If radek <> "" Then
                    polozky = Split(radek, "#")
                    Dim dgv As DataGridView = Nothing
                    If polozky(0) = "SEPARATOR" Then
                        TxtUISeparator.Text = polozky(1)
                    ElseIf polozky(0) = "UI" Then
                        dgv = DGUI
                    ElseIf polozky(0) = "SESTAVENI" Then
                        dgv = DGSestaveni
                        ' Each SESTAVENI name also becomes a separate UI mode choice.
                        CmbUIMode.Items.Add(polozky(1))
                        uimode &= ";" & polozky(1)
                    ElseIf polozky(0) = "FILE" Then
                        dgv = DGFile
                    ElseIf polozky(0) = "CODEDEF" Then
                        dgv = DGCodeDef
                    ElseIf polozky(0) = "CODE" Then
                        dgv = DGCode
                    ElseIf polozky(0) = "GRAF" Then
                        dgv = DGGraf
                    ElseIf polozky(0) = "GRAFCODE" Then
                        dgv = DGGrafcode
                    ElseIf polozky(0) = "STAT" Then
                        dgv = DGStat
                    ElseIf polozky(0) = "STATCODE" Then
                        dgv = DGStatcode
                    ElseIf polozky(0) = "ULOHA" Then
                        dgv = DGUloha
                    ElseIf polozky(0) = "ULOHAMENU" Then
                        dgv = DGUlohaMenu
                    ElseIf polozky(0) = "ULOHARUN" Then
                        dgv = DGUlohaRun
                    ElseIf polozky(0) = "ULOHAEDIT" Then
                        dgv = DGUlohaEdit
                    ElseIf polozky(0) = "ULOHAHELP" Then
                        dgv = DGUlohaHelp
                    ElseIf polozky(0) = "ULOHACOPYCOMPARE" Then
                        dgv = DGUlohaCopycompare
                    ElseIf polozky(0) = "PROJEKTWEBMAP" Then
                        dgv = DGProjektWebmap
                    End If
                    If dgv IsNot Nothing Then
                        ' Row 0 must exist after the Clear above; cloning it gives a row whose
                        ' cells match the grid's columns.
                        Dim newrow As DataGridViewRow = dgv.Rows(0).Clone
                        ' Field i goes to the column named by the grid name, "Col" and i. For
                        ' example, "FILE#a#b" puts a in DGFileCol1 and b in DGFileCol2, and fields
                        ' beyond ColumnCount are dropped.
                        For i = 1 To UBound(polozky)
                            If i > dgv.ColumnCount Then
                                Exit For
                            End If
                            nazevSloupce = dgv.Name & "Col" & i
                            Dim colindex = dgv.Columns.Item(nazevSloupce).index
                            If dgv.Columns.Item(colindex).GetType = GetType(DataGridViewComboBoxColumn) Then
                                Dim combex As DataGridViewComboBoxColumn = dgv.Columns.Item(colindex)
                                ' A value that is not among a combo column's items stops filling,
                                ' so the later cells keep the cloned row's values, but the row is
                                ' still added.
                                If combex.Items.Contains(polozky(i)) Then
                                    newrow.Cells.Item(dgv.Columns.Item(colindex).index).Value = polozky(i)
                                Else
                                    Exit For
                                End If
                            Else
                                newrow.Cells.Item(dgv.Columns.Item(colindex).index).Value = polozky(i)
                            End If
                        Next
                        dgv.Rows.Add(newrow)
                    End If
                End If
            Loop
            ' Mid drops the leading ";". Names A and B give ";A;B" and then "A;B", which is
            ' offered as an extra combined mode. With no SESTAVENI lines, an empty item is added
            ' instead.
            uimode = Mid(uimode, 2)
            CmbUIMode.Items.Add(uimode)
            FileClose(1)
        End If
        ' Filling the grids fired CellValueChanged, which set "N". Resetting to "X" means closing
        ' without edits does not prompt.
        cfgsaved = "X"
        FrmMain.Cursor = Cursors.Default
    End Sub
    Private Sub FrmConfig_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Any error while saving or reloading jumps to chyba, which shows the save-error message.
        On Error GoTo chyba
        ' Only "N" prompts, and only the answer "YES" saves.
        If cfgsaved = "N" Then
            Dim msgboxUlozitConfig = zprava(FrmMain.Text, "V konfiguraci byly provedeny změny. Uložit?", True, False, "QUESTION", "", "", "")
            If msgboxUlozitConfig = "YES" Then
                konfiguraceCfgUlozit()
            End If
        End If
        ' The reload with the current uimode happens only for "Y". "X" and a declined "N" skip it.
        If cfgsaved = "Y" Then konfiguraceNacist(True, True, uimode)
        Exit Sub
chyba:
        ' FileClose with no arguments closes every open file number, so a file left open by a
        ' failed save is released.
        FileClose()
        zprava(FrmMain.Text, "Chyba při ukládání konfigurace!", False, False, "CRITICAL", "", "", "")
    End Sub
    Private Sub dgCellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        ' A right click opens the row editor. For a header click, e.RowIndex is -1 and is passed
        ' on unchanged.
        If e.Button = MouseButtons.Right Then
            Dim dgv As DataGridView = sender
            Dim rowindex = e.RowIndex
            editConfigRow(dgv, rowindex)
            sender = dgv
        End If
    End Sub
    Private Sub dgCellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        ' Clicks on the column or row headers give an index of -1 and are ignored.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        ' These are late-bound calls on sender; BeginEdit(True) selects the cell's whole content
        ' for editing.
        sender.CurrentCell = sender.Rows(e.RowIndex).Cells(e.ColumnIndex)
        sender.BeginEdit(True)
    End Sub
    Private Sub dgCellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        ' Any change to a cell marks the configuration as unsaved, including changes made by code.
        cfgsaved = "N"
        Dim dgv As DataGridView = sender
        ' Mono reads every cell of the new row as empty, so the loop below would never end there.
        If dgv.Rows(e.RowIndex).IsNewRow Then Exit Sub
        ' Check box cells must hold the strings "Y" or "N", and anything else, including an empty
        ' value, becomes "N". Setting it raises this event again, which then finds "N" and makes
        ' no further change.
        For Each c As DataGridViewCell In dgv.Rows(e.RowIndex).Cells
            If c.GetType = GetType(DataGridViewCheckBoxCell) And c.Value <> "Y" And c.Value <> "N" Then c.Value = "N"
        Next
    End Sub
    Private Sub dgRowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs)
        ' Deleting rows counts as an unsaved change, just like editing a cell.
        cfgsaved = "N"
    End Sub
End Class
