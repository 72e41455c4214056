' Runs a parameter dialog. Its menu items open PDF files from the application folder in the
' DLLTOOLS viewer, show the splash form, or close the dialog, and clicking the data-path box opens
' a folder picker. The log viewer reads the cfg file whose path the caller has put in the form's
' Tag, and joins that file's log entry to the chosen data folder. Each handler in the two
' radio-button groups calls one public routine, which works out from scratch which dependent
' options are enabled or cleared. Dragging the header label moves the form.
Imports System.ComponentModel
Public Class FrmParams
    ''' <summary>
    ''' Reloaded from Me.Tag on every log request and used only by MenuLULog_Click.
    ''' </summary>
    Dim souborcfg As String
    Private Sub MenuLNLic_Click(sender As Object, e As EventArgs) Handles MenuLNLic.Click
        Dim strFileName As Object = Application.StartupPath & "\licence.pdf"
        DLLTOOLS.FrmFileView.fileView(MenuLNLic.Text, strFileName, True, Me)
    End Sub

    Private Sub MenuLNOap_Click(sender As Object, e As EventArgs) Handles MenuLNOap.Click
        FrmSplash.Show()
    End Sub

    Private Sub MenuLNNap_Click(sender As Object, e As EventArgs) Handles MenuLNNap.Click
        Dim strFileName As Object = Application.StartupPath & "\prgagreg.pdf"
        DLLTOOLS.FrmFileView.fileView(MenuLNNap.Text, strFileName, True, Me)
    End Sub

    Private Sub KonecToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KonecToolStripMenuItem.Click
        ' The two close paths differ only in this step, which leaves TxtData empty after the form
        ' closes.
        TxtData.Text = ""
        Me.Close()
    End Sub

    Private Sub SpustitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpustitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub TxtData_MouseClick(sender As Object, e As MouseEventArgs) Handles TxtData.MouseClick
        ' Browsing starts from the current text. If the dialog returns anything but OK, the text
        ' stays as it was.
        FolderBrowserDialog.SelectedPath = TxtData.Text
        FolderBrowserDialog.Description = "Vyberte cestu k datům řešené úlohy:"
        Dim vysl As Object
        vysl = FolderBrowserDialog.ShowDialog
        If Not vysl = MsgBoxResult.Ok Then Exit Sub
        TxtData.Text = FolderBrowserDialog.SelectedPath
    End Sub

    Private Sub MenuLULog_Click(sender As Object, e As EventArgs) Handles MenuLULog.Click
        On Error GoTo Chyba
        Dim radek As Object
        Dim arrtext As Object
        Dim souborlog As Object

        ' The caller must have stored the cfg path in Tag before this menu is used. If the file is
        ' missing, a message is shown and nothing is opened.
        souborcfg = Me.Tag
        If Not System.IO.File.Exists(souborcfg) Then
            DLLTOOLS.FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nebyl nalezen !", False, False,
                                      "CRITICAL", "", "", "")
            Exit Sub
        End If

        FileOpen(1, souborcfg, OpenMode.Input)
        Do Until EOF(1)
            radek = LineInput(1)
            arrtext = Split(radek, "#")
            ' Matches only lines that begin with "FILE#@LOG#", ignoring case. The file name is the
            ' third "#" field. For example, "FILE#@LOG#run.log" splits into FILE, @LOG and
            ' run.log, which gives TxtData\run.log. If several lines match, the last one wins.
            If InStr(radek, "FILE#@LOG#", CompareMethod.Text) = 1 Then
                souborlog = TxtData.Text & "\" & arrtext(2)
            End If
        Loop

        ' A failing read jumps to the handler below, which also releases file number 1.
        FileClose(1)
        DLLTOOLS.FrmFileView.fileView(MenuLULog.Text, souborlog, True, Me)
        Exit Sub
Chyba:
        ' Releases file number 1 so that a later request can open it again.
        FileClose(1)
        DLLTOOLS.FrmMsgBox.zprava(Me.Text, "Konfigurační soubor aplikace cfg nelze načíst !", False, False,
                                  "CRITICAL", "", "", "")
    End Sub


    Private Sub RBXYY_CheckedChanged(sender As Object, e As EventArgs) Handles RBXYY.CheckedChanged
        nastavitVolbyRBXY()
    End Sub

    Private Sub RBXYF_CheckedChanged(sender As Object, e As EventArgs) Handles RBXYF.CheckedChanged
        nastavitVolbyRBXY()
    End Sub

    Private Sub RBXYP_CheckedChanged(sender As Object, e As EventArgs) Handles RBXYP.CheckedChanged
        nastavitVolbyRBXY()
    End Sub

    Private Sub RBXYR_CheckedChanged(sender As Object, e As EventArgs) Handles RBXYR.CheckedChanged
        nastavitVolbyRBXY()
    End Sub

    Private Sub RBXYH_CheckedChanged(sender As Object, e As EventArgs) Handles RBXYH.CheckedChanged
        nastavitVolbyRBXY()
    End Sub

    Private Sub RBXYI_CheckedChanged(sender As Object, e As EventArgs) Handles RBXYI.CheckedChanged
        nastavitVolbyRBXY()
    End Sub

    Private Sub RBXYJ_CheckedChanged(sender As Object, e As EventArgs) Handles RBXYJ.CheckedChanged
        nastavitVolbyRBXY()
    End Sub

    Private Sub RBXYK_CheckedChanged(sender As Object, e As EventArgs) Handles RBXYK.CheckedChanged
        nastavitVolbyRBXY()
    End Sub

    Private Sub RBXYN_CheckedChanged(sender As Object, e As EventArgs) Handles RBXYN.CheckedChanged
        nastavitVolbyRBXY()
    End Sub

    Private Sub ChkXYOptPR_CheckedChanged(sender As Object, e As EventArgs) Handles ChkXYOptPR.CheckedChanged
        nastavitVolbyRBXY()
    End Sub


    ''' <summary>
    ''' Each radio button in this set raises CheckedChanged both when it is cleared and when it is
    ''' checked, so one switch calls this routine twice. Because every branch sets all the controls
    ''' again, the second call gives the same result. The last branch covers RBXYP, RBXYR and the
    ''' case where no button is checked, and it enables only ChkXYOptPR.
    ''' </summary>
    Public Sub nastavitVolbyRBXY()
        If RBXYY.Checked Or RBXYF.Checked Then
            GroupXYOpt.Enabled = True
            ChkXYOptPR.Enabled = False
            ChkXYOptAI.Enabled = False
            ChkXYOptUT.Enabled = False

            LblXYBuffer.Enabled = True
            TxtXYBuffer.Enabled = True

        ElseIf RBXYH.Checked Or RBXYI.Checked Or RBXYJ.Checked Or RBXYK.Checked Then
            GroupXYOpt.Enabled = False
            ChkXYOptPR.Enabled = True
            ChkXYOptAI.Enabled = True
            ChkXYOptUT.Enabled = True

            LblXYBuffer.Enabled = False
            TxtXYBuffer.Enabled = False

        ElseIf RBXYU.Checked Then
            GroupXYOpt.Enabled = False
            ChkXYOptPR.Enabled = False
            ChkXYOptAI.Enabled = False
            ChkXYOptUT.Enabled = False

            LblXYBuffer.Enabled = False
            TxtXYBuffer.Enabled = False

        ElseIf RBXYN.Checked Then
            GroupXYOpt.Enabled = False
            ChkXYOptPR.Enabled = False
            ChkXYOptAI.Enabled = False
            ChkXYOptUT.Enabled = False

            LblXYBuffer.Enabled = False
            TxtXYBuffer.Enabled = False

        Else
            GroupXYOpt.Enabled = False
            ChkXYOptPR.Enabled = True
            ChkXYOptAI.Enabled = False
            ChkXYOptUT.Enabled = False

            LblXYBuffer.Enabled = False
            TxtXYBuffer.Enabled = False
        End If

        ' Clearing the box raises ChkXYOptPR_CheckedChanged, which re-enters this routine. At that
        ' point PR is unchecked, so the inner call settles on the same state.
        If Not ChkXYOptPR.Enabled Then ChkXYOptPR.Checked = False

        ' ChkXYOptUT depends on PR. Even in the H/I/J/K branch, which enabled UT above, UT is
        ' cleared and disabled here unless PR is both enabled and checked. Checking PR later
        ' re-runs this routine and enables UT.
        If ChkXYOptPR.Checked And ChkXYOptPR.Enabled Then
            ChkXYOptUT.Enabled = True
        Else
            ChkXYOptUT.Checked = False
            ChkXYOptUT.Enabled = False
        End If

        ' A disabled AI box never stays checked.
        If Not ChkXYOptAI.Enabled Then ChkXYOptAI.Checked = False

    End Sub

    'Nadpis je posouvatelný

    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's top-left corner. For example, with the form's
        ' left edge at 100 and the cursor at x=130, mousex is 30.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            ' Keeps that offset while the cursor moves. With the cursor moved to x=200, Left
            ' becomes 170, so the form follows the pointer without jumping.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        ' Ends the drag. Further moves over the label no longer shift the form.
        drag = False
    End Sub

    Private Sub RBQY_CheckedChanged(sender As Object, e As EventArgs) Handles RBQY.CheckedChanged
        nastavitVolbyRBQ()
    End Sub

    Private Sub RBQF_CheckedChanged(sender As Object, e As EventArgs) Handles RBQF.CheckedChanged
        nastavitVolbyRBQ()
    End Sub

    Private Sub RBQU_CheckedChanged(sender As Object, e As EventArgs) Handles RBQU.CheckedChanged
        nastavitVolbyRBQ()
    End Sub

    Private Sub RBQV_CheckedChanged(sender As Object, e As EventArgs) Handles RBQV.CheckedChanged
        nastavitVolbyRBQ()
    End Sub
    Private Sub RBQQ_CheckedChanged(sender As Object, e As EventArgs) Handles RBQQ.CheckedChanged
        nastavitVolbyRBQ()
    End Sub

    Private Sub RBQN_CheckedChanged(sender As Object, e As EventArgs) Handles RBQN.CheckedChanged
        nastavitVolbyRBQ()
    End Sub

    ''' <summary>
    ''' The last branch handles RBQY, RBQF and the case where no button is checked, enabling both
    ''' option groups.
    ''' </summary>
    Public Sub nastavitVolbyRBQ()
        If RBQN.Checked Or RBQQ.Checked Then
            GroupQOpt1.Enabled = False
            GroupQOpt2.Enabled = False
        ElseIf RBQU.Checked Or RBQV.Checked Then
            GroupQOpt1.Enabled = False
            GroupQOpt2.Enabled = True
            ' Every time U or V is selected, the KP option in the still-enabled second group is
            ' forced on, replacing any earlier choice there.
            RBQKP.Checked = True
        Else
            GroupQOpt1.Enabled = True
            GroupQOpt2.Enabled = True
        End If
    End Sub

End Class
