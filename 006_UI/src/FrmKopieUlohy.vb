''' <summary>
''' Small dialog that closes on either button, with the cancel button first emptying TextUloha, and
''' that the user can move by dragging the LblHead label.
''' </summary>
Public Class FrmKopieUlohy

    Private Sub BtnStorno_Click(sender As Object, e As EventArgs) Handles BtnStorno.Click
        TextUloha.Text = ""
        Close()
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Close()
    End Sub

#Region " -=MOVE=- "
    Dim drag As Boolean
    Dim mousex, mousey As Integer
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Saves the cursor's offset from the form's corner so the form keeps that grip point while
        ' moving; e.g. cursor X 500 with Left 400 stores 100.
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
        ' Ends the drag so later mouse moves over the label no longer shift the form.
        drag = False
    End Sub
#End Region


End Class
