''' <summary>
''' Splash form that centers itself over FrmMain whenever it is activated and hides on a click on
''' the form or any of its labels. Pressing uppercase "A" calls setUlozit, flips uiadmin, hides the
''' form and calls konfiguraceNacist.
''' </summary>
Public Class FrmSplash
    Private Sub FrmSplash_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If FrmMain.Visible Then
            ' Centers on FrmMain, e.g. X 100, width 800, splash width 400 gives 100 + 400 - 200 =
            ' 300.
            Me.Left = CInt(FrmMain.Location.X + FrmMain.Width / 2 - Me.Width / 2)
            Me.Top = CInt(FrmMain.Location.Y + FrmMain.Height / 2 - Me.Height / 2)
        End If
    End Sub
    Private Sub FrmSplash_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = "A" Then
            Call setUlozit()
            ' Any value other than "N", including empty, becomes "N".
            If uiadmin = "N" Then uiadmin = "Y" Else uiadmin = "N"
            ' Hidden before konfiguraceNacist runs.
            Me.Hide()
            Call konfiguraceNacist(True, False, "")
        End If
    End Sub

    Private Sub FrmSplash_Click(sender As Object, e As EventArgs) Handles Me.Click
        Me.Hide()
    End Sub

    Private Sub LblSplashSestaveni_Click(sender As Object, e As EventArgs) Handles LblSplashSestaveni.Click
        Me.Hide()
    End Sub

    Private Sub LblSpashApp_Click(sender As Object, e As EventArgs) Handles LblSpashApp.Click
        Me.Hide()
    End Sub
    Private Sub LblSplash_Click(sender As Object, e As EventArgs) Handles LblSplash.Click
        Me.Hide()
    End Sub

    Private Sub LblSplashInfo_Click(sender As Object, e As EventArgs) Handles LblSplashInfo.Click
        Me.Hide()
    End Sub
End Class
