''' <summary>
''' Lets the user pick a data folder, open the licence and help PDFs from the startup folder, show
''' the splash form, and view a log file whose name comes from a cfg file. The cfg path is read from
''' the form's Tag, and the log path joins TxtData with the name found there. The header label drags
''' the borderless window. The form is closed either after clearing TxtData or with TxtData left as
''' is.
''' </summary>
Public Class FrmParams

#Region "Menu"

    Private Sub MenuLNLic_Click(sender As Object, e As EventArgs) Handles MenuLNLic.Click
        DLLTOOLS.FrmFileView.fileView(MenuLNLic.Text, Application.StartupPath + "\licence.pdf", False, Me)
    End Sub
    Private Sub MenuLNOap_Click(sender As Object, e As EventArgs) Handles MenuLNOap.Click
        FrmSplash.Show()
    End Sub
    Private Sub MenuLNNap_Click(sender As Object, e As EventArgs) Handles MenuLNNap.Click
        DLLTOOLS.FrmFileView.fileView(MenuLNNap.Text, Application.StartupPath + "\prgsijak.pdf", False, Me)
    End Sub
    ''' <summary>
    ''' Empties TxtData before closing, unlike the item below, which closes with the chosen folder
    ''' kept.
    ''' </summary>
    Private Sub KonecToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KonecToolStripMenuItem.Click
        TxtData.Text = ""
        Me.Close()
    End Sub

    Private Sub SpustitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpustitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub TxtData_MouseClick(sender As Object, e As MouseEventArgs) Handles TxtData.MouseClick
        ' The dialog opens at the current text, which changes only when the user confirms with OK.
        FolderBrowserDialog.SelectedPath = TxtData.Text
        FolderBrowserDialog.Description = "Vyberte cestu k datům řešené úlohy:"
        If FolderBrowserDialog.ShowDialog = MsgBoxResult.Ok Then
            TxtData.Text = FolderBrowserDialog.SelectedPath
        End If
    End Sub
    Private Sub MenuLULog_Click(sender As Object, e As EventArgs) Handles MenuLULog.Click
        On Error GoTo ChybaCfg
        ' Tag must hold the cfg path, and any I/O error jumps to ChybaCfg.
        souborcfg = Tag
        Dim pom As Object
        Dim radka As Object, souborlog As Object
        If Not IO.File.Exists(souborcfg) Then
            DLLTOOLS.FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nebyl nalezen !", False, False, "CRITICAL", "", "", "")
        Else
            FileOpen(1, souborcfg, OpenMode.Input)
            Do While Not EOF(1)
                radka = LineInput(1)
                pom = Split(radka, "#")
                ' Only lines starting with FILE#@LOG#, case-insensitive, count, and the third
                ' #-field is the name: FILE#@LOG#run.log with TxtData C:\data gives
                ' C:\data\run.log. A later match overrides an earlier one.
                If InStr(radka, "FILE#@LOG#", CompareMethod.Text) = 1 Then
                    souborlog = TxtData.Text + "\" & pom(2)
                End If
            Loop
            FileClose(1)

            ' If no line matched, souborlog is still Nothing here.
            DLLTOOLS.FrmFileView.fileView(MenuLULog.Text, souborlog, True, Me)
        End If
        Exit Sub
ChybaCfg:
        ' Closes file 1 in case the error hit while it was open.
        FileClose(1)
        DLLTOOLS.FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nelze načíst !", False, False, "CRITICAL", "", "", "")
    End Sub

#End Region

    Private souborcfg As String

#Region "Presouvani okna"

    ''' <summary>
    ''' Set while the left header is pressed, and holds the cursor offset from the window's top-left
    ''' corner.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

#End Region

#Region "Presouvani okna"

    Private Sub LblHead_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Keeps that offset, so the window follows the cursor without jumping.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub LblHead_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub LblHead_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

#End Region

End Class
