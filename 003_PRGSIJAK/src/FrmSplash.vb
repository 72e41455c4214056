''' <summary>
''' Shows the program name and version, recentres itself over FrmParams on each activation while
''' that form is visible, and hides when clicked.
''' </summary>
Public Class FrmSplash

    Private Sub FrmSplash_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If FrmParams.Visible Then
            ' With FrmParams at X=100 and width 400, and a splash width of 200, Left = 100 + 200 -
            ' 100 = 200.
            Me.Left = CInt(FrmParams.Location.X + FrmParams.Width / 2 - Me.Width / 2)
            Me.Top = CInt(FrmParams.Location.Y + FrmParams.Height / 2 - Me.Height / 2)
        End If
    End Sub

    Private Sub FrmSplash_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        Me.Hide()
    End Sub

    Private Sub LblSplashApp_Click(sender As Object, e As EventArgs) Handles LblSplashApp.Click
        Me.Hide()
    End Sub

    Private Sub LblSplash_Click(sender As Object, e As EventArgs) Handles LblSplash.Click
        Me.Hide()
    End Sub

    Private Sub FrmSplash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs once, so hiding and showing the form again keeps this text.
        LblSplashApp.Text = FrmMain.prgfullname & " " & FrmMain.prgverze
    End Sub
End Class
