''' <summary>
''' A form that shows one configuration row in the DGRow grid, with a head label for moving the
''' window and a corner label for resizing it. The two close labels store "OK" or "CANCEL" in Tag
''' before closing, so the result can be read from the form after it closes. Changing the caption or
''' the size fits the head label's text again, cutting it with an ellipsis. Grid handlers start
''' editing on double-click, pass right-clicks on plain text rows to editConfigRowA, keep a part
''' count in column 2, and let Escape restore a cell's value from its Tag.
''' </summary>
Public Class FrmConfigRow
    ''' <summary>
    ''' Set while the head or resize label holds the mouse button; mousex and mousey are shared by
    ''' both gestures, as the cursor's offset from the window's corner or from its size.
    ''' </summary>
    Dim drag As Boolean
    Dim rs As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub LblCloseCancel_Click(sender As Object, e As EventArgs) Handles LblCloseCancel.Click
        Tag = "CANCEL"
        Close()
    End Sub

    Private Sub LblCloseOk_Click(sender As Object, e As EventArgs) Handles LblCloseOk.Click
        Tag = "OK"
        Close()
    End Sub

#Region "HEAD-DRAG-UP-DOWN-MOVE"
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Keeping the cursor's offset from the window's top-left corner lets the window follow the
        ' cursor without its corner jumping to the pointer.
        mousex = Cursor.Position.X - Left
        mousey = Cursor.Position.Y - Top
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Top = Cursor.Position.Y - mousey
            Left = Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        rs = True
        ' Storing cursor minus size means that moving the cursor 20 pixels right later makes Width
        ' 20 pixels larger.
        mousex = Cursor.Position.X - Width
        mousey = Cursor.Position.Y - Height
    End Sub

    Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove
        If rs Then
            Height = Cursor.Position.Y - mousey
            Width = Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
        rs = False
    End Sub
#End Region

    Private Sub FrmConfigRow_TextChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged
        LblHead.Text = Text
        ' Tries prefixes from the longest down and keeps the first one narrower than the label
        ' minus 5 pixels; if none fits, the full text stays. A shortened prefix of more than three
        ' characters loses its last three to "...", e.g. a 10-character caption whose first 7 fit
        ' shows 4 characters and "...".
        For i = Text.Length To 1 Step -1
            If TextRenderer.MeasureText(Text.Substring(0, i), LblHead.Font).Width < LblHead.Width - 5 Then
                LblHead.Text = Text.Substring(0, i)
                If LblHead.Text.Length < Text.Length And LblHead.Text.Length > 3 Then LblHead.Text = LblHead.Text.Substring(0, LblHead.Text.Length - 3) & "..."
                Exit For
            End If
        Next
    End Sub

    Private Sub FrmConfigRow_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        ' Resizing the form may change the head label's width, so the caption is fitted again.
        FrmConfigRow_TextChanged(Me, Nothing)
    End Sub

    Private Sub DGRow_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGRow.CellMouseClick
        If e.RowIndex < 0 Then Exit Sub
        ' Right-clicks on the build code row, or on rows whose value cell is a check box or combo
        ' box, are ignored.
        If e.Button = MouseButtons.Right And DGRow.Rows(e.RowIndex).Cells(0).Value <> "Kód sestavení" And
            DGRow.Rows(e.RowIndex).Cells(1).GetType IsNot GetType(DataGridViewCheckBoxCell) And
            DGRow.Rows(e.RowIndex).Cells(1).GetType IsNot GetType(DataGridViewComboBoxCell) Then
            editConfigRowA(e.RowIndex)
        End If
    End Sub

    Private Sub DGRow_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGRow.CellDoubleClick
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub
        sender.CurrentCell = sender.Rows(e.RowIndex).Cells(e.ColumnIndex)
        ' True selects the cell's whole content when the editor opens.
        sender.BeginEdit(True)
    End Sub

    Private Sub DGRow_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGRow.CellValueChanged
        ' Counts the semicolon-separated parts of the current cell's value, e.g. "a;b;c" gives 2 +
        ' 1 = 3; an empty string still gives 1. The count cell's own change is left alone: Mono
        ' raises the event again for an equal number, which would repeat without end.
        If e.ColumnIndex <> 2 And DGRow.SelectedCells.Count > 0 Then DGRow.CurrentRow.Cells(2).Value = UBound(Split(DGRow.CurrentCell.Value, ";")) + 1
    End Sub

    Private Sub DGRow_KeyUp(sender As Object, e As KeyEventArgs) Handles DGRow.KeyUp
        ' Any error in this handler is skipped, and execution continues with the next statement.
        On Error Resume Next
        If DGRow.CurrentCell Is Nothing Then Exit Sub
        If Not DGRow.CurrentCell.ReadOnly And e.KeyCode = Keys.Escape Then
            Dim name = DGRow.CurrentRow.Cells(0).Value
            ' The cell's Tag is taken as its original value; Escape on a changed cell asks before
            ' restoring it.
            If DGRow.CurrentCell.Value = DGRow.CurrentCell.Tag Then
                MsgBox("Aktuální hodnota položky """ & name & """ odpovídá původní hodnotě.", , "Zrušit změny")
            Else
                Dim reset = MsgBox("Nastavit hodnotu položky """ & name & """ na původní hodnotu?" & vbCrLf & "Původní hodnota položky: """ & DGRow.CurrentCell.Tag & """", MsgBoxStyle.YesNo, "Zrušit změny")
                If reset = MsgBoxResult.Yes Then
                    DGRow.CurrentCell.Value = DGRow.CurrentCell.Tag
                End If
            End If
        End If
    End Sub

    Private Sub DGRow_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DGRow.CellBeginEdit
        ' The build code changes only in the build grid, which renames its rows with it.
        If DGRow.Rows(e.RowIndex).Cells(0).Value = "Kód sestavení" Then e.Cancel = True
    End Sub
End Class
