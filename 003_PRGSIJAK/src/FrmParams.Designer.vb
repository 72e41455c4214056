<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmParams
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmParams))
        Me.TxtData = New System.Windows.Forms.TextBox()
        Me.LblData = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.MenuL = New System.Windows.Forms.MenuStrip()
        Me.MenuLN = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLNNap = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLNLic = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLNSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuLNOap = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpustitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KonecToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLU = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLULog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChkQvscas = New System.Windows.Forms.CheckBox()
        Me.ChkQV = New System.Windows.Forms.CheckBox()
        Me.ChkMtdjX = New System.Windows.Forms.CheckBox()
        Me.ChkRadaJakT = New System.Windows.Forms.CheckBox()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.ChkOdbourVst = New System.Windows.Forms.CheckBox()
        Me.ChkOpa = New System.Windows.Forms.CheckBox()
        Me.GroupPrfcasjAT = New System.Windows.Forms.GroupBox()
        Me.RBPrfcasjvA = New System.Windows.Forms.RadioButton()
        Me.RBPrfcasjvX = New System.Windows.Forms.RadioButton()
        Me.RBPrfcasjvS = New System.Windows.Forms.RadioButton()
        Me.GroupUtokcasj = New System.Windows.Forms.GroupBox()
        Me.RBVymezuzcasjV = New System.Windows.Forms.RadioButton()
        Me.RBVymezuzcasjA = New System.Windows.Forms.RadioButton()
        Me.RBVymezuzcasjN = New System.Windows.Forms.RadioButton()
        Me.MenuL.SuspendLayout()
        Me.GroupPrfcasjAT.SuspendLayout()
        Me.GroupUtokcasj.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtData
        '
        Me.TxtData.BackColor = System.Drawing.SystemColors.Window
        Me.TxtData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtData.Location = New System.Drawing.Point(9, 313)
        Me.TxtData.Name = "TxtData"
        Me.TxtData.ReadOnly = True
        Me.TxtData.Size = New System.Drawing.Size(562, 20)
        Me.TxtData.TabIndex = 19
        '
        'LblData
        '
        Me.LblData.AutoSize = True
        Me.LblData.Location = New System.Drawing.Point(9, 297)
        Me.LblData.Name = "LblData"
        Me.LblData.Size = New System.Drawing.Size(70, 13)
        Me.LblData.TabIndex = 20
        Me.LblData.Text = "Složka s daty"
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.ShowNewFolderButton = False
        '
        'MenuL
        '
        Me.MenuL.AutoSize = False
        Me.MenuL.BackColor = System.Drawing.Color.DimGray
        Me.MenuL.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuL.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuL.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLN, Me.SpustitToolStripMenuItem, Me.KonecToolStripMenuItem, Me.MenuLU})
        Me.MenuL.Location = New System.Drawing.Point(9, 348)
        Me.MenuL.Name = "MenuL"
        Me.MenuL.Padding = New System.Windows.Forms.Padding(0)
        Me.MenuL.Size = New System.Drawing.Size(562, 19)
        Me.MenuL.TabIndex = 21
        '
        'MenuLN
        '
        Me.MenuLN.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLNNap, Me.MenuLNLic, Me.MenuLNSep1, Me.MenuLNOap})
        Me.MenuLN.ForeColor = System.Drawing.Color.White
        Me.MenuLN.Name = "MenuLN"
        Me.MenuLN.Size = New System.Drawing.Size(73, 19)
        Me.MenuLN.Text = "Nápověda"
        '
        'MenuLNNap
        '
        Me.MenuLNNap.Name = "MenuLNNap"
        Me.MenuLNNap.Size = New System.Drawing.Size(128, 22)
        Me.MenuLNNap.Text = "Nápověda"
        '
        'MenuLNLic
        '
        Me.MenuLNLic.Name = "MenuLNLic"
        Me.MenuLNLic.Size = New System.Drawing.Size(128, 22)
        Me.MenuLNLic.Text = "Licence"
        '
        'MenuLNSep1
        '
        Me.MenuLNSep1.Name = "MenuLNSep1"
        Me.MenuLNSep1.Size = New System.Drawing.Size(125, 6)
        '
        'MenuLNOap
        '
        Me.MenuLNOap.Name = "MenuLNOap"
        Me.MenuLNOap.Size = New System.Drawing.Size(128, 22)
        Me.MenuLNOap.Text = "O aplikaci"
        '
        'SpustitToolStripMenuItem
        '
        Me.SpustitToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.SpustitToolStripMenuItem.BackColor = System.Drawing.Color.Orange
        Me.SpustitToolStripMenuItem.Name = "SpustitToolStripMenuItem"
        Me.SpustitToolStripMenuItem.Size = New System.Drawing.Size(55, 19)
        Me.SpustitToolStripMenuItem.Text = "Spustit"
        '
        'KonecToolStripMenuItem
        '
        Me.KonecToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.KonecToolStripMenuItem.BackColor = System.Drawing.Color.LightGray
        Me.KonecToolStripMenuItem.Name = "KonecToolStripMenuItem"
        Me.KonecToolStripMenuItem.Size = New System.Drawing.Size(52, 19)
        Me.KonecToolStripMenuItem.Text = "Konec"
        '
        'MenuLU
        '
        Me.MenuLU.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLULog})
        Me.MenuLU.ForeColor = System.Drawing.Color.White
        Me.MenuLU.Name = "MenuLU"
        Me.MenuLU.Size = New System.Drawing.Size(50, 19)
        Me.MenuLU.Text = "Úloha"
        '
        'MenuLULog
        '
        Me.MenuLULog.Name = "MenuLULog"
        Me.MenuLULog.Size = New System.Drawing.Size(196, 22)
        Me.MenuLULog.Text = "Protokol o řešení úlohy"
        '
        'ChkQvscas
        '
        Me.ChkQvscas.AutoSize = True
        Me.ChkQvscas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkQvscas.Location = New System.Drawing.Point(9, 39)
        Me.ChkQvscas.Name = "ChkQvscas"
        Me.ChkQvscas.Size = New System.Drawing.Size(446, 17)
        Me.ChkQvscas.TabIndex = 31
        Me.ChkQvscas.Text = "Použít průtokové řady z výstupů simulačního výpočtu množství - tabulka prfvs_cas (" &
    "Y/N)"
        Me.ChkQvscas.UseVisualStyleBackColor = True
        '
        'ChkQV
        '
        Me.ChkQV.AutoSize = True
        Me.ChkQV.Checked = True
        Me.ChkQV.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkQV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkQV.Location = New System.Drawing.Point(9, 62)
        Me.ChkQV.Name = "ChkQV"
        Me.ChkQV.Size = New System.Drawing.Size(447, 17)
        Me.ChkQV.TabIndex = 32
        Me.ChkQV.Text = "Použít pro určení rychlosti proudění dostupné charakteristiky Q-V - tabulka utok_q" &
    "v (Y/N)"
        Me.ChkQV.UseVisualStyleBackColor = True
        '
        'ChkMtdjX
        '
        Me.ChkMtdjX.AutoSize = True
        Me.ChkMtdjX.Checked = True
        Me.ChkMtdjX.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkMtdjX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkMtdjX.Location = New System.Drawing.Point(9, 84)
        Me.ChkMtdjX.Name = "ChkMtdjX"
        Me.ChkMtdjX.Size = New System.Drawing.Size(499, 17)
        Me.ChkMtdjX.TabIndex = 33
        Me.ChkMtdjX.Text = "Použít dostupné individuální metody pro jednotlivé úseky/nádrže - tabulky utok_mtd" &
    "j a na_mtdj (Y/N)"
        Me.ChkMtdjX.UseVisualStyleBackColor = True
        '
        'ChkRadaJakT
        '
        Me.ChkRadaJakT.AutoSize = True
        Me.ChkRadaJakT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkRadaJakT.Location = New System.Drawing.Point(9, 214)
        Me.ChkRadaJakT.Name = "ChkRadaJakT"
        Me.ChkRadaJakT.Size = New System.Drawing.Size(418, 17)
        Me.ChkRadaJakT.TabIndex = 36
        Me.ChkRadaJakT.Text = "Zahrnout do simulace zadané hodnoty koncentrací v toku - tabulka rada_jakt (Y/N)"
        Me.ChkRadaJakT.UseVisualStyleBackColor = True
        '
        'LblHead
        '
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = My.Resources.Resources.stripe
        Me.LblHead.Location = New System.Drawing.Point(9, 9)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblHead.Size = New System.Drawing.Size(562, 19)
        Me.LblHead.TabIndex = 37
        Me.LblHead.Text = "VSTOOLS.PRGSIJAK - Volba parametrů výpočtu"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkOdbourVst
        '
        Me.ChkOdbourVst.AutoSize = True
        Me.ChkOdbourVst.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkOdbourVst.Location = New System.Drawing.Point(9, 236)
        Me.ChkOdbourVst.Name = "ChkOdbourVst"
        Me.ChkOdbourVst.Size = New System.Drawing.Size(377, 17)
        Me.ChkOdbourVst.TabIndex = 38
        Me.ChkOdbourVst.Text = "Provést výpočet odbourávání také pro každý vstup látky samostatně (Y/N)"
        Me.ChkOdbourVst.UseVisualStyleBackColor = True
        '
        'ChkOpa
        '
        Me.ChkOpa.AutoSize = True
        Me.ChkOpa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkOpa.Location = New System.Drawing.Point(9, 260)
        Me.ChkOpa.Name = "ChkOpa"
        Me.ChkOpa.Size = New System.Drawing.Size(370, 17)
        Me.ChkOpa.TabIndex = 39
        Me.ChkOpa.Text = "Zahrnout do výpočtu navržená opatření na úsecích toků/nádržích (Y/N)"
        Me.ChkOpa.UseVisualStyleBackColor = True
        '
        'GroupPrfcasjAT
        '
        Me.GroupPrfcasjAT.Controls.Add(Me.RBPrfcasjvA)
        Me.GroupPrfcasjAT.Controls.Add(Me.RBPrfcasjvX)
        Me.GroupPrfcasjAT.Controls.Add(Me.RBPrfcasjvS)
        Me.GroupPrfcasjAT.Location = New System.Drawing.Point(9, 114)
        Me.GroupPrfcasjAT.Name = "GroupPrfcasjAT"
        Me.GroupPrfcasjAT.Size = New System.Drawing.Size(265, 90)
        Me.GroupPrfcasjAT.TabIndex = 40
        Me.GroupPrfcasjAT.TabStop = False
        Me.GroupPrfcasjAT.Text = "Zápis časových řad aktivit v profilech"
        '
        'RBPrfcasjvA
        '
        Me.RBPrfcasjvA.AutoSize = True
        Me.RBPrfcasjvA.Location = New System.Drawing.Point(6, 42)
        Me.RBPrfcasjvA.Name = "RBPrfcasjvA"
        Me.RBPrfcasjvA.Size = New System.Drawing.Size(161, 17)
        Me.RBPrfcasjvA.TabIndex = 2
        Me.RBPrfcasjvA.TabStop = True
        Me.RBPrfcasjvA.Text = "A - v agregovaných profilech"
        Me.RBPrfcasjvA.UseVisualStyleBackColor = True
        '
        'RBPrfcasjvX
        '
        Me.RBPrfcasjvX.AutoSize = True
        Me.RBPrfcasjvX.Location = New System.Drawing.Point(6, 65)
        Me.RBPrfcasjvX.Name = "RBPrfcasjvX"
        Me.RBPrfcasjvX.Size = New System.Drawing.Size(228, 17)
        Me.RBPrfcasjvX.TabIndex = 1
        Me.RBPrfcasjvX.TabStop = True
        Me.RBPrfcasjvX.Text = "X - v agregovaných a pracovních profilech"
        Me.RBPrfcasjvX.UseVisualStyleBackColor = True
        '
        'RBPrfcasjvS
        '
        Me.RBPrfcasjvS.AutoSize = True
        Me.RBPrfcasjvS.Checked = True
        Me.RBPrfcasjvS.Location = New System.Drawing.Point(6, 19)
        Me.RBPrfcasjvS.Name = "RBPrfcasjvS"
        Me.RBPrfcasjvS.Size = New System.Drawing.Size(135, 17)
        Me.RBPrfcasjvS.TabIndex = 0
        Me.RBPrfcasjvS.TabStop = True
        Me.RBPrfcasjvS.Text = "S - v profilech soustavy"
        Me.RBPrfcasjvS.UseVisualStyleBackColor = True
        '
        'GroupUtokcasj
        '
        Me.GroupUtokcasj.Controls.Add(Me.RBVymezuzcasjV)
        Me.GroupUtokcasj.Controls.Add(Me.RBVymezuzcasjA)
        Me.GroupUtokcasj.Controls.Add(Me.RBVymezuzcasjN)
        Me.GroupUtokcasj.Location = New System.Drawing.Point(280, 114)
        Me.GroupUtokcasj.Name = "GroupUtokcasj"
        Me.GroupUtokcasj.Size = New System.Drawing.Size(288, 90)
        Me.GroupUtokcasj.TabIndex = 41
        Me.GroupUtokcasj.TabStop = False
        Me.GroupUtokcasj.Text = "Zápis časových řad aktivit pro místa vymezení území"
        '
        'RBVymezuzcasjV
        '
        Me.RBVymezuzcasjV.AutoSize = True
        Me.RBVymezuzcasjV.Checked = True
        Me.RBVymezuzcasjV.Location = New System.Drawing.Point(6, 19)
        Me.RBVymezuzcasjV.Name = "RBVymezuzcasjV"
        Me.RBVymezuzcasjV.Size = New System.Drawing.Size(257, 17)
        Me.RBVymezuzcasjV.TabIndex = 2
        Me.RBVymezuzcasjV.TabStop = True
        Me.RBVymezuzcasjV.Text = "V - pro místa (úseky) definovaná pro vymezování"
        Me.RBVymezuzcasjV.UseVisualStyleBackColor = True
        '
        'RBVymezuzcasjA
        '
        Me.RBVymezuzcasjA.AutoSize = True
        Me.RBVymezuzcasjA.Location = New System.Drawing.Point(6, 42)
        Me.RBVymezuzcasjA.Name = "RBVymezuzcasjA"
        Me.RBVymezuzcasjA.Size = New System.Drawing.Size(260, 17)
        Me.RBVymezuzcasjA.TabIndex = 1
        Me.RBVymezuzcasjA.Text = "A - pro všechny úseky toků (i mimo místa vym.úz.)"
        Me.RBVymezuzcasjA.UseVisualStyleBackColor = True
        '
        'RBVymezuzcasjN
        '
        Me.RBVymezuzcasjN.AutoSize = True
        Me.RBVymezuzcasjN.Location = New System.Drawing.Point(6, 65)
        Me.RBVymezuzcasjN.Name = "RBVymezuzcasjN"
        Me.RBVymezuzcasjN.Size = New System.Drawing.Size(96, 17)
        Me.RBVymezuzcasjN.TabIndex = 0
        Me.RBVymezuzcasjN.Text = "N - neprovádět"
        Me.RBVymezuzcasjN.UseVisualStyleBackColor = True
        '
        'FrmParams
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(580, 379)
        Me.Controls.Add(Me.GroupUtokcasj)
        Me.Controls.Add(Me.GroupPrfcasjAT)
        Me.Controls.Add(Me.ChkOpa)
        Me.Controls.Add(Me.ChkOdbourVst)
        Me.Controls.Add(Me.LblHead)
        Me.Controls.Add(Me.ChkRadaJakT)
        Me.Controls.Add(Me.ChkMtdjX)
        Me.Controls.Add(Me.ChkQV)
        Me.Controls.Add(Me.ChkQvscas)
        Me.Controls.Add(Me.MenuL)
        Me.Controls.Add(Me.TxtData)
        Me.Controls.Add(Me.LblData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(580, 400)
        Me.MinimumSize = New System.Drawing.Size(580, 340)
        Me.Name = "FrmParams"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VSTOOLS.PRGSIJAK - Volba parametrů výpočtu"
        Me.MenuL.ResumeLayout(False)
        Me.MenuL.PerformLayout()
        Me.GroupPrfcasjAT.ResumeLayout(False)
        Me.GroupPrfcasjAT.PerformLayout()
        Me.GroupUtokcasj.ResumeLayout(False)
        Me.GroupUtokcasj.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtData As TextBox
    Friend WithEvents LblData As Label
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents FolderBrowserDialog As FolderBrowserDialog
    Friend WithEvents MenuL As MenuStrip
    Friend WithEvents MenuLN As ToolStripMenuItem
    Friend WithEvents MenuLNNap As ToolStripMenuItem
    Friend WithEvents MenuLNLic As ToolStripMenuItem
    Friend WithEvents MenuLNSep1 As ToolStripSeparator
    Friend WithEvents MenuLNOap As ToolStripMenuItem
    Friend WithEvents SpustitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KonecToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuLU As ToolStripMenuItem
    Friend WithEvents MenuLULog As ToolStripMenuItem
    Friend WithEvents ChkQvscas As CheckBox
    Friend WithEvents ChkQV As CheckBox
    Friend WithEvents ChkMtdjX As CheckBox
    Friend WithEvents ChkRadaJakT As CheckBox
    Friend WithEvents LblHead As Label
    Friend WithEvents ChkOdbourVst As CheckBox
    Friend WithEvents ChkOpa As CheckBox
    Friend WithEvents GroupPrfcasjAT As GroupBox
    Friend WithEvents RBPrfcasjvA As RadioButton
    Friend WithEvents RBPrfcasjvX As RadioButton
    Friend WithEvents RBPrfcasjvS As RadioButton
    Friend WithEvents GroupUtokcasj As GroupBox
    Friend WithEvents RBVymezuzcasjV As RadioButton
    Friend WithEvents RBVymezuzcasjA As RadioButton
    Friend WithEvents RBVymezuzcasjN As RadioButton
End Class
