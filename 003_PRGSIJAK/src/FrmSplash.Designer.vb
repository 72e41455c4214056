<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSplash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSplash))
        Me.LblSplashApp = New System.Windows.Forms.Label()
        Me.LblSplash = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblSplashApp
        '
        Me.LblSplashApp.BackColor = System.Drawing.Color.Transparent
        Me.LblSplashApp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblSplashApp.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblSplashApp.ForeColor = System.Drawing.Color.Black
        Me.LblSplashApp.Location = New System.Drawing.Point(8, 226)
        Me.LblSplashApp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSplashApp.Name = "LblSplashApp"
        Me.LblSplashApp.Padding = New System.Windows.Forms.Padding(21, 0, 0, 0)
        Me.LblSplashApp.Size = New System.Drawing.Size(651, 30)
        Me.LblSplashApp.TabIndex = 4
        Me.LblSplashApp.Text = "VSTOOLS.PRGSIJAK"
        Me.LblSplashApp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblSplash
        '
        Me.LblSplash.BackColor = System.Drawing.Color.Transparent
        Me.LblSplash.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblSplash.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblSplash.ForeColor = System.Drawing.Color.DimGray
        Me.LblSplash.Location = New System.Drawing.Point(8, 256)
        Me.LblSplash.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSplash.Name = "LblSplash"
        Me.LblSplash.Padding = New System.Windows.Forms.Padding(21, 0, 0, 0)
        Me.LblSplash.Size = New System.Drawing.Size(651, 22)
        Me.LblSplash.TabIndex = 5
        Me.LblSplash.Text = "© Example Hydrology Institute, 2007-2021"
        '
        'FrmSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.splash
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(667, 308)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblSplashApp)
        Me.Controls.Add(Me.LblSplash)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(667, 308)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(667, 308)
        Me.Name = "FrmSplash"
        Me.Padding = New System.Windows.Forms.Padding(8, 7, 8, 30)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LblSplashApp As System.Windows.Forms.Label
    Friend WithEvents LblSplash As System.Windows.Forms.Label
End Class
