' Shows a text file in a text box or a PDF in a PDF control, through the shared fileView method,
' which sizes and places the window for the chosen content. The header label works as a title bar
' for dragging, and the resize label changes the size. Whenever the title or size changes, the
' header text is trimmed to fit. If building the window throws, the file is opened with its
' associated program instead.
Option Explicit On
Option Infer Off

Public Class FrmFileView

    Dim drag As Boolean
    Dim zmenavelikosti As Boolean = False
    ''' <summary>
    ''' Dragging and resizing share this pair: it holds the cursor offset from the form's position
    ''' or from its size, whichever gesture last started.
    ''' </summary>
    Dim mousex As Int32
    Dim mousey As Int32
    ''' <summary>
    ''' Only read by fileView; when Nothing, the header image is left as it is.
    ''' </summary>
    Public Shared fileviewstripeimage As Image
    Public Shared fileviewstripeimagealign As ContentAlignment = ContentAlignment.MiddleCenter

    Private Sub LblMin_Click(sender As Object, e As EventArgs) Handles LblMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        Me.Close()
    End Sub

    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Keeps the grabbed point under the cursor: with Left 100 and cursor X 130, mousex is 30,
        ' so a later cursor X of 200 sets Left to 170.
        mousex = Cursor.Position.X - Me.Left
        mousey = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Me.Top = Cursor.Position.Y - mousey
            Me.Left = Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        zmenavelikosti = True
        ' Offset from the current size: cursor X 900 on a 600-wide form gives 300, so moving to
        ' 950 makes the width 650.
        mousex = Cursor.Position.X - Me.Width
        mousey = Cursor.Position.Y - Me.Height
    End Sub

    Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove
        If zmenavelikosti Then
            Me.Height = Cursor.Position.Y - mousey
            Me.Width = Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
        zmenavelikosti = False
    End Sub

    Private Sub FrmFileView_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        LblHead.Text = Me.Text
        Dim i
        ' The first prefix, from longest to shortest, that is narrower than the label minus 5 px
        ' wins; if none fits, the full text set above stays.
        For i = Me.Text.Length To 1 Step -1 'nejdříve změří délku celého nadpisu
            If TextRenderer.MeasureText(Me.Text.Substring(0, i), LblHead.Font).Width < LblHead.Width - 5 Then
                LblHead.Text = Me.Text.Substring(0, i)
                ' A cut title loses three more characters for the ellipsis, e.g. a 25-character
                ' fit shows 22 characters plus "...".
                If LblHead.Text.Length < Me.Text.Length And LblHead.Text.Length > 3 Then  'pokud je kratší než původní verze
                    LblHead.Text = LblHead.Text.Substring(0, LblHead.Text.Length - 3) & "..."
                End If
                Exit For
            End If
        Next
    End Sub

    Private Sub FrmFileView_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Trims the title again for the new size.
        FrmFileView_TextChanged(Me, Nothing)
    End Sub

    Private Sub FrmFileView_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' fileView puts the caret at the end of the text, so this scrolls to the last lines.
        If TextView.Visible = True Then TextView.ScrollToCaret()
        FrmFileView_TextChanged(Me, Nothing)
    End Sub

    Public Shared Sub fileView(nadpis As String, soubor As String, cekat As Boolean, parentform As Form)
        ' A missing file only produces a message and no window.
        If Not IO.File.Exists(soubor) Then
            FrmMsgBox.zprava(nadpis, "Soubor " & soubor & " nebyl nalezen !", False, False, "CRITICAL", "", "", "")
            Exit Sub
        End If
        Try
            Dim frm As New FrmFileView
            frm.LblOpen.Visible = False
            If fileviewstripeimage IsNot Nothing Then
                frm.LblHead.Image = fileviewstripeimage
                frm.LblHead.ImageAlign = fileviewstripeimagealign
            End If
            frm.Text = nadpis
            ' Matches a path ending in ".pdf", ignoring case.
            If soubor.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase) Then
                frm.TextView.Visible = False
                frm.PdfView.Visible = True
                frm.LblOpen.Visible = True
                frm.PdfView.Dock = DockStyle.Fill
                frm.Height = Screen.FromControl(parentform).WorkingArea.Height
                ' Uses the A4 ratio 210/297 of the viewer height, plus the form's width outside
                ' the viewer: a 1000 px viewer height gives 707 px.
                frm.Width = CInt(frm.PdfView.Height * 210 / 297 + (frm.Width - frm.PdfView.Width))
                ' Places the window on the right edge of the parent's screen, one pixel below its
                ' top.
                frm.Left = Screen.FromControl(parentform).WorkingArea.Left + Screen.FromControl(parentform).WorkingArea.Width - frm.Width
                frm.Top = Screen.FromControl(parentform).WorkingArea.Top + 1
                frm.StartPosition = FormStartPosition.Manual
                frm.PdfView.src = soubor
            Else
                frm.PdfView.Visible = False
                frm.TextView.Visible = True
                frm.LblOpen.Visible = False
                frm.TextView.Dock = DockStyle.Fill
                frm.Width = CInt(Screen.FromControl(parentform).WorkingArea.Width * 0.5)
                frm.Height = CInt(Screen.FromControl(parentform).WorkingArea.Height * 0.5)
                frm.StartPosition = FormStartPosition.CenterScreen
                ' CRLF is first turned into LF, then every LF into CRLF, so Unix and Windows line
                ' endings both end up as CRLF.
                frm.TextView.Text = Replace(Replace(My.Computer.FileSystem.ReadAllText(soubor, System.Text.Encoding.Default), vbCrLf, vbLf), vbLf, vbCrLf)
                frm.TextView.SelectionStart = frm.TextView.Text.Length
                frm.TextView.SelectionLength = 0
            End If
            If cekat Then
                frm.ShowInTaskbar = False
                frm.ShowDialog()
                ' The modal form is disposed here.
                frm.Dispose()
            Else
                frm.ShowInTaskbar = True
                frm.Show()
            End If
        Catch Ex As Exception
            ' Fallback: opens the file with its associated program, passing "1", and waits only
            ' when cekat is set and a process was returned.
            Dim pr As Process = Process.Start(soubor, "1")
            If cekat AndAlso pr IsNot Nothing Then pr.WaitForExit()
        End Try
    End Sub

    Private Sub LblOpen_Click(sender As Object, e As EventArgs) Handles LblOpen.Click
        ' src may hold a file URL, so the prefix is removed to get a path.
        Dim soubor As String = PdfView.src.Replace("file://", "")
        If IO.File.Exists(soubor) Then Process.Start(soubor, "1")
    End Sub
End Class
