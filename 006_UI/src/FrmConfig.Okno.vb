' Turns three labels into window controls: dragging LblHead moves the form, dragging LblResize
' resizes it, and the form's text is shown in LblHead, cut to fit. Moving and resizing share the
' mousex/mousey offsets, which each MouseDown sets and each MouseMove reads while the drag or rs
' flag is set; MouseUp clears the flag. The title is refitted whenever the text or the form size
' changes.
Partial Public Class FrmConfig
    Inherits System.Windows.Forms.Form

    Private Sub LblMin_Click(sender As Object, e As EventArgs) Handles LblMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        Me.TabsConfig.Focus()
        Me.Close()
    End Sub


    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        Me.drag = True
        ' Keeps the cursor's offset from the form's corner so the grab point stays under the
        ' cursor; e.g. cursor X 500 with Left 300 stores 200.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top

    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        Me.drag = False
    End Sub

    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        Me.rs = True
        ' Offset from the current size, so the bottom-right edge follows the cursor without
        ' jumping.
        mousex = Windows.Forms.Cursor.Position.X - Me.Width
        mousey = Windows.Forms.Cursor.Position.Y - Me.Height
    End Sub

    Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove
        If rs Then
            Me.Height = Windows.Forms.Cursor.Position.Y - mousey
            Me.Width = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
        Me.rs = False
    End Sub


    Private Sub FrmConfig_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        LblHead.Text = Me.Text
        ' Tries prefixes from the full text downward and keeps the first that renders narrower
        ' than the label width minus 5.
        For i As Object = Me.Text.Length To 1 Step -1
            If Windows.Forms.TextRenderer.MeasureText(Me.Text.Substring(0, i), LblHead.Font).Width < LblHead.Width - 5 Then
                LblHead.Text = Me.Text.Substring(0, i)
                ' A cut title loses three more characters for "...", e.g. 12 fitting characters of
                ' 20 show 9 plus "...".
                If LblHead.Text.Length < Me.Text.Length And LblHead.Text.Length > 3 Then LblHead.Text = LblHead.Text.Substring(0, LblHead.Text.Length - 3) & "..."
                Exit For

            End If
        Next
    End Sub

    Private Sub FrmConfig_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Refits the title to the label at the new size.
        FrmConfig_TextChanged(Me, Nothing)
    End Sub

End Class
