<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LblUk As System.Windows.Forms.Label
    Friend WithEvents ProgressUk As System.Windows.Forms.ProgressBar
    Friend WithEvents LblUkN As System.Windows.Forms.Label
    Friend WithEvents LblClose As System.Windows.Forms.Label
    Friend WithEvents LblMin As System.Windows.Forms.Label
    Friend WithEvents LblHead As System.Windows.Forms.Label
    Friend WithEvents PnlUk As System.Windows.Forms.Panel
    Friend WithEvents PnlHead As System.Windows.Forms.Panel
    Friend WithEvents LblUkT As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.LblUk = New System.Windows.Forms.Label()
        Me.ProgressUk = New System.Windows.Forms.ProgressBar()
        Me.LblUkN = New System.Windows.Forms.Label()
        Me.LblUkT = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.PnlUk = New System.Windows.Forms.Panel()
        Me.PnlHead = New System.Windows.Forms.Panel()
        Me.PnlUk.SuspendLayout()
        Me.PnlHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblUk
        '
        Me.LblUk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUk.Location = New System.Drawing.Point(0, 6)
        Me.LblUk.Name = "LblUk"
        Me.LblUk.Size = New System.Drawing.Size(589, 21)
        Me.LblUk.TabIndex = 0
        Me.LblUk.Text = "Postup zpracování..."
        Me.LblUk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressUk
        '
        Me.ProgressUk.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProgressUk.ForeColor = System.Drawing.Color.DodgerBlue
        Me.ProgressUk.Location = New System.Drawing.Point(6, 60)
        Me.ProgressUk.Name = "ProgressUk"
        Me.ProgressUk.Size = New System.Drawing.Size(708, 10)
        Me.ProgressUk.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressUk.TabIndex = 1
        '
        'LblUkN
        '
        Me.LblUkN.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblUkN.Location = New System.Drawing.Point(589, 6)
        Me.LblUkN.Name = "LblUkN"
        Me.LblUkN.Size = New System.Drawing.Size(119, 21)
        Me.LblUkN.TabIndex = 2
        Me.LblUkN.Text = "0"
        Me.LblUkN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblUkT
        '
        Me.LblUkT.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblUkT.Location = New System.Drawing.Point(6, 79)
        Me.LblUkT.Name = "LblUkT"
        Me.LblUkT.Size = New System.Drawing.Size(708, 19)
        Me.LblUkT.TabIndex = 3
        Me.LblUkT.Text = "0 s"
        Me.LblUkT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblClose
        '
        Me.LblClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.White
        Me.LblClose.Image = My.Resources.Resources.icoclose
        Me.LblClose.Location = New System.Drawing.Point(683, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblClose.Size = New System.Drawing.Size(25, 21)
        Me.LblClose.TabIndex = 17
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblMin
        '
        Me.LblMin.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblMin.ForeColor = System.Drawing.Color.White
        Me.LblMin.Image = My.Resources.Resources.icomin
        Me.LblMin.Location = New System.Drawing.Point(658, 0)
        Me.LblMin.Name = "LblMin"
        Me.LblMin.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblMin.Size = New System.Drawing.Size(25, 21)
        Me.LblMin.TabIndex = 16
        Me.LblMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblHead
        '
        Me.LblHead.BackColor = System.Drawing.Color.Transparent
        Me.LblHead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = My.Resources.Resources.stripe
        Me.LblHead.Location = New System.Drawing.Point(0, 0)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblHead.Size = New System.Drawing.Size(658, 21)
        Me.LblHead.TabIndex = 15
        Me.LblHead.Text = "VSTOOLS.PRGAGREG"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlUk
        '
        Me.PnlUk.Controls.Add(Me.LblUk)
        Me.PnlUk.Controls.Add(Me.LblUkN)
        Me.PnlUk.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlUk.Location = New System.Drawing.Point(6, 27)
        Me.PnlUk.Name = "PnlUk"
        Me.PnlUk.Padding = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.PnlUk.Size = New System.Drawing.Size(708, 33)
        Me.PnlUk.TabIndex = 18
        '
        'PnlHead
        '
        Me.PnlHead.Controls.Add(Me.LblHead)
        Me.PnlHead.Controls.Add(Me.LblMin)
        Me.PnlHead.Controls.Add(Me.LblClose)
        Me.PnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlHead.Location = New System.Drawing.Point(6, 6)
        Me.PnlHead.Name = "PnlHead"
        Me.PnlHead.Size = New System.Drawing.Size(708, 21)
        Me.PnlHead.TabIndex = 19
        '
        'FrmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(720, 104)
        Me.Controls.Add(Me.ProgressUk)
        Me.Controls.Add(Me.PnlUk)
        Me.Controls.Add(Me.PnlHead)
        Me.Controls.Add(Me.LblUkT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 104)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 104)
        Me.Name = "FrmMain"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "VSTOOLS.PRGAGREG"
        Me.PnlUk.ResumeLayout(False)
        Me.PnlHead.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
