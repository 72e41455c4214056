''' <summary>
''' Splash window that shows the program name and version, centres itself over the parameters form
''' when that form is visible, and hides when clicked.
''' </summary>
Public Class FrmSplash
    Private Sub FrmSplash_Activated(ByVal sender As Object, ByVal E As System.EventArgs) Handles Me.Activated

        If FrmParams.Visible Then
            ' Centres on the parameters form, e.g. X 100, width 400, splash width 200 gives Left
            ' 200; CInt rounds halves to even.
            Me.Left = CInt(FrmParams.Location.X + FrmParams.Width / 2 - Me.Width / 2)
            Me.Top = CInt(FrmParams.Location.Y + FrmParams.Height / 2 - Me.Height / 2)
        End If
    End Sub

    Private Sub FrmSplash_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles Me.Click
        ' Hiding keeps the form loaded, so Load does not run again on the next Show.
        Me.Hide()

    End Sub

    Private Sub LblSplashApp_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles LblSplashApp.Click
        Me.Hide()

    End Sub

    Private Sub LblSplash_Click(ByVal sender As Object, ByVal E As System.EventArgs) Handles LblSplash.Click
        Me.Hide()

    End Sub

    Private Sub FrmSplash_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Read once at load, so later changes to these FrmMain values do not appear here.
        LblSplashApp.Text = FrmMain.prgfullname & " " & FrmMain.prgverze

    End Sub
End Class
