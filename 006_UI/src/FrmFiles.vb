' Implements a borderless dialog that the user drags by its header label and resizes from a corner
' label, and that reports its result through Tag as "OK" or "CANCEL". The header text is shortened
' to fit the label's width, and it is fitted again whenever the form resizes. A status label
' counts all files and checked files in the checked list and sums their sizes. Double-clicking a
' text entry edits the part after its closing bracket.
Imports System.IO

Public Class FrmFiles

    ''' <summary>
    ''' drag and rs tell the MouseMove handlers whether a move or a resize is in progress. Both
    ''' modes share mousex and mousey, so only one mode works at a time.
    ''' </summary>
    Dim drag, rs As Boolean
    Dim mousex, mousey As Integer

    Private Sub LblCloseCancel_Click(sender As Object, e As EventArgs) Handles LblCloseCancel.Click
        Me.Tag = "CANCEL"
        Me.Close()
    End Sub

    Private Sub LblCloseOk_Click(sender As Object, e As EventArgs) Handles LblCloseOk.Click
        Me.Tag = "OK"
        Me.Close()
    End Sub

    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's top-left corner, so the form moves without
        ' jumping under the cursor.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag = True Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        rs = True
        ' Here the offset is taken from the form's width and height instead, so the size follows
        ' the cursor's change in position.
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
        rs = False
    End Sub

    ''' <summary>
    ''' Starts from the full text, then tries ever shorter prefixes until one measures under the
    ''' label width minus 5. For example, if 12 of 20 characters fit, the header shows 9 characters
    ''' plus "...". If no prefix fits, the full text stays. An empty text skips the loop.
    ''' </summary>
    Private Sub FrmFiles_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        Me.LblHead.Text = Me.Text
        For i As Object = Me.Text.Length To 1 Step -1
            If TextRenderer.MeasureText(Me.Text.Substring(0, i), Me.LblHead.Font).Width < LblHead.Width - 5 Then
                Me.LblHead.Text = Me.Text.Substring(0, i)
                If Me.LblHead.Text.Length < Me.Text.Length And Me.LblHead.Text.Length > 3 Then
                    Me.LblHead.Text = Me.LblHead.Text.Substring(0, Me.LblHead.Text.Length - 3) + "..."
                End If
                Exit For
            End If
        Next

    End Sub

    Private Sub FrmFiles_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Fits the header again to the label's new width.
        FrmFiles_TextChanged(Me, Nothing)
    End Sub

    Private Sub ChkLstBoxFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ChkLstBoxFiles.SelectedIndexChanged, ChkLstBoxFiles.ItemCheck
        ' The count is taken once the check has changed; before the form has a handle, Load counts.
        If Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf souboryInfo))
    End Sub

    Private Sub souboryInfo()
        Dim dir As Object = ChkLstBoxFiles.Tag
        Dim pocet As Object = ChkLstBoxFiles.Items.Count
        Dim pocetVyber As Object = ChkLstBoxFiles.CheckedItems.Count
        Dim velikost As Object = 0
        Dim velikostVyber As Object = 0

        ' Sums the byte sizes of all items, then of the checked items only.
        For i As Object = 0 To pocet - 1
            ' Items are the names of files in the folder held in ChkLstBoxFiles.Tag or in any of its
            ' subfolders; each is looked up there, and the first file of that name is measured.
            Dim f As FileInfo = New FileInfo(Directory.GetFiles(dir, ChkLstBoxFiles.Items(i), SearchOption.AllDirectories)(0))
            velikost += f.Length
        Next
        For i As Object = 0 To pocetVyber - 1
            Dim f As FileInfo = New FileInfo(Directory.GetFiles(dir, ChkLstBoxFiles.CheckedItems(i), SearchOption.AllDirectories)(0))
            velikostVyber += f.Length
        Next

        ' Converts bytes to megabytes; for example, 3,145,728 bytes becomes 3, shown with one
        ' decimal as 3.0.
        velikost = velikost / 1024 / 1024
        velikostVyber = velikostVyber / 1024 / 1024

        LblFilesInfo.Text = "Vybráno " & pocetVyber & " souborů (" & Format(velikostVyber, "# ##0.0") & " MB) z celkem " & pocet & " (" & Format(velikost, "# ##0.0") & " MB)"
    End Sub

    Private Sub FrmFiles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fills the status label on first show, because the deferred count needs a window handle.
        souboryInfo()
    End Sub

    Private Sub LstBoxText_DoubleClick(sender As Object, e As EventArgs) Handles LstBoxText.DoubleClick
        On Error Resume Next
        ' An entry has the form "[key] text". tmpLeft keeps everything up to and including "]",
        ' and tmpRight holds the trimmed remainder that the user edits.
        Dim tmpLeft As Object = Mid(LstBoxText.SelectedItem, 1, InStr(LstBoxText.SelectedItem, "]"))
        Dim tmpRight As Object = Trim(Mid(LstBoxText.SelectedItem, InStr(LstBoxText.SelectedItem, "]") + 1))
        Dim zadanyText As Object = InputBox("Položka: " & tmpLeft & vbNewLine & vbNewLine & "První znak určuje způsob načtení:" & vbNewLine & "+ ... text bude přidán" & vbNewLine & "@ ... text bude nahrazen", "Editace textu položky", tmpRight)
        ' An empty result, as from Cancel, leaves the entry unchanged.
        If zadanyText <> "" Then
            ' Text without a leading "+" or "@" gets "+", so "[A] foo" edited to "bar" becomes
            ' "[A] +bar".
            If Mid(zadanyText, 1, 1) <> "+" And Mid(zadanyText, 1, 1) <> "@" Then zadanyText = "+" & zadanyText
            Dim tmpIndex As Object = LstBoxText.SelectedIndex
            ' Removing and reinserting at the same index keeps the entry in its place.
            LstBoxText.Items.RemoveAt(tmpIndex)
            LstBoxText.Items.Insert(tmpIndex, tmpLeft & " " & zadanyText)
        End If
    End Sub
End Class
