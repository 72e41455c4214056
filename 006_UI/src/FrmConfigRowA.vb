Public Class FrmConfigRowA
#Region "drag & panels"
    Dim drag As Boolean
    Dim rs As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Private Sub LblCloseCancel_Click(sender As Object, e As EventArgs) Handles LblCloseCancel.Click
        ' The result is passed to the caller through Tag as "OK" or "CANCEL".
        Me.Tag = "CANCEL"
        Close()
    End Sub
    Private Sub LblCloseOk_Click(sender As Object, e As EventArgs) Handles LblCloseOk.Click
        Me.Tag = "OK"
        Close()
    End Sub

    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True  'Sets drag to true when the mouse is clicked
        'point the X and Y coordinate of the Mouse to the variables,
        mousex = Cursor.Position.X - Left
        mousey = Cursor.Position.Y - Top
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            'Allocates the mouse's X and Y coordinate to the form's top and left property
            Top = Cursor.Position.Y - mousey
            Left = Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False  'sets drag to false when the mouse button is released
    End Sub

    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        rs = True  'Sets rs to true when the mouse is clicked
        'point the X and Y coordinate of the Mouse to the variables,
        mousex = Cursor.Position.X - Width
        mousey = Cursor.Position.Y - Height
    End Sub

    Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove
        If rs = True Then
            'Allocates the mouse's X and Y coordinate to the form's height and width
            Height = Cursor.Position.Y - mousey
            Width = Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
        rs = False  'sets rs to false when the mouse button is released
    End Sub

    'LblHead zkratit 
    Private Sub FrmConfigRowA_TextChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged
        LblHead.Text = Me.Text
        ' Finds the longest prefix narrower than the label minus 5 px. If it had to shorten, its
        ' last 3 characters become "...", e.g. 20 fitting characters show 17 plus "...".
        For i = Text.Length To 1 Step -1
            If TextRenderer.MeasureText(Text.Substring(0, i), LblHead.Font).Width < (LblHead.Width - 5) Then
                LblHead.Text = Text.Substring(0, i)
                If LblHead.Text.Length < Text.Length And LblHead.Text.Length > 3 Then
                    LblHead.Text = LblHead.Text.Substring(0, LblHead.Text.Length - 3) & "..."
                End If
                Exit For
            End If
        Next
    End Sub

    Private Sub FrmConfigRowA_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        ' The label width follows the form, so the title is fitted again.
        FrmConfigRowA_TextChanged(Me, Nothing)
    End Sub
#End Region

    'Edituje celé pole hodnot
    Private Sub DGRowA_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGRowA.CellMouseClick
        If e.Button = MouseButtons.Right Then
            Dim pdStVal = DGRowA.RowCount - 1
            Dim pocDef = InputBox("Nový počet hodnot pole:" & vbCrLf & "(stávající počet hodnot je " & pdStVal & ")", "Změna rozměru pole", pdStVal)
            ' A cancelled InputBox returns "", which fails IsNumeric, so nothing changes.
            If IsNumeric(pocDef) AndAlso Val(pocDef) >= 0 Then
                Dim defVal = InputBox("Předvyplnit prázdné hodnoty:", "Předvyplnění hodnot pole", "")
                ' Setting RowCount resizes the grid; one extra row is kept as the empty new-entry
                ' row that the count above leaves out.
                DGRowA.RowCount = pocDef + 1
                For index1 = 0 To DGRowA.RowCount - 1
                    ' Indices are zero-padded to two digits, e.g. 7 becomes "07"; 123 stays "123".
                    DGRowA.Rows(index1).Cells(0).Value = Format(index1, "00")
                    ' The last row is the new-entry row and stays blank. A cell that is Nothing
                    ' also equals "" here, so only empty values are filled and existing ones are
                    ' kept.
                    If DGRowA.Rows(index1).Cells(1).Value = "" And index1 < DGRowA.RowCount - 1 Then
                        DGRowA.Rows(index1).Cells(1).Value = defVal
                    End If
                    DGRowA.Rows(index1).Cells(1).Selected = False
                Next
            End If
        End If
    End Sub
    Private Sub DGRowA_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGRowA.CellDoubleClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        sender.CurrentCell = sender.Rows(e.RowIndex).Cells(e.ColumnIndex)
        sender.BeginEdit(True)
    End Sub
    Private Sub DGRowA_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DGRowA.RowsAdded
        On Error Resume Next
        Dim idx = DGRowA.Rows.Count() - 1
        DGRowA.Rows(idx).Cells("DGRowAIdx").Value = Format(idx, "00")
        DGRowA.Rows(idx).Cells("DGRowAVal").Selected = True
    End Sub
    Private Sub DGRowA_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DGRowA.RowsRemoved
        ' Renumbers every row from 0 so indices stay contiguous after a deletion.
        Dim cnt = DGRowA.Rows.Count() - 1
        For i = 0 To cnt
            DGRowA.Rows(i).Cells("DGRowAIdx").Value = Format(i, "00")
        Next
    End Sub
End Class
