<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSplash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LblSplash As System.Windows.Forms.Label
    Friend WithEvents LblSplashInfo As System.Windows.Forms.Label
    Friend WithEvents LblSplashSestaveni As System.Windows.Forms.Label
    Friend WithEvents LblSpashApp As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSplash))
        Me.LblSplash = New System.Windows.Forms.Label()
        Me.LblSpashApp = New System.Windows.Forms.Label()
        Me.LblSplashInfo = New System.Windows.Forms.Label()
        Me.LblSplashSestaveni = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblSplash
        '
        Me.LblSplash.BackColor = System.Drawing.Color.Transparent
        Me.LblSplash.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblSplash.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblSplash.ForeColor = System.Drawing.Color.DimGray
        Me.LblSplash.Location = New System.Drawing.Point(8, 202)
        Me.LblSplash.Name = "LblSplash"
        Me.LblSplash.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.LblSplash.Size = New System.Drawing.Size(484, 18)
        Me.LblSplash.TabIndex = 0
        Me.LblSplash.Text = "© Contoso Research Institute, 2007-2021"
        Me.LblSplash.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblSpashApp
        '
        Me.LblSpashApp.BackColor = System.Drawing.Color.Transparent
        Me.LblSpashApp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblSpashApp.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblSpashApp.ForeColor = System.Drawing.Color.Black
        Me.LblSpashApp.Location = New System.Drawing.Point(8, 184)
        Me.LblSpashApp.Name = "LblSpashApp"
        Me.LblSpashApp.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.LblSpashApp.Size = New System.Drawing.Size(484, 18)
        Me.LblSpashApp.TabIndex = 2
        Me.LblSpashApp.Text = "VSTOOLS.UI"
        Me.LblSpashApp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblSplashInfo
        '
        Me.LblSplashInfo.BackColor = System.Drawing.Color.Transparent
        Me.LblSplashInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblSplashInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblSplashInfo.ForeColor = System.Drawing.Color.White
        Me.LblSplashInfo.Location = New System.Drawing.Point(8, 7)
        Me.LblSplashInfo.Name = "LblSplashInfo"
        Me.LblSplashInfo.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.LblSplashInfo.Size = New System.Drawing.Size(484, 12)
        Me.LblSplashInfo.TabIndex = 3
        Me.LblSplashInfo.Text = "info"
        Me.LblSplashInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblSplashSestaveni
        '
        Me.LblSplashSestaveni.BackColor = System.Drawing.Color.Transparent
        Me.LblSplashSestaveni.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblSplashSestaveni.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblSplashSestaveni.ForeColor = System.Drawing.Color.White
        Me.LblSplashSestaveni.Location = New System.Drawing.Point(8, 19)
        Me.LblSplashSestaveni.Name = "LblSplashSestaveni"
        Me.LblSplashSestaveni.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.LblSplashSestaveni.Size = New System.Drawing.Size(484, 70)
        Me.LblSplashSestaveni.TabIndex = 4
        Me.LblSplashSestaveni.Text = "univerzální správce úloh" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "řízení výpočtů a editace dat"
        Me.LblSplashSestaveni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmSplash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = My.Resources.Resources.splash
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(500, 250)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblSpashApp)
        Me.Controls.Add(Me.LblSplashSestaveni)
        Me.Controls.Add(Me.LblSplash)
        Me.Controls.Add(Me.LblSplashInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1000, 250)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 250)
        Me.Name = "FrmSplash"
        Me.Padding = New System.Windows.Forms.Padding(8, 7, 8, 30)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
End Class
