' Keeps per-mode window and storage settings in a '#'-separated text file, and runs modal editors
' for configuration grid rows. setUlozit rewrites the settings file from FrmMain's current state
' and keeps lines that belong to other modes. editConfigRow shows one row of any DataGridView as a
' vertical list in FrmConfigRow. editConfigRowA then opens a single ';'-separated value of that
' list in FrmConfigRowA, so editConfigRow must have filled FrmConfigRow first. infoUloha copies
' FrmMain's task text boxes into zmenydat, and infoVycistit clears those same boxes.
Partial Module ModulePublic

    Public Sub setUlozit()
        On Error Resume Next
        Dim j, i, s
        Dim a()() As Object
        ReDim a(-1)
        ' The whole file is read into memory before it is reopened for Output, because opening for
        ' Output empties it. Each line becomes an array whose field 0 is the mode and field 1 is
        ' the record kind.
        If System.IO.File.Exists(souborset) Then
            FileOpen(1, souborset, OpenMode.Input)
            Do While Not EOF(1)
                ReDim Preserve a(UBound(a) + 1)
                a(UBound(a)) = Split(LineInput(1), "#")
            Loop
            FileClose(1)
        End If

        FileOpen(1, souborset, OpenMode.Output)
        ' s serves first as the loop counter and later as a found flag.
        For s = 0 To FrmMain.LstUloziste.Items.Count - 1
            PrintLine(1, uimode & "#FOLDER#" & FrmMain.LstUloziste.Items(s).Text)
        Next
        If FrmMain.LstUloziste.SelectedItems.Count > 0 Then PrintLine(1, uimode & "#SELECTEDFOLDER#" & FrmMain.LstUloziste.SelectedItems(0).Text)
        If FrmMain.LstVarianta.SelectedItems.Count > 0 Then PrintLine(1, uimode & "#SELECTEDITEM#" & FrmMain.LstVarianta.SelectedItems(0).Text)
        ' Geometry is only written while the window is Normal, so a minimized or maximized size is
        ' never stored.
        If FrmMain.WindowState = FormWindowState.Normal Then
            PrintLine(1, uimode & "#WINDOW#" & FrmMain.Left & "#" & FrmMain.Top & "#" & FrmMain.Width & "#" & FrmMain.Height & "#" & FrmMain.SplitContainerLR.SplitterDistance & "#" & FrmMain.SplitContainerL.SplitterDistance & "#" & FrmMain.SplitContainerR.SplitterDistance)
        End If
        For i = 0 To UBound(a)
            s = False
            For j = 0 To UBound(sestaveni, 2)
                If a(i)(0) = sestaveni(1, j) Then
                    s = True : Exit For
                End If
            Next
            ' And binds tighter than Or, so an old line is kept if its mode appears in row 1 of
            ' sestaveni and is not the current mode, or if it is a WINDOW line while the window is
            ' not Normal. For example, with FrmMain maximized, an old "uimode#WINDOW#..." line
            ' survives and keeps the last normal geometry.
            If s And a(i)(0) <> uimode Or (a(i)(1) = "WINDOW" And FrmMain.WindowState <> FormWindowState.Normal) Then PrintLine(1, Join(a(i), "#"))
        Next
        FileClose(1)
    End Sub

    Public Sub editConfigRow(ByRef dgobject As DataGridView, ByRef rindex As Integer)
        Dim i
        If rindex < 0 Then Exit Sub
        dgobject.EndEdit()
        FrmConfigRow.DGRow.Rows.Clear()
        ' The row is transposed: each source column becomes one row here. Cell 0 holds the header,
        ' cell 1 the value and cell 2 the count of values.
        FrmConfigRow.DGRow.RowCount = dgobject.ColumnCount
        For i = 0 To dgobject.ColumnCount - 1
            ' Check box and combo box columns get a matching editor cell in column 1. The check
            ' box stores "Y"/"N", and the combo box copies the source column's items. Other
            ' columns keep the default cell.
            Select Case dgobject.Columns(i).GetType
                Case GetType(DataGridViewCheckBoxColumn)
                    Dim cmb As New DataGridViewCheckBoxCell
                    cmb.FlatStyle = FlatStyle.Flat
                    cmb.FalseValue = "N"
                    cmb.TrueValue = "Y"
                    FrmConfigRow.DGRow.Rows(i).Cells(1) = cmb
                Case GetType(DataGridViewComboBoxColumn)
                    Dim editc As DataGridViewComboBoxColumn = dgobject.Columns(i)
                    Dim cmb As New DataGridViewComboBoxCell
                    cmb.FlatStyle = FlatStyle.Flat
                    cmb.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                    cmb.Items.AddRange(editc.Items)
                    FrmConfigRow.DGRow.Rows(i).Cells(1) = cmb
            End Select
            FrmConfigRow.DGRow.Rows(i).Cells(0).Value = dgobject.Columns(i).HeaderText
            FrmConfigRow.DGRow.Rows(i).Cells(0).ToolTipText = dgobject.Columns(i).ToolTipText
            FrmConfigRow.DGRow.Rows(i).Cells(1).Value = dgobject.Rows(rindex).Cells(i).value
            FrmConfigRow.DGRow.Rows(i).Cells(1).ToolTipText = "Původní hodnota položky: """ & dgobject.Rows(rindex).Cells(i).value & """" & vbNewLine & "Návrat k původní hodnotě lze provést klávesou ESC."
            ' Tag keeps the original value, which the tooltip offers to restore with ESC.
            FrmConfigRow.DGRow.Rows(i).Cells(1).Tag = dgobject.Rows(rindex).Cells(i).value
            FrmConfigRow.DGRow.Rows(i).Cells(1).Style.BackColor = dgobject.Columns(i).DefaultCellStyle.BackColor
            ' Counts the ';'-separated values, so "a;b;c" splits into 3 parts, UBound 2, and shows
            ' 3.
            FrmConfigRow.DGRow.Rows(i).Cells(2).Value = UBound(Split(FrmConfigRow.DGRow.Rows(i).Cells(1).Value, ";")) + 1
            FrmConfigRow.DGRow.Rows(i).Cells(2).ToolTipText = "Aktuální délka pole v položce (počet hodnot)"
        Next
        FrmConfigRow.Width = FrmConfig.Width
        ' The dialog is sized to fit every row when that is shorter than the source grid.
        ' Otherwise it takes the grid's height.
        If (FrmConfigRow.DGRow.Rows.GetRowsHeight(DataGridViewElementStates.Visible) + FrmConfigRow.DGRow.ColumnHeadersHeight) < dgobject.Height Then
            FrmConfigRow.Height = FrmConfigRow.DGRow.Rows.GetRowsHeight(DataGridViewElementStates.Visible) + FrmConfigRow.DGRow.ColumnHeadersHeight + FrmConfigRow.PnlHead.Height + FrmConfigRow.PnlBottom.Height + FrmConfigRow.Padding.Top + FrmConfigRow.Padding.Bottom + 2
        Else
            FrmConfigRow.Height = dgobject.Height
        End If
        FrmConfigRow.Top = FrmConfig.Top + ((FrmConfig.Height - FrmConfigRow.Height) / 2)
        FrmConfigRow.Left = FrmConfig.Left
        FrmConfigRow.ShowDialog()
        ' Commits any cell still being edited, so its value is included when the row is copied
        ' back.
        FrmConfigRow.DGRow.EndEdit()
        ' The values are written back only when the dialog set its Tag to "OK". Any other close
        ' discards the edits.
        If FrmConfigRow.Tag = "OK" Then
            For i = 0 To dgobject.ColumnCount - 1
                dgobject.Rows(rindex).Cells(i).Value = FrmConfigRow.DGRow.Rows(i).Cells(1).Value
            Next
        End If
    End Sub

    Public Sub editConfigRowA(ByVal rindex As Integer)
        Dim i
        If rindex < 0 Then Exit Sub
        FrmConfigRow.DGRow.EndEdit()
        ' rindex is a row of FrmConfigRow.DGRow, so this only makes sense while that editor is
        ' filled.
        Dim a As Object = Split(FrmConfigRow.DGRow.Rows(rindex).Cells("DGRowVal").Value, ";")
        FrmConfigRowA.Text = "Ediatce: " & FrmConfigRow.DGRow.Rows(rindex).Cells("DGRowNm").Value
        FrmConfigRowA.DGRowA.Rows.Clear()
        ' One row is added beyond the parts. For "x;y" that gives 3 rows, numbered "00" and "01",
        ' with the third left blank.
        FrmConfigRowA.DGRowA.RowCount = UBound(a) + 2
        FrmConfigRowA.Height = FrmConfig.Height
        FrmConfigRowA.Top = FrmConfig.Top
        FrmConfigRowA.Width = FrmConfig.Width / 2
        FrmConfigRowA.Left = FrmConfig.Left + (FrmConfig.Width - FrmConfigRowA.Width) / 2
        For i = 0 To UBound(a)
            FrmConfigRowA.DGRowA.Rows(i).Cells("DGRowAIdx").Value = Format(i, "00")
            FrmConfigRowA.DGRowA.Rows(i).Cells("DGRowAVal").Value = a(i)
        Next
        FrmConfigRowA.ShowDialog()
        FrmConfigRowA.DGRowA.EndEdit()
        If FrmConfigRowA.Tag = "OK" Then
            ' Every row except the last becomes a part. With 3 rows, Rows.Count - 2 = 1, so parts
            ' 0 and 1 are rejoined as "x;y".
            ReDim a(FrmConfigRowA.DGRowA.Rows.Count - 2)
            For i = 0 To FrmConfigRowA.DGRowA.Rows.Count - 2
                a(i) = FrmConfigRowA.DGRowA.Rows(i).Cells("DGRowAVal").Value
            Next
            FrmConfigRow.DGRow.Rows(rindex).Cells("DGRowVal").Value = ""
            FrmConfigRow.DGRow.Rows(rindex).Cells("DGRowVal").Value = Join(a, ";")
        End If
    End Sub

    Public Sub infoUloha()
        Dim frm = FrmMain
        ' Copying only happens when zmenyrec is set. Slot 10 is left as it was, and slot 11
        ' receives the status box's Tag rather than its text.
        If zmenyrec Then
            zmenydat(0) = frm.TxtUlohaTyp.Text
            zmenydat(1) = frm.TxtUlohaID.Text
            zmenydat(2) = frm.TxtUlohaDatum.Text
            zmenydat(3) = frm.TxtUlohaStav.Text
            zmenydat(4) = frm.TxtUlohaT1.Text
            zmenydat(5) = frm.TxtUlohaT2.Text
            zmenydat(6) = frm.TxtUlohaT3.Text
            zmenydat(7) = frm.TxtUlohaT4.Text
            zmenydat(8) = frm.TxtUlohaT5.Text
            zmenydat(9) = frm.TxtUlohaT6.Text
            zmenydat(11) = frm.TxtUlohaStav.Tag
            zmenyinfo = True
        End If
        frm = Nothing
    End Sub


    ''' <summary>
    ''' Clears only the text boxes and leaves TxtUlohaStav.Tag untouched.
    ''' </summary>
    Public Sub infoVycistit()
        Dim frm = FrmMain
        frm.TxtUlohaTyp.Text = ""
        frm.TxtUlohaDatum.Text = ""
        frm.TxtUlohaStav.Text = ""
        frm.TxtUlohaID.Text = ""
        frm.TxtUlohaT1.Text = ""
        frm.TxtUlohaT2.Text = ""
        frm.TxtUlohaT3.Text = ""
        frm.TxtUlohaT4.Text = ""
        frm.TxtUlohaT5.Text = ""
        frm.TxtUlohaT6.Text = ""
        frm = Nothing
    End Sub

End Module
