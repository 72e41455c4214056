''' <summary>
''' A parameter window that gathers options and a data folder before a run. Each main checkbox
''' enables or disables its dependent option list, and Load checks default items in some lists. A
''' click on the data-path box opens a folder picker. Menu items show PDFs from the startup folder,
''' or a log file whose name is read from the configuration file held in the form's Tag, so the
''' caller must set Tag before that item is used. Both closing items end the form, but only Konec
''' clears TxtData first, so the caller can tell them apart. Dragging the header label moves the
''' borderless form, using the drag flag and the two offsets below.
''' </summary>
Public Class FrmParams
    Private souborcfg As String              ' soubor keonfigurace
    '
    '   variables for mouse drag form
    Private drag As Boolean                  ' ano, do myši se zmáčkne
    ''' <summary>
    ''' Cursor offsets from the form's left and top edges, captured on mouse down so the form does
    ''' not jump to the cursor while dragging.
    ''' </summary>
    Private mousex As Integer                ' x pos of mouse
    Private mousey As Integer                ' y pos of mouse
    '
    '
    Private Sub FrmParams_Load(sender As Object, e As EventArgs) Handles Me.Load
        '
        If ChkZBS.Checked = True And ChkZBSP.CheckedItems.Count = 0 Then
            ' On load, an enabled option with nothing chosen gets its first item checked, so at
            ' least one choice is made.
            ChkZBSP.SetItemChecked(0, True)
        End If
        '
        If ChkPPHN.SelectedItems.Count = 0 Then ChkPPHN.SelectedIndex = 1
        '
        If ChkCRAM.Checked = True And ChkCRAMA.CheckedItems.Count = 0 Then
            ' Items 0, 2, 3, 4 and 8 are checked only when CRAM is on and CRAMA has no checked
            ' item, so a saved selection is kept.
            ChkCRAMA.SetItemChecked(0, True)
            ChkCRAMA.SetItemChecked(2, True)
            ChkCRAMA.SetItemChecked(3, True)
            ChkCRAMA.SetItemChecked(4, True)
            ChkCRAMA.SetItemChecked(8, True)
        End If
        '
    End Sub
    '
    Private Sub MenuLNLic_Click(sender As Object, e As EventArgs) Handles MenuLNLic.Click
        ' The PDF is expected beside the executable in the startup folder.
        Dim SoubLic = Application.StartupPath & "\licence.pdf"
        DLLTOOLS.FrmFileView.fileView(MenuLNLic.Text, SoubLic, False, Me)
    End Sub
    '
    Private Sub MenuLNOap_Click(sender As Object, e As EventArgs) Handles MenuLNOap.Click
        FrmSplash.Show()
    End Sub
    '
    Private Sub MenuLNNap_Click(sender As Object, e As EventArgs) Handles MenuLNNap.Click
        Dim SoubNap = Application.StartupPath & "\prgstatg.pdf"
        DLLTOOLS.FrmFileView.fileView(MenuLNNap.Text, SoubNap, False, Me)
    End Sub
    '
    Private Sub KonecToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KonecToolStripMenuItem.Click
        TxtData.Text = "" ' tímto signalizuji že se nemá presunout na prgstg.run
        Me.Close()
    End Sub
    '
    Private Sub SpustitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpustitToolStripMenuItem.Click
        ' Closes without touching TxtData, unlike Konec, so the chosen path stays filled.
        Me.Close()
    End Sub
    '
    Private Sub TxtData_MouseClick(sender As Object, e As MouseEventArgs) Handles TxtData.MouseClick
        Dim MSG
        ' The picker opens at the current path; on cancel the text is left as it was.
        FolderBrowserDialog.SelectedPath = TxtData.Text
        FolderBrowserDialog.Description = "Vyberte cestu k datům řešené úlohy:"
        MSG = FolderBrowserDialog.ShowDialog()
        ' ShowDialog returns a DialogResult, and its OK has the same value, 1, as MsgBoxResult.Ok.
        If MSG = MsgBoxResult.Ok Then
            TxtData.Text = FolderBrowserDialog.SelectedPath
        End If
    End Sub
    '
    Private Sub MenuLULog_Click(sender As Object, e As EventArgs) Handles MenuLULog.Click
        On Error Resume Next
        Dim wrS, wrL, SouborO
        ' The configuration file path comes from the form's Tag, which the caller sets.
        souborcfg = Me.Tag
        If Not System.IO.File.Exists(souborcfg) Then
            Call DLLTOOLS.FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nebyl nalezen !",
                                                        False, False, "CRITICAL", "", "", "")
        Else
            FileOpen(1, souborcfg, OpenMode.Input)
            ' Under On Error Resume Next, a file that cannot be opened ends the handler silently.
            If Err.Number <> 0 Then Exit Sub
            Do While Not EOF(1)
                wrS = LineInput(1)
                wrL = Split(wrS, "#")
                ' A matching line must begin with FILE#@LOG#, in any letter case. Its third
                ' #-field is the log name, so "FILE#@LOG#run.log" gives TxtData\run.log. The last
                ' match wins, and with no match SouborO is passed on empty.
                If InStr(wrS, "FILE#@LOG#", CompareMethod.Text) = 1 Then SouborO = TxtData.Text & "\" & wrL(2)
            Loop
            FileClose(1)
            DLLTOOLS.FrmFileView.fileView(MenuLULog.Text, SouborO, True, Me)
        End If
        '
    End Sub
    '
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    '
    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            ' New position is the cursor minus the stored offset: a cursor at X 500 with offset 40
            ' puts the left edge at 460.
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    '
    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub
    '
    Private Sub ChkZBS_CheckedChanged(sender As Object, e As EventArgs) Handles ChkZBS.CheckedChanged
        ' Disabling a list leaves its checked items as they are.
        If ChkZBS.Checked = True Then
            ChkZBSP.Enabled = True
        Else
            ChkZBSP.Enabled = False
        End If
    End Sub
    '
    Private Sub ChkCPQ_CheckedChanged(sender As Object, e As EventArgs) Handles ChkCPQ.CheckedChanged
        If ChkCPQ.Checked = True Then
            ChkCPQQ.Enabled = True
        Else
            ChkCPQQ.Enabled = False
        End If
    End Sub
    '
    Private Sub ChkPPH_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPPH.CheckedChanged
        If ChkPPH.Checked = True Then
            ChkPPHN.Enabled = True
        Else
            ChkPPHN.Enabled = False
        End If
    End Sub
    '
    Private Sub ChkCRAM_CheckedChanged(sender As Object, e As EventArgs) Handles ChkCRAM.CheckedChanged
        If ChkCRAM.Checked = True Then
            ChkCRAMA.Enabled = True
        Else
            ChkCRAMA.Enabled = False
        End If
    End Sub
    '
    Private Sub ChkJakCRJ_CheckedChanged(sender As Object, e As EventArgs) Handles ChkJakCRJ.CheckedChanged
        If ChkJakCRJ.Checked = True Then
            ChkJakCRJA.Enabled = True
        Else
            ChkJakCRJA.Enabled = False
        End If
    End Sub
    '
    Private Sub ChkSTATS_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSTATS.CheckedChanged
        If ChkSTATS.Checked = True Then
            ' ChkSTATY's Tag remembers its state while it is disabled and unchecked, and this line
            ' restores that state.
            ChkSTATY.Checked = ChkSTATY.Tag
            ChkSTATY.Enabled = True
        Else
            ChkSTATY.Tag = ChkSTATY.Checked
            ChkSTATY.Checked = False
            ChkSTATY.Enabled = False
        End If
    End Sub
    '
End Class
