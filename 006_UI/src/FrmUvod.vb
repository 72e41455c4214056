Imports System.IO

Public Class FrmUvod
    Dim drag As Boolean
    Dim rs As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Dragging by the header label: MouseDown records the cursor's offset from the form's top-left
    ''' corner, so MouseMove keeps that same offset and the form follows the cursor without jumping,
    ''' until MouseUp clears drag.
    ''' </summary>
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    ''' <summary>
    ''' Moves the form only while drag is set.
    ''' </summary>
    Private Sub LblHead_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub
    ''' <summary>
    ''' Each option is written back to the UI configuration only when its checkbox differs from the
    ''' stored "Y"/"N" value, so unchanged settings are not rewritten.
    ''' </summary>
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        ' Any failing statement is skipped and the handler carries on.
        On Error Resume Next
        If ChkCheckWM3.Checked And uicheckwm3 = "N" Then
            uicheckwm3 = "Y"
            konfiguraceUiCfgModifikovat("UICHECKWM3", uicheckwm3)
        ElseIf (Not ChkCheckWM3.Checked) And uicheckwm3 = "Y" Then
            uicheckwm3 = "N"
            konfiguraceUiCfgModifikovat("UICHECKWM3", uicheckwm3)
        End If
        If ChkZvyraznitVSU.Checked And uicolorvsu = "N" Then
            uicolorvsu = "Y"
            konfiguraceUiCfgModifikovat("UICOLORVSU", uicolorvsu)
            ' Only a change to the highlighting option also calls resetForm.
            resetForm()
        ElseIf (Not ChkZvyraznitVSU.Checked) And uicolorvsu = "Y" Then
            uicolorvsu = "N"
            konfiguraceUiCfgModifikovat("UICOLORVSU", uicolorvsu)
            resetForm()
        End If

        ' The checkbox is the inverse of the setting: checked means "N", so the start dialog is
        ' turned off.
        If (Not ChkDisable.Checked) And uistartdlg = "N" Then
            uistartdlg = "Y"
            konfiguraceUiCfgModifikovat("UISTARTDLG", uistartdlg)
        ElseIf ChkDisable.Checked And uistartdlg = "Y" Then
            uistartdlg = "N"
            konfiguraceUiCfgModifikovat("UISTARTDLG", uistartdlg)
        End If
        Me.Hide()

        ' The first entry of the help menu is opened. Its Tag is split on "#" and the second part
        ' is passed with the item's text, e.g. a Tag "x#y" passes "y".
        If RBHelp.Checked Then
            If Not (FrmMain.MenuNap.DropDownItems.Count < 1) Then
                Dim field = Split(FrmMain.MenuNap.DropDownItems(0).Tag, "#")
                Call napoveda(field(1), FrmMain.MenuNap.DropDownItems(0).Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The help choice is offered only when the help menu has entries; otherwise the start choice
    ''' is selected.
    ''' </summary>
    Private Sub FrmUvod_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        If Not (FrmMain.MenuNap.DropDownItems.Count < 1) Then
            RBHelp.Enabled = True
        Else
            RBHelp.Enabled = False
            RBStart.Checked = True
        End If
        Dim fi As FileInfo = New FileInfo(souboruicfg)
        ' When the configuration file is read-only, the start-dialog checkbox is disabled.
        If fi.IsReadOnly Then
            ChkDisable.Enabled = False
        Else
            ChkDisable.Enabled = True
        End If

        If uicheckwm3 = "Y" Then
            ChkCheckWM3.Checked = True
        Else
            ChkCheckWM3.Checked = False
        End If

        If uicolorvsu = "Y" Then
            ChkZvyraznitVSU.Checked = True
        Else
            ChkZvyraznitVSU.Checked = False
        End If

        ' Same inverse mapping as in BtnOK_Click: "N" shows as checked.
        If uistartdlg = "N" Then
            ChkDisable.Checked = True
        Else
            ChkDisable.Checked = False
        End If


    End Sub

End Class
