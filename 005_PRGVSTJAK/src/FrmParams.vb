' Collects a data folder path and option choices, and opens the licence, help and log documents
' through FrmFileView. The log path comes from reading the cfg file whose path is held in the
' form's Tag and joining its FILE#@LOG# entry to the chosen data folder. The header label acts as
' a drag handle, and the shared drag and offset fields carry state from MouseDown through
' MouseMove to MouseUp.
Imports DLLTOOLS

Public Class FrmParams
    Private souborcfg As String
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private Sub MenuLNLic_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuLNLic.Click
        Dim soubor As Object = Application.StartupPath & "\licence.pdf"
        FrmFileView.fileView(Me.MenuLNLic.Text, soubor, False, Me)
    End Sub
    Private Sub MenuLNOap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuLNOap.Click
        FrmSplash.Show()
    End Sub
    Private Sub MenuLNNap_Click(sender As Object, e As EventArgs) Handles MenuLNNap.Click
        Dim soubor As Object
        ' The help PDF is expected beside the executable with the same base name; Replace swaps
        ' every ".exe" case-insensitively, so C:\App\Prog.exe becomes C:\App\Prog.pdf.
        soubor = Replace(Application.ExecutablePath, ".exe", ".pdf", 1, -1, CompareMethod.Text)
        FrmFileView.fileView(Me.MenuLNNap.Text, soubor, False, Me)
    End Sub
    Private Sub KonecToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KonecToolStripMenuItem.Click
        ' Clearing the path before closing is the only difference from the run item, which closes
        ' with the chosen folder kept in TxtData.
        Me.TxtData.Text = ""
        Me.Close()
    End Sub
    Private Sub SpustitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SpustitToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub TxtData_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TxtData.MouseClick
        ' Opening the dialog at the current path lets the user adjust the existing choice; TxtData
        ' changes only when the dialog returns OK.
        Me.FolderBrowserDialog.SelectedPath = Me.TxtData.Text
        Me.FolderBrowserDialog.Description = "Vyberte cestu k datům řešené úlohy:"
        Select Case Me.FolderBrowserDialog.ShowDialog()
            Case MsgBoxResult.Ok : Me.TxtData.Text = Me.FolderBrowserDialog.SelectedPath
        End Select
    End Sub
    Private Sub MenuLULog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuLULog.Click
        Dim strTexts As Object, parts As Object, souborlog As Object
        On Error GoTo Chyba
        ' The cfg path is read from Tag each time the log is requested, not cached at load.
        souborcfg = Me.Tag
        If Not System.IO.File.Exists(souborcfg) Then
            FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nebyl nalezen !", False, False, "CRITICAL", "", "", "")
            Exit Sub
        End If
        FileOpen(1, souborcfg, OpenMode.Input)
        Do Until EOF(1)
            strTexts = LineInput(1)
            parts = Split(strTexts, "#")
            ' Only lines starting with FILE#@LOG# count, matched case-insensitively, and field 2
            ' is the log file name, so FILE#@LOG#app.log gives DataFolder\app.log; a later
            ' matching line overrides an earlier one.
            If InStr(strTexts, "FILE#@LOG#", CompareMethod.Text) = 1 Then
                souborlog = Me.TxtData.Text & "\" & parts(2)
            End If
        Loop
        FileClose(1)
        FrmFileView.fileView(Me.MenuLULog.Text, souborlog, True, Me)
        Exit Sub
Chyba:
        ' Any error while reading jumps here, so file number 1 is released before the message
        ' appears.
        FileClose(1)
        FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nelze načíst !", False, False, "CRITICAL", "", "", "")
    End Sub
    Private Sub LblHead_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Storing the cursor's offset from the form's corner keeps the form from jumping under the
        ' pointer while dragging.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub LblHead_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub LblHead_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub
    Private Sub RBOpaN_CheckedChanged(sender As Object, e As EventArgs) Handles RBOpaN.CheckedChanged
        nastavitVolbyOpa()
    End Sub
    Private Sub RBOpaY_CheckedChanged(sender As Object, e As EventArgs) Handles RBOpaY.CheckedChanged
        nastavitVolbyOpa()
    End Sub
    Private Sub RBOpaX_CheckedChanged(sender As Object, e As EventArgs) Handles RBOpaX.CheckedChanged
        nastavitVolbyOpa()
    End Sub
    ''' <summary>
    ''' X disables both checkboxes, Y disables only ChkPrm, and any other state enables both; each
    ''' radio button's change event calls this.
    ''' </summary>
    Public Sub nastavitVolbyOpa()
        If Me.RBOpaX.Checked = True Then
            Me.ChkPrm.Enabled = False
            Me.ChkOpaKc.Enabled = False
        ElseIf Me.RBOpaY.Checked = True Then
            Me.ChkPrm.Enabled = False
            Me.ChkOpaKc.Enabled = True
        Else
            Me.ChkPrm.Enabled = True
            Me.ChkOpaKc.Enabled = True
        End If
    End Sub
End Class
