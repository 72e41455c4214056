<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUvod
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

    Friend WithEvents RBStart As System.Windows.Forms.RadioButton
    Friend WithEvents RBHelp As System.Windows.Forms.RadioButton
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents LblHead As System.Windows.Forms.Label
    Friend WithEvents PanelLine As System.Windows.Forms.Panel
    Friend WithEvents ChkDisable As System.Windows.Forms.CheckBox
    Friend WithEvents PanelIcon As System.Windows.Forms.Panel
    Friend WithEvents ChkCheckWM3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkZvyraznitVSU As System.Windows.Forms.CheckBox
    Friend WithEvents PnlBtns As System.Windows.Forms.Panel
    Friend WithEvents PnlMainA As System.Windows.Forms.Panel
    Friend WithEvents PnlMainB As Panel
    Friend WithEvents Group As GroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmUvod))
        Me.RBStart = New System.Windows.Forms.RadioButton()
        Me.RBHelp = New System.Windows.Forms.RadioButton()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.Group = New System.Windows.Forms.GroupBox()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.PanelLine = New System.Windows.Forms.Panel()
        Me.ChkDisable = New System.Windows.Forms.CheckBox()
        Me.PanelIcon = New System.Windows.Forms.Panel()
        Me.ChkCheckWM3 = New System.Windows.Forms.CheckBox()
        Me.ChkZvyraznitVSU = New System.Windows.Forms.CheckBox()
        Me.PnlBtns = New System.Windows.Forms.Panel()
        Me.PnlMainA = New System.Windows.Forms.Panel()
        Me.PnlMainB = New System.Windows.Forms.Panel()
        Me.Group.SuspendLayout()
        Me.PnlBtns.SuspendLayout()
        Me.PnlMainA.SuspendLayout()
        Me.PnlMainB.SuspendLayout()
        Me.SuspendLayout()
        '
        'RBStart
        '
        Me.RBStart.Checked = True
        Me.RBStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBStart.Location = New System.Drawing.Point(10, 28)
        Me.RBStart.Name = "RBStart"
        Me.RBStart.Size = New System.Drawing.Size(338, 23)
        Me.RBStart.TabIndex = 0
        Me.RBStart.TabStop = True
        Me.RBStart.Text = "Přejít do správce úloh a zahájit práci s daty"
        '
        'RBHelp
        '
        Me.RBHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBHelp.Location = New System.Drawing.Point(10, 55)
        Me.RBHelp.Name = "RBHelp"
        Me.RBHelp.Size = New System.Drawing.Size(338, 23)
        Me.RBHelp.TabIndex = 1
        Me.RBHelp.Text = "Zobrazit uživatelskou příručku"
        '
        'BtnOK
        '
        Me.BtnOK.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnOK.Location = New System.Drawing.Point(350, 6)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(135, 28)
        Me.BtnOK.TabIndex = 2
        Me.BtnOK.Text = "Pokračovat  >>"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'Group
        '
        Me.Group.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Group.Controls.Add(Me.RBStart)
        Me.Group.Controls.Add(Me.RBHelp)
        Me.Group.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Group.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Group.Location = New System.Drawing.Point(95, 12)
        Me.Group.Name = "Group"
        Me.Group.Size = New System.Drawing.Size(390, 89)
        Me.Group.TabIndex = 3
        Me.Group.TabStop = False
        Me.Group.Text = "Spuštění aplikace"
        '
        'LblHead
        '
        Me.LblHead.AutoEllipsis = True
        Me.LblHead.BackColor = System.Drawing.Color.Transparent
        Me.LblHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = My.Resources.Resources.stripe
        Me.LblHead.Location = New System.Drawing.Point(12, 11)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblHead.Size = New System.Drawing.Size(485, 21)
        Me.LblHead.TabIndex = 17
        Me.LblHead.Text = "Spuštění aplikace"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelLine
        '
        Me.PanelLine.BackColor = System.Drawing.Color.DimGray
        Me.PanelLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelLine.Location = New System.Drawing.Point(12, 336)
        Me.PanelLine.Name = "PanelLine"
        Me.PanelLine.Size = New System.Drawing.Size(485, 3)
        Me.PanelLine.TabIndex = 18
        '
        'ChkDisable
        '
        Me.ChkDisable.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkDisable.Dock = System.Windows.Forms.DockStyle.Top
        Me.ChkDisable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkDisable.Location = New System.Drawing.Point(4, 71)
        Me.ChkDisable.Name = "ChkDisable"
        Me.ChkDisable.Size = New System.Drawing.Size(477, 42)
        Me.ChkDisable.TabIndex = 19
        Me.ChkDisable.Text = "Tento dialog již nezobrazovat (zobrazování dialogu lze kdykoli opět " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "zapnout prost" &
    "řednictvím nabídky ""Nápověda > Úvodní dialog"")"
        Me.ChkDisable.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkDisable.UseVisualStyleBackColor = True
        '
        'PanelIcon
        '
        Me.PanelIcon.BackgroundImage = CType(resources.GetObject("PanelIcon.BackgroundImage"), System.Drawing.Image)
        Me.PanelIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelIcon.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelIcon.Location = New System.Drawing.Point(0, 12)
        Me.PanelIcon.Name = "PanelIcon"
        Me.PanelIcon.Size = New System.Drawing.Size(95, 89)
        Me.PanelIcon.TabIndex = 50
        '
        'ChkCheckWM3
        '
        Me.ChkCheckWM3.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkCheckWM3.Checked = True
        Me.ChkCheckWM3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkCheckWM3.Dock = System.Windows.Forms.DockStyle.Top
        Me.ChkCheckWM3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkCheckWM3.Location = New System.Drawing.Point(4, 12)
        Me.ChkCheckWM3.Name = "ChkCheckWM3"
        Me.ChkCheckWM3.Size = New System.Drawing.Size(477, 29)
        Me.ChkCheckWM3.TabIndex = 51
        Me.ChkCheckWM3.Text = "Kontrolovat verze souboru projektu WebMap při spouštění editoru dat " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a nabízet ak" &
    "tualizaci souboru, je-li dostupná"
        Me.ChkCheckWM3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkCheckWM3.UseVisualStyleBackColor = True
        '
        'ChkZvyraznitVSU
        '
        Me.ChkZvyraznitVSU.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkZvyraznitVSU.Dock = System.Windows.Forms.DockStyle.Top
        Me.ChkZvyraznitVSU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkZvyraznitVSU.Location = New System.Drawing.Point(4, 41)
        Me.ChkZvyraznitVSU.Name = "ChkZvyraznitVSU"
        Me.ChkZvyraznitVSU.Size = New System.Drawing.Size(477, 30)
        Me.ChkZvyraznitVSU.TabIndex = 52
        Me.ChkZvyraznitVSU.Text = "V seznamu složek úloh zvýrazňovat výchozí složku úloh aplikace"
        Me.ChkZvyraznitVSU.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkZvyraznitVSU.UseVisualStyleBackColor = True
        '
        'PnlBtns
        '
        Me.PnlBtns.Controls.Add(Me.BtnOK)
        Me.PnlBtns.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBtns.Location = New System.Drawing.Point(12, 296)
        Me.PnlBtns.Name = "PnlBtns"
        Me.PnlBtns.Padding = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.PnlBtns.Size = New System.Drawing.Size(485, 40)
        Me.PnlBtns.TabIndex = 53
        '
        'PnlMainA
        '
        Me.PnlMainA.Controls.Add(Me.Group)
        Me.PnlMainA.Controls.Add(Me.PanelIcon)
        Me.PnlMainA.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlMainA.Location = New System.Drawing.Point(12, 32)
        Me.PnlMainA.Name = "PnlMainA"
        Me.PnlMainA.Padding = New System.Windows.Forms.Padding(0, 12, 0, 12)
        Me.PnlMainA.Size = New System.Drawing.Size(485, 113)
        Me.PnlMainA.TabIndex = 54
        '
        'PnlMainB
        '
        Me.PnlMainB.Controls.Add(Me.ChkDisable)
        Me.PnlMainB.Controls.Add(Me.ChkZvyraznitVSU)
        Me.PnlMainB.Controls.Add(Me.ChkCheckWM3)
        Me.PnlMainB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlMainB.Location = New System.Drawing.Point(12, 145)
        Me.PnlMainB.Name = "PnlMainB"
        Me.PnlMainB.Padding = New System.Windows.Forms.Padding(4, 12, 4, 4)
        Me.PnlMainB.Size = New System.Drawing.Size(485, 151)
        Me.PnlMainB.TabIndex = 55
        '
        'FrmUvod
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.BtnOK
        Me.ClientSize = New System.Drawing.Size(509, 350)
        Me.ControlBox = False
        Me.Controls.Add(Me.PnlMainB)
        Me.Controls.Add(Me.PnlMainA)
        Me.Controls.Add(Me.PnlBtns)
        Me.Controls.Add(Me.PanelLine)
        Me.Controls.Add(Me.LblHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmUvod"
        Me.Padding = New System.Windows.Forms.Padding(12, 11, 12, 11)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Spuštění"
        Me.TopMost = True
        Me.Group.ResumeLayout(False)
        Me.PnlBtns.ResumeLayout(False)
        Me.PnlMainA.ResumeLayout(False)
        Me.PnlMainB.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
