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
        Me.ChkPram = New System.Windows.Forms.CheckBox()
        Me.ChkPrfDist = New System.Windows.Forms.CheckBox()
        Me.RBAgrA = New System.Windows.Forms.RadioButton()
        Me.RBAgrAI = New System.Windows.Forms.RadioButton()
        Me.RBAgrC = New System.Windows.Forms.RadioButton()
        Me.RBAgrI = New System.Windows.Forms.RadioButton()
        Me.GroupAgr = New System.Windows.Forms.GroupBox()
        Me.RBAgrJE = New System.Windows.Forms.RadioButton()
        Me.RBAgrK = New System.Windows.Forms.RadioButton()
        Me.RBAgrJ = New System.Windows.Forms.RadioButton()
        Me.RBAgrN = New System.Windows.Forms.RadioButton()
        Me.GroupXY = New System.Windows.Forms.GroupBox()
        Me.ChkXYOptAI = New System.Windows.Forms.CheckBox()
        Me.RBXYU = New System.Windows.Forms.RadioButton()
        Me.ChkXYOptUT = New System.Windows.Forms.CheckBox()
        Me.RBXYI = New System.Windows.Forms.RadioButton()
        Me.RBXYK = New System.Windows.Forms.RadioButton()
        Me.RBXYJ = New System.Windows.Forms.RadioButton()
        Me.RBXYH = New System.Windows.Forms.RadioButton()
        Me.ChkXYOptPR = New System.Windows.Forms.CheckBox()
        Me.RBXYR = New System.Windows.Forms.RadioButton()
        Me.RBXYP = New System.Windows.Forms.RadioButton()
        Me.GroupXYOpt = New System.Windows.Forms.GroupBox()
        Me.RBXYOptH = New System.Windows.Forms.RadioButton()
        Me.RBXYOptI = New System.Windows.Forms.RadioButton()
        Me.RBXYOptT = New System.Windows.Forms.RadioButton()
        Me.RBXYOptN = New System.Windows.Forms.RadioButton()
        Me.TxtXYBuffer = New System.Windows.Forms.TextBox()
        Me.LblXYBuffer = New System.Windows.Forms.Label()
        Me.RBXYN = New System.Windows.Forms.RadioButton()
        Me.RBXYF = New System.Windows.Forms.RadioButton()
        Me.RBXYY = New System.Windows.Forms.RadioButton()
        Me.ChkPorRes = New System.Windows.Forms.CheckBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.RBKmR = New System.Windows.Forms.RadioButton()
        Me.RBKmY = New System.Windows.Forms.RadioButton()
        Me.ChkPrfRel = New System.Windows.Forms.CheckBox()
        Me.RBKm2Y = New System.Windows.Forms.RadioButton()
        Me.RBKm2F = New System.Windows.Forms.RadioButton()
        Me.RBQF = New System.Windows.Forms.RadioButton()
        Me.RBQY = New System.Windows.Forms.RadioButton()
        Me.RBPrfTrimQ = New System.Windows.Forms.RadioButton()
        Me.RBPrfTrimY = New System.Windows.Forms.RadioButton()
        Me.ChkVymezUz = New System.Windows.Forms.CheckBox()
        Me.RBQKQ = New System.Windows.Forms.RadioButton()
        Me.RBQKP = New System.Windows.Forms.RadioButton()
        Me.RBQZA = New System.Windows.Forms.RadioButton()
        Me.RBQZR = New System.Windows.Forms.RadioButton()
        Me.RBQZX = New System.Windows.Forms.RadioButton()
        Me.RBUtokJHAD = New System.Windows.Forms.RadioButton()
        Me.RBUtokJHYY = New System.Windows.Forms.RadioButton()
        Me.RBUtokJHYD = New System.Windows.Forms.RadioButton()
        Me.RBUtokJHAY = New System.Windows.Forms.RadioButton()
        Me.RBUtokTokU = New System.Windows.Forms.RadioButton()
        Me.RBUtokTokY = New System.Windows.Forms.RadioButton()
        Me.RBUtokTokT = New System.Windows.Forms.RadioButton()
        Me.RBPrfKotaF = New System.Windows.Forms.RadioButton()
        Me.RBPrfKotaY = New System.Windows.Forms.RadioButton()
        Me.RBPrfKotaU = New System.Windows.Forms.RadioButton()
        Me.RBKmF = New System.Windows.Forms.RadioButton()
        Me.RBKmS = New System.Windows.Forms.RadioButton()
        Me.RBStKmF = New System.Windows.Forms.RadioButton()
        Me.RBStKmY = New System.Windows.Forms.RadioButton()
        Me.RBQU = New System.Windows.Forms.RadioButton()
        Me.RBQV = New System.Windows.Forms.RadioButton()
        Me.RBKm2X = New System.Windows.Forms.RadioButton()
        Me.RBQQ = New System.Windows.Forms.RadioButton()
        Me.RBKmN = New System.Windows.Forms.RadioButton()
        Me.TxtData = New System.Windows.Forms.TextBox()
        Me.LblData = New System.Windows.Forms.Label()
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
        Me.GroupKm = New System.Windows.Forms.GroupBox()
        Me.GroupKm2 = New System.Windows.Forms.GroupBox()
        Me.RBKm2N = New System.Windows.Forms.RadioButton()
        Me.GroupQ = New System.Windows.Forms.GroupBox()
        Me.GroupQOpt2 = New System.Windows.Forms.GroupBox()
        Me.GroupQOpt1 = New System.Windows.Forms.GroupBox()
        Me.RBQN = New System.Windows.Forms.RadioButton()
        Me.GroupPrfTrim = New System.Windows.Forms.GroupBox()
        Me.RBPrfTrimN = New System.Windows.Forms.RadioButton()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.GroupUtokJH = New System.Windows.Forms.GroupBox()
        Me.RBUtokJHN = New System.Windows.Forms.RadioButton()
        Me.GroupUtokTok = New System.Windows.Forms.GroupBox()
        Me.RBUtokTokN = New System.Windows.Forms.RadioButton()
        Me.GroupPrfKota = New System.Windows.Forms.GroupBox()
        Me.RBPrfKotaN = New System.Windows.Forms.RadioButton()
        Me.GroupStKm = New System.Windows.Forms.GroupBox()
        Me.RBStKmN = New System.Windows.Forms.RadioButton()
        Me.GroupAgr.SuspendLayout()
        Me.GroupXY.SuspendLayout()
        Me.GroupXYOpt.SuspendLayout()
        Me.MenuL.SuspendLayout()
        Me.GroupKm.SuspendLayout()
        Me.GroupKm2.SuspendLayout()
        Me.GroupQ.SuspendLayout()
        Me.GroupQOpt2.SuspendLayout()
        Me.GroupQOpt1.SuspendLayout()
        Me.GroupPrfTrim.SuspendLayout()
        Me.GroupUtokJH.SuspendLayout()
        Me.GroupUtokTok.SuspendLayout()
        Me.GroupPrfKota.SuspendLayout()
        Me.GroupStKm.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChkPram
        '
        Me.ChkPram.AutoSize = True
        Me.ChkPram.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkPram.Location = New System.Drawing.Point(611, 608)
        Me.ChkPram.Name = "ChkPram"
        Me.ChkPram.Size = New System.Drawing.Size(222, 17)
        Me.ChkPram.TabIndex = 2
        Me.ChkPram.Text = "Určit pramenné úseky vodních toků (Y/N)"
        Me.ToolTip.SetToolTip(Me.ChkPram, "<UTOK.PRAM_UTOK>")
        Me.ChkPram.UseVisualStyleBackColor = True
        '
        'ChkPrfDist
        '
        Me.ChkPrfDist.AutoSize = True
        Me.ChkPrfDist.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkPrfDist.Location = New System.Drawing.Point(611, 628)
        Me.ChkPrfDist.Name = "ChkPrfDist"
        Me.ChkPrfDist.Size = New System.Drawing.Size(223, 17)
        Me.ChkPrfDist.TabIndex = 3
        Me.ChkPrfDist.Text = "Počítat vzdálenosti mezi profily v km (Y/N)"
        Me.ToolTip.SetToolTip(Me.ChkPrfDist, "<PRF_JEV.DIST_PRFVSN, PRF_JEV.DIST_PRFJEVN>")
        Me.ChkPrfDist.UseVisualStyleBackColor = True
        '
        'RBAgrA
        '
        Me.RBAgrA.AutoSize = True
        Me.RBAgrA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBAgrA.Location = New System.Drawing.Point(6, 19)
        Me.RBAgrA.Name = "RBAgrA"
        Me.RBAgrA.Size = New System.Drawing.Size(231, 17)
        Me.RBAgrA.TabIndex = 6
        Me.RBAgrA.Text = "A - agregace typu A (množství, mezipovodí)"
        Me.ToolTip.SetToolTip(Me.RBAgrA, "<PRFVS_AG, PRF_JEV.EX_NAL, PRF_JEV.TYPOVL_Z>")
        Me.RBAgrA.UseVisualStyleBackColor = True
        '
        'RBAgrAI
        '
        Me.RBAgrAI.AutoSize = True
        Me.RBAgrAI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBAgrAI.Location = New System.Drawing.Point(6, 59)
        Me.RBAgrAI.Name = "RBAgrAI"
        Me.RBAgrAI.Size = New System.Drawing.Size(188, 17)
        Me.RBAgrAI.TabIndex = 7
        Me.RBAgrAI.Text = "AI - agregace typu A a I (množství)"
        Me.ToolTip.SetToolTip(Me.RBAgrAI, " <PRFJEV_AG, PRFVS_AG, PRF_JEV.EX_NAL, PRF_JEV.TYPOVL_Z>")
        Me.RBAgrAI.UseVisualStyleBackColor = True
        '
        'RBAgrC
        '
        Me.RBAgrC.AutoSize = True
        Me.RBAgrC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBAgrC.Location = New System.Drawing.Point(6, 79)
        Me.RBAgrC.Name = "RBAgrC"
        Me.RBAgrC.Size = New System.Drawing.Size(204, 17)
        Me.RBAgrC.TabIndex = 8
        Me.RBAgrC.Text = "C - úplný výpočet agregací (množství)"
        Me.ToolTip.SetToolTip(Me.RBAgrC, " <PRFJEV_AG, PRFVS_AG, PRF_JEV.EX_NAL, PRF_JEV.TYPOVL_Z>")
        Me.RBAgrC.UseVisualStyleBackColor = True
        '
        'RBAgrI
        '
        Me.RBAgrI.AutoSize = True
        Me.RBAgrI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBAgrI.Location = New System.Drawing.Point(6, 39)
        Me.RBAgrI.Name = "RBAgrI"
        Me.RBAgrI.Size = New System.Drawing.Size(206, 17)
        Me.RBAgrI.TabIndex = 9
        Me.RBAgrI.Text = "I - agregace typu I (množství, celkové)"
        Me.ToolTip.SetToolTip(Me.RBAgrI, "<PRFJEV_AG, PRF_JEV.EX_NAL, PRF_JEV.TYPOVL_Z>")
        Me.RBAgrI.UseVisualStyleBackColor = True
        '
        'GroupAgr
        '
        Me.GroupAgr.Controls.Add(Me.RBAgrJE)
        Me.GroupAgr.Controls.Add(Me.RBAgrK)
        Me.GroupAgr.Controls.Add(Me.RBAgrJ)
        Me.GroupAgr.Controls.Add(Me.RBAgrN)
        Me.GroupAgr.Controls.Add(Me.RBAgrAI)
        Me.GroupAgr.Controls.Add(Me.RBAgrI)
        Me.GroupAgr.Controls.Add(Me.RBAgrA)
        Me.GroupAgr.Controls.Add(Me.RBAgrC)
        Me.GroupAgr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupAgr.Location = New System.Drawing.Point(9, 40)
        Me.GroupAgr.Name = "GroupAgr"
        Me.GroupAgr.Size = New System.Drawing.Size(280, 211)
        Me.GroupAgr.TabIndex = 10
        Me.GroupAgr.TabStop = False
        Me.GroupAgr.Text = "Výpočet agregací užívání vody"
        '
        'RBAgrJE
        '
        Me.RBAgrJE.AutoSize = True
        Me.RBAgrJE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBAgrJE.Location = New System.Drawing.Point(6, 119)
        Me.RBAgrJE.Name = "RBAgrJE"
        Me.RBAgrJE.Size = New System.Drawing.Size(259, 17)
        Me.RBAgrJE.TabIndex = 13
        Me.RBAgrJE.Text = "JX - agregace typu J (jakost, vybrané typy vstupů)"
        Me.ToolTip.SetToolTip(Me.RBAgrJE, " <JAKVST_AG>")
        Me.RBAgrJE.UseVisualStyleBackColor = True
        '
        'RBAgrK
        '
        Me.RBAgrK.AutoSize = True
        Me.RBAgrK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBAgrK.Location = New System.Drawing.Point(5, 139)
        Me.RBAgrK.Name = "RBAgrK"
        Me.RBAgrK.Size = New System.Drawing.Size(227, 17)
        Me.RBAgrK.TabIndex = 12
        Me.RBAgrK.Text = "K - agregace typu K (kombinovaný způsob)"
        Me.ToolTip.SetToolTip(Me.RBAgrK, "<JAKVST_AGK>")
        Me.RBAgrK.UseVisualStyleBackColor = True
        '
        'RBAgrJ
        '
        Me.RBAgrJ.AutoSize = True
        Me.RBAgrJ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBAgrJ.Location = New System.Drawing.Point(6, 99)
        Me.RBAgrJ.Name = "RBAgrJ"
        Me.RBAgrJ.Size = New System.Drawing.Size(254, 17)
        Me.RBAgrJ.TabIndex = 11
        Me.RBAgrJ.Text = "J - agregace typu J (jakost, všechny typy vstupů)"
        Me.ToolTip.SetToolTip(Me.RBAgrJ, " <JAKVST_AG>")
        Me.RBAgrJ.UseVisualStyleBackColor = True
        '
        'RBAgrN
        '
        Me.RBAgrN.AutoSize = True
        Me.RBAgrN.Checked = True
        Me.RBAgrN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBAgrN.Location = New System.Drawing.Point(5, 159)
        Me.RBAgrN.Name = "RBAgrN"
        Me.RBAgrN.Size = New System.Drawing.Size(135, 17)
        Me.RBAgrN.TabIndex = 10
        Me.RBAgrN.TabStop = True
        Me.RBAgrN.Text = "N - agregace nepočítat"
        Me.RBAgrN.UseVisualStyleBackColor = True
        '
        'GroupXY
        '
        Me.GroupXY.Controls.Add(Me.ChkXYOptAI)
        Me.GroupXY.Controls.Add(Me.RBXYU)
        Me.GroupXY.Controls.Add(Me.ChkXYOptUT)
        Me.GroupXY.Controls.Add(Me.RBXYI)
        Me.GroupXY.Controls.Add(Me.RBXYK)
        Me.GroupXY.Controls.Add(Me.RBXYJ)
        Me.GroupXY.Controls.Add(Me.RBXYH)
        Me.GroupXY.Controls.Add(Me.ChkXYOptPR)
        Me.GroupXY.Controls.Add(Me.RBXYR)
        Me.GroupXY.Controls.Add(Me.RBXYP)
        Me.GroupXY.Controls.Add(Me.GroupXYOpt)
        Me.GroupXY.Controls.Add(Me.TxtXYBuffer)
        Me.GroupXY.Controls.Add(Me.LblXYBuffer)
        Me.GroupXY.Controls.Add(Me.RBXYN)
        Me.GroupXY.Controls.Add(Me.RBXYF)
        Me.GroupXY.Controls.Add(Me.RBXYY)
        Me.GroupXY.Location = New System.Drawing.Point(9, 260)
        Me.GroupXY.Name = "GroupXY"
        Me.GroupXY.Size = New System.Drawing.Size(581, 244)
        Me.GroupXY.TabIndex = 13
        Me.GroupXY.TabStop = False
        Me.GroupXY.Text = "Výpočet polohy profilů na úsecích nebo určení souřadnic XY"
        '
        'ChkXYOptAI
        '
        Me.ChkXYOptAI.AutoSize = True
        Me.ChkXYOptAI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkXYOptAI.Location = New System.Drawing.Point(301, 158)
        Me.ChkXYOptAI.Name = "ChkXYOptAI"
        Me.ChkXYOptAI.Size = New System.Drawing.Size(240, 17)
        Me.ChkXYOptAI.TabIndex = 28
        Me.ChkXYOptAI.Text = "H/I/J/K automatická indikace přepočtu (Y/N)"
        Me.ToolTip.SetToolTip(Me.ChkXYOptAI, resources.GetString("ChkXYOptAI.ToolTip"))
        Me.ChkXYOptAI.UseVisualStyleBackColor = True
        '
        'RBXYU
        '
        Me.RBXYU.AutoSize = True
        Me.RBXYU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYU.Location = New System.Drawing.Point(6, 178)
        Me.RBXYU.Name = "RBXYU"
        Me.RBXYU.Size = New System.Drawing.Size(233, 17)
        Me.RBXYU.TabIndex = 27
        Me.RBXYU.Text = "U - souřadnice začátků a konců úseků toků"
        Me.ToolTip.SetToolTip(Me.RBXYU, "<UTOK.SOURX_HS, UTOK.SOURY_HS, UTOK.SOURX_DS, UTOK.SOURY_DS>")
        Me.RBXYU.UseVisualStyleBackColor = True
        '
        'ChkXYOptUT
        '
        Me.ChkXYOptUT.AutoSize = True
        Me.ChkXYOptUT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkXYOptUT.Location = New System.Drawing.Point(301, 178)
        Me.ChkXYOptUT.Name = "ChkXYOptUT"
        Me.ChkXYOptUT.Size = New System.Drawing.Size(273, 17)
        Me.ChkXYOptUT.TabIndex = 26
        Me.ChkXYOptUT.Text = "I/K kompletace záznamů při přepisu vstup. dat (Y/N)"
        Me.ToolTip.SetToolTip(Me.ChkXYOptUT, resources.GetString("ChkXYOptUT.ToolTip"))
        Me.ChkXYOptUT.UseVisualStyleBackColor = True
        '
        'RBXYI
        '
        Me.RBXYI.AutoSize = True
        Me.RBXYI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYI.Location = New System.Drawing.Point(6, 118)
        Me.RBXYI.Name = "RBXYI"
        Me.RBXYI.Size = New System.Drawing.Size(268, 17)
        Me.RBXYI.TabIndex = 25
        Me.RBXYI.Text = "I - polohy z jemné struktury na hrubou, nevyp. profily"
        Me.ToolTip.SetToolTip(Me.RBXYI, "<PRF_JEV.UTOKID_JH, PRF_JEV.CISPOL_JH, PRF_JEV.DIST_JH, PRF_JEV.KOTA_JH, PRF_JEV" &
        ".DBAZDRZ_JH>")
        Me.RBXYI.UseVisualStyleBackColor = True
        '
        'RBXYK
        '
        Me.RBXYK.AutoSize = True
        Me.RBXYK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYK.Location = New System.Drawing.Point(6, 158)
        Me.RBXYK.Name = "RBXYK"
        Me.RBXYK.Size = New System.Drawing.Size(272, 17)
        Me.RBXYK.TabIndex = 24
        Me.RBXYK.Text = "K - polohy z hrubé struktury na jemnou, nevyp. profily"
        Me.ToolTip.SetToolTip(Me.RBXYK, "<PRF_JEV.UTOKID_JH, PRF_JEV.CISPOL_JH, PRF_JEV.DIST_JH, PRF_JEV.KOTA_JH, PRF_JEV" &
        ".DBAZDRZ_JH>")
        Me.RBXYK.UseVisualStyleBackColor = True
        '
        'RBXYJ
        '
        Me.RBXYJ.AutoSize = True
        Me.RBXYJ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYJ.Location = New System.Drawing.Point(6, 138)
        Me.RBXYJ.Name = "RBXYJ"
        Me.RBXYJ.Size = New System.Drawing.Size(278, 17)
        Me.RBXYJ.TabIndex = 23
        Me.RBXYJ.Text = "J - polohy z hrubé struktury na jemnou, všechny profily"
        Me.ToolTip.SetToolTip(Me.RBXYJ, "<PRF_JEV.UTOKID_JH, PRF_JEV.CISPOL_JH, PRF_JEV.DIST_JH, PRF_JEV.KOTA_JH, PRF_JEV" &
        ".DBAZDRZ_JH>")
        Me.RBXYJ.UseVisualStyleBackColor = True
        '
        'RBXYH
        '
        Me.RBXYH.AutoSize = True
        Me.RBXYH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYH.Location = New System.Drawing.Point(6, 98)
        Me.RBXYH.Name = "RBXYH"
        Me.RBXYH.Size = New System.Drawing.Size(281, 17)
        Me.RBXYH.TabIndex = 22
        Me.RBXYH.Text = "H - polohy z jemné struktury na hrubou, všechny profily"
        Me.ToolTip.SetToolTip(Me.RBXYH, "<PRF_JEV.UTOKID_JH, PRF_JEV.CISPOL_JH, PRF_JEV.DIST_JH, PRF_JEV.KOTA_JH, PRF_JEV" &
        ".DBAZDRZ_JH>")
        Me.RBXYH.UseVisualStyleBackColor = True
        '
        'ChkXYOptPR
        '
        Me.ChkXYOptPR.AutoSize = True
        Me.ChkXYOptPR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkXYOptPR.Location = New System.Drawing.Point(301, 139)
        Me.ChkXYOptPR.Name = "ChkXYOptPR"
        Me.ChkXYOptPR.Size = New System.Drawing.Size(217, 17)
        Me.ChkXYOptPR.TabIndex = 21
        Me.ChkXYOptPR.Text = "P/R/H/I/J/K přepsat vstupní data (Y/N)"
        Me.ToolTip.SetToolTip(Me.ChkXYOptPR, resources.GetString("ChkXYOptPR.ToolTip"))
        Me.ChkXYOptPR.UseVisualStyleBackColor = True
        '
        'RBXYR
        '
        Me.RBXYR.AutoSize = True
        Me.RBXYR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYR.Location = New System.Drawing.Point(6, 78)
        Me.RBXYR.Name = "RBXYR"
        Me.RBXYR.Size = New System.Drawing.Size(242, 17)
        Me.RBXYR.TabIndex = 16
        Me.RBXYR.Text = "R - souřadnice z polohy pro nevyplněné profily"
        Me.ToolTip.SetToolTip(Me.RBXYR, "<PRF_JEV.SOURX_XYTOK, PRF_JEV.SOURY_XYTOK>")
        Me.RBXYR.UseVisualStyleBackColor = True
        '
        'RBXYP
        '
        Me.RBXYP.AutoSize = True
        Me.RBXYP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYP.Location = New System.Drawing.Point(6, 58)
        Me.RBXYP.Name = "RBXYP"
        Me.RBXYP.Size = New System.Drawing.Size(226, 17)
        Me.RBXYP.TabIndex = 15
        Me.RBXYP.Text = "P - souřadnice z polohy pro všechny profily"
        Me.ToolTip.SetToolTip(Me.RBXYP, "<PRF_JEV.SOURX_XYTOK, PRF_JEV.SOURY_XYTOK>")
        Me.RBXYP.UseVisualStyleBackColor = True
        '
        'GroupXYOpt
        '
        Me.GroupXYOpt.Controls.Add(Me.RBXYOptH)
        Me.GroupXYOpt.Controls.Add(Me.RBXYOptI)
        Me.GroupXYOpt.Controls.Add(Me.RBXYOptT)
        Me.GroupXYOpt.Controls.Add(Me.RBXYOptN)
        Me.GroupXYOpt.Location = New System.Drawing.Point(301, 21)
        Me.GroupXYOpt.Name = "GroupXYOpt"
        Me.GroupXYOpt.Size = New System.Drawing.Size(271, 103)
        Me.GroupXYOpt.TabIndex = 14
        Me.GroupXYOpt.TabStop = False
        Me.GroupXYOpt.Text = "Rozšířená lokalizace pro Y/F"
        '
        'RBXYOptH
        '
        Me.RBXYOptH.AutoSize = True
        Me.RBXYOptH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYOptH.Location = New System.Drawing.Point(7, 60)
        Me.RBXYOptH.Name = "RBXYOptH"
        Me.RBXYOptH.Size = New System.Drawing.Size(204, 17)
        Me.RBXYOptH.TabIndex = 3
        Me.RBXYOptH.Text = "H - kontrolovat úplnou shodu id HLGP"
        Me.ToolTip.SetToolTip(Me.RBXYOptH, "Identifikátor hlgp zůstane v tabulce PRF_JEV zachováno")
        Me.RBXYOptH.UseVisualStyleBackColor = True
        '
        'RBXYOptI
        '
        Me.RBXYOptI.AutoSize = True
        Me.RBXYOptI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYOptI.Location = New System.Drawing.Point(7, 80)
        Me.RBXYOptI.Name = "RBXYOptI"
        Me.RBXYOptI.Size = New System.Drawing.Size(197, 17)
        Me.RBXYOptI.TabIndex = 2
        Me.RBXYOptI.Text = "I   - kontrolovat úplnou shodu id toku"
        Me.ToolTip.SetToolTip(Me.RBXYOptI, "Identifikátor toku zůstane v tabulce PRF_JEV zachováno")
        Me.RBXYOptI.UseVisualStyleBackColor = True
        '
        'RBXYOptT
        '
        Me.RBXYOptT.AutoSize = True
        Me.RBXYOptT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYOptT.Location = New System.Drawing.Point(7, 40)
        Me.RBXYOptT.Name = "RBXYOptT"
        Me.RBXYOptT.Size = New System.Drawing.Size(206, 17)
        Me.RBXYOptT.TabIndex = 1
        Me.RBXYOptT.Text = "T - kontrolovat shodu části názvu toku"
        Me.ToolTip.SetToolTip(Me.RBXYOptT, "Název toku zůstane v tabulce PRF_JEV zachován")
        Me.RBXYOptT.UseVisualStyleBackColor = True
        '
        'RBXYOptN
        '
        Me.RBXYOptN.AutoSize = True
        Me.RBXYOptN.Checked = True
        Me.RBXYOptN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYOptN.Location = New System.Drawing.Point(7, 20)
        Me.RBXYOptN.Name = "RBXYOptN"
        Me.RBXYOptN.Size = New System.Drawing.Size(195, 17)
        Me.RBXYOptN.TabIndex = 0
        Me.RBXYOptN.TabStop = True
        Me.RBXYOptN.Text = "N - nepoužívat rozšířenou lokalizaci"
        Me.RBXYOptN.UseVisualStyleBackColor = True
        '
        'TxtXYBuffer
        '
        Me.TxtXYBuffer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtXYBuffer.Location = New System.Drawing.Point(470, 212)
        Me.TxtXYBuffer.MaxLength = 6
        Me.TxtXYBuffer.Name = "TxtXYBuffer"
        Me.TxtXYBuffer.Size = New System.Drawing.Size(73, 20)
        Me.TxtXYBuffer.TabIndex = 12
        Me.TxtXYBuffer.Text = "100"
        Me.TxtXYBuffer.WordWrap = False
        '
        'LblXYBuffer
        '
        Me.LblXYBuffer.AutoSize = True
        Me.LblXYBuffer.Location = New System.Drawing.Point(298, 215)
        Me.LblXYBuffer.Name = "LblXYBuffer"
        Me.LblXYBuffer.Size = New System.Drawing.Size(154, 13)
        Me.LblXYBuffer.TabIndex = 13
        Me.LblXYBuffer.Text = "Poloměr bufferu pro Y/F (metry)"
        '
        'RBXYN
        '
        Me.RBXYN.AutoSize = True
        Me.RBXYN.Checked = True
        Me.RBXYN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYN.Location = New System.Drawing.Point(6, 198)
        Me.RBXYN.Name = "RBXYN"
        Me.RBXYN.Size = New System.Drawing.Size(179, 17)
        Me.RBXYN.TabIndex = 11
        Me.RBXYN.TabStop = True
        Me.RBXYN.Text = "N - polohy/souřadnice nepočítat"
        Me.RBXYN.UseVisualStyleBackColor = True
        '
        'RBXYF
        '
        Me.RBXYF.AutoSize = True
        Me.RBXYF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYF.Location = New System.Drawing.Point(6, 39)
        Me.RBXYF.Name = "RBXYF"
        Me.RBXYF.Size = New System.Drawing.Size(272, 17)
        Me.RBXYF.TabIndex = 10
        Me.RBXYF.Text = "F - polohy ze souřadnic pouze pro nevyplněné profily"
        Me.ToolTip.SetToolTip(Me.RBXYF, "<PRF_JEV.UTOK_ID, PRF_JEV.CISPOL, PRF_JEV.TOK_ID, PRF_JEV.NAZ_TOK, PRF_JEV.HLGP" &
        "_ID>")
        Me.RBXYF.UseVisualStyleBackColor = True
        '
        'RBXYY
        '
        Me.RBXYY.AutoSize = True
        Me.RBXYY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBXYY.Location = New System.Drawing.Point(6, 19)
        Me.RBXYY.Name = "RBXYY"
        Me.RBXYY.Size = New System.Drawing.Size(226, 17)
        Me.RBXYY.TabIndex = 9
        Me.RBXYY.Text = "Y - polohy ze souřadnic pro všechny profily"
        Me.ToolTip.SetToolTip(Me.RBXYY, "<PRF_JEV.UTOK_ID, PRF_JEV.CISPOL, PRF_JEV.TOK_ID, PRF_JEV.NAZ_TOK, PRF_JEV.HLGP" &
        "_ID>")
        Me.RBXYY.UseVisualStyleBackColor = True
        '
        'ChkPorRes
        '
        Me.ChkPorRes.AutoSize = True
        Me.ChkPorRes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkPorRes.Location = New System.Drawing.Point(611, 648)
        Me.ChkPorRes.Name = "ChkPorRes"
        Me.ChkPorRes.Size = New System.Drawing.Size(257, 17)
        Me.ChkPorRes.TabIndex = 14
        Me.ChkPorRes.Text = "Pořadí profilů pro vodohospodářské řešení (Y/N)"
        Me.ToolTip.SetToolTip(Me.ChkPorRes, "<PRF_JEV.POR_RES>")
        Me.ChkPorRes.UseVisualStyleBackColor = True
        '
        'RBKmR
        '
        Me.RBKmR.AutoSize = True
        Me.RBKmR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKmR.Location = New System.Drawing.Point(7, 60)
        Me.RBKmR.Name = "RBKmR"
        Me.RBKmR.Size = New System.Drawing.Size(260, 17)
        Me.RBKmR.TabIndex = 6
        Me.RBKmR.Text = "R - poloha na úseku z říčního km, všechny profily"
        Me.ToolTip.SetToolTip(Me.RBKmR, " <PRF_JEV.UTOK_ID, PRF_JEV.CISPOL>")
        Me.RBKmR.UseVisualStyleBackColor = True
        '
        'RBKmY
        '
        Me.RBKmY.AutoSize = True
        Me.RBKmY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKmY.Location = New System.Drawing.Point(7, 20)
        Me.RBKmY.Name = "RBKmY"
        Me.RBKmY.Size = New System.Drawing.Size(246, 17)
        Me.RBKmY.TabIndex = 8
        Me.RBKmY.Text = "Y - říční km z polohy na úseku, všechny profily"
        Me.ToolTip.SetToolTip(Me.RBKmY, " <PRF_JEV.TOK_ID, PRF_JEV.RICKM>")
        Me.RBKmY.UseVisualStyleBackColor = True
        '
        'ChkPrfRel
        '
        Me.ChkPrfRel.AutoSize = True
        Me.ChkPrfRel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkPrfRel.Location = New System.Drawing.Point(611, 668)
        Me.ChkPrfRel.Name = "ChkPrfRel"
        Me.ChkPrfRel.Size = New System.Drawing.Size(176, 17)
        Me.ChkPrfRel.TabIndex = 22
        Me.ChkPrfRel.Text = "Sestavit relace mezi profily (Y/N)"
        Me.ToolTip.SetToolTip(Me.ChkPrfRel, "<PRFJEV_REL, PRF_JEV.PRFVS_ID, PRF_JEV.PRFJEVN_ID, PRF_JEV.PRFVSN_ID, PRF_JEV.NA" &
        "DRN_ID, PRF_JEV.POC_NAD>")
        Me.ChkPrfRel.UseVisualStyleBackColor = True
        '
        'RBKm2Y
        '
        Me.RBKm2Y.AutoSize = True
        Me.RBKm2Y.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKm2Y.Location = New System.Drawing.Point(7, 20)
        Me.RBKm2Y.Name = "RBKm2Y"
        Me.RBKm2Y.Size = New System.Drawing.Size(198, 17)
        Me.RBKm2Y.TabIndex = 6
        Me.RBKm2Y.Text = "Y - počítat pro všechny profily/úseky"
        Me.ToolTip.SetToolTip(Me.RBKm2Y, "<PRF_JEV.PLO_HLGPX, PRF_JEV.DLK_UTOKX, UTOK.PLO_HLGPX, UTOK.DLK_UTOKX>")
        Me.RBKm2Y.UseVisualStyleBackColor = True
        '
        'RBKm2F
        '
        Me.RBKm2F.AutoSize = True
        Me.RBKm2F.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKm2F.Location = New System.Drawing.Point(7, 40)
        Me.RBKm2F.Name = "RBKm2F"
        Me.RBKm2F.Size = New System.Drawing.Size(174, 17)
        Me.RBKm2F.TabIndex = 7
        Me.RBKm2F.Text = "F - doplnit jen nevyplněné údaje"
        Me.ToolTip.SetToolTip(Me.RBKm2F, "<PRF_JEV.PLO_HLGPX, PRF_JEV.DLK_UTOKX, UTOK.PLO_HLGPX, UTOK.DLK_UTOKX>")
        Me.RBKm2F.UseVisualStyleBackColor = True
        '
        'RBQF
        '
        Me.RBQF.AutoSize = True
        Me.RBQF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBQF.Location = New System.Drawing.Point(7, 39)
        Me.RBQF.Name = "RBQF"
        Me.RBQF.Size = New System.Drawing.Size(262, 17)
        Me.RBQF.TabIndex = 7
        Me.RBQF.Text = "F - doplňující výpočet (vč. ost. profilů s část. údaji)"
        Me.ToolTip.SetToolTip(Me.RBQF, "<PRF_JEV.PRFQM_ID, PRF_JEV.KF_ANLG, PRF_JEV.PRFQMP_Z>")
        Me.RBQF.UseVisualStyleBackColor = True
        '
        'RBQY
        '
        Me.RBQY.AutoSize = True
        Me.RBQY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBQY.Location = New System.Drawing.Point(7, 20)
        Me.RBQY.Name = "RBQY"
        Me.RBQY.Size = New System.Drawing.Size(260, 17)
        Me.RBQY.TabIndex = 6
        Me.RBQY.Text = "Y - úplný výpočet (jen profily qm a profily soustavy)"
        Me.ToolTip.SetToolTip(Me.RBQY, "<PRF_JEV.PRFQM_ID, PRF_JEV.KF_ANLG, PRF_JEV.PRFQMP_Z>")
        Me.RBQY.UseVisualStyleBackColor = True
        '
        'RBPrfTrimQ
        '
        Me.RBPrfTrimQ.AutoSize = True
        Me.RBPrfTrimQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBPrfTrimQ.Location = New System.Drawing.Point(7, 40)
        Me.RBPrfTrimQ.Name = "RBPrfTrimQ"
        Me.RBPrfTrimQ.Size = New System.Drawing.Size(205, 17)
        Me.RBPrfTrimQ.TabIndex = 7
        Me.RBPrfTrimQ.Text = "Q - s kontrolou profilů průtokových řad"
        Me.ToolTip.SetToolTip(Me.RBPrfTrimQ, "Odstranění záznamů")
        Me.RBPrfTrimQ.UseVisualStyleBackColor = True
        '
        'RBPrfTrimY
        '
        Me.RBPrfTrimY.AutoSize = True
        Me.RBPrfTrimY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBPrfTrimY.Location = New System.Drawing.Point(7, 20)
        Me.RBPrfTrimY.Name = "RBPrfTrimY"
        Me.RBPrfTrimY.Size = New System.Drawing.Size(211, 17)
        Me.RBPrfTrimY.TabIndex = 6
        Me.RBPrfTrimY.Text = "Y - odstranit všechny profily mimo oblast"
        Me.ToolTip.SetToolTip(Me.RBPrfTrimY, "Odstranění záznamů")
        Me.RBPrfTrimY.UseVisualStyleBackColor = True
        '
        'ChkVymezUz
        '
        Me.ChkVymezUz.AutoSize = True
        Me.ChkVymezUz.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChkVymezUz.Location = New System.Drawing.Point(611, 688)
        Me.ChkVymezUz.Name = "ChkVymezUz"
        Me.ChkVymezUz.Size = New System.Drawing.Size(225, 17)
        Me.ChkVymezUz.TabIndex = 27
        Me.ChkVymezUz.Text = "Definice míst pro vymezování území (Y/N)"
        Me.ToolTip.SetToolTip(Me.ChkVymezUz, "<VYMEZ_UZ>")
        Me.ChkVymezUz.UseVisualStyleBackColor = True
        '
        'RBQKQ
        '
        Me.RBQKQ.AutoSize = True
        Me.RBQKQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBQKQ.Location = New System.Drawing.Point(6, 38)
        Me.RBQKQ.Name = "RBQKQ"
        Me.RBQKQ.Size = New System.Drawing.Size(229, 17)
        Me.RBQKQ.TabIndex = 1
        Me.RBQKQ.Text = "Q - podle hodnot dlouhodobých průtoků Qa"
        Me.ToolTip.SetToolTip(Me.RBQKQ, "Koeficient analogie bude vypočten jako poměr hodnot Qa mezi profily")
        Me.RBQKQ.UseVisualStyleBackColor = True
        '
        'RBQKP
        '
        Me.RBQKP.AutoSize = True
        Me.RBQKP.Checked = True
        Me.RBQKP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBQKP.Location = New System.Drawing.Point(6, 19)
        Me.RBQKP.Name = "RBQKP"
        Me.RBQKP.Size = New System.Drawing.Size(218, 17)
        Me.RBQKP.TabIndex = 0
        Me.RBQKP.TabStop = True
        Me.RBQKP.Text = "P - podle poměru ploch povodí k profilům"
        Me.ToolTip.SetToolTip(Me.RBQKP, "Koeficient analogie bude vypočten jako poměr ploch povodí mezi profily")
        Me.RBQKP.UseVisualStyleBackColor = True
        '
        'RBQZA
        '
        Me.RBQZA.AutoSize = True
        Me.RBQZA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBQZA.Location = New System.Drawing.Point(6, 38)
        Me.RBQZA.Name = "RBQZA"
        Me.RBQZA.Size = New System.Drawing.Size(223, 17)
        Me.RBQZA.TabIndex = 1
        Me.RBQZA.Text = "A - absolutní hodnoty koeficientu analogie"
        Me.ToolTip.SetToolTip(Me.RBQZA, "Bude vybrán profil s průtokovou řadou s absolutně nejbližším koeficientem analogi" &
        "e")
        Me.RBQZA.UseVisualStyleBackColor = True
        '
        'RBQZR
        '
        Me.RBQZR.AutoSize = True
        Me.RBQZR.Checked = True
        Me.RBQZR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBQZR.Location = New System.Drawing.Point(6, 19)
        Me.RBQZR.Name = "RBQZR"
        Me.RBQZR.Size = New System.Drawing.Size(218, 17)
        Me.RBQZR.TabIndex = 0
        Me.RBQZR.TabStop = True
        Me.RBQZR.Text = "R - relativní hodnoty koeficientu analogie"
        Me.ToolTip.SetToolTip(Me.RBQZR, "Bude vybrán profil s průtokovou řadou s relativně nejbližším koeficientem analogi" &
        "e")
        Me.RBQZR.UseVisualStyleBackColor = True
        '
        'RBQZX
        '
        Me.RBQZX.AutoSize = True
        Me.RBQZX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBQZX.Location = New System.Drawing.Point(6, 57)
        Me.RBQZX.Name = "RBQZX"
        Me.RBQZX.Size = New System.Drawing.Size(210, 17)
        Me.RBQZX.TabIndex = 2
        Me.RBQZX.Text = "X - absolutní hodnoty ploch povodí/Qa"
        Me.ToolTip.SetToolTip(Me.RBQZX, "Bude vybrán profil s průtokovou řadou s nejnižším absolutním rozdílem plochy povo" &
        "dí/hodnoty Qa")
        Me.RBQZX.UseVisualStyleBackColor = True
        '
        'RBUtokJHAD
        '
        Me.RBUtokJHAD.AutoSize = True
        Me.RBUtokJHAD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBUtokJHAD.Location = New System.Drawing.Point(7, 80)
        Me.RBUtokJHAD.Name = "RBUtokJHAD"
        Me.RBUtokJHAD.Size = New System.Drawing.Size(219, 17)
        Me.RBUtokJHAD.TabIndex = 7
        Me.RBUtokJHAD.Text = "AD - alternativní tabulka úseků, doplnění"
        Me.ToolTip.SetToolTip(Me.RBUtokJHAD, "<UTOK_JH.EX_JH>")
        Me.RBUtokJHAD.UseVisualStyleBackColor = True
        '
        'RBUtokJHYY
        '
        Me.RBUtokJHYY.AutoSize = True
        Me.RBUtokJHYY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBUtokJHYY.Location = New System.Drawing.Point(7, 20)
        Me.RBUtokJHYY.Name = "RBUtokJHYY"
        Me.RBUtokJHYY.Size = New System.Drawing.Size(230, 17)
        Me.RBUtokJHYY.TabIndex = 6
        Me.RBUtokJHYY.Text = "YY - základní tabulka úseků, úplný výpočet"
        Me.ToolTip.SetToolTip(Me.RBUtokJHYY, "<UTOK.EX_JH>")
        Me.RBUtokJHYY.UseVisualStyleBackColor = True
        '
        'RBUtokJHYD
        '
        Me.RBUtokJHYD.AutoSize = True
        Me.RBUtokJHYD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBUtokJHYD.Location = New System.Drawing.Point(7, 40)
        Me.RBUtokJHYD.Name = "RBUtokJHYD"
        Me.RBUtokJHYD.Size = New System.Drawing.Size(207, 17)
        Me.RBUtokJHYD.TabIndex = 8
        Me.RBUtokJHYD.Text = "YD - základní tabulka úseků, doplnění"
        Me.ToolTip.SetToolTip(Me.RBUtokJHYD, "<UTOK.EX_JH>")
        Me.RBUtokJHYD.UseVisualStyleBackColor = True
        '
        'RBUtokJHAY
        '
        Me.RBUtokJHAY.AutoSize = True
        Me.RBUtokJHAY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBUtokJHAY.Location = New System.Drawing.Point(7, 60)
        Me.RBUtokJHAY.Name = "RBUtokJHAY"
        Me.RBUtokJHAY.Size = New System.Drawing.Size(242, 17)
        Me.RBUtokJHAY.TabIndex = 9
        Me.RBUtokJHAY.Text = "AY - alternativní tabulka úseků, úplný výpočet"
        Me.ToolTip.SetToolTip(Me.RBUtokJHAY, "<UTOK.EX_JH>")
        Me.RBUtokJHAY.UseVisualStyleBackColor = True
        '
        'RBUtokTokU
        '
        Me.RBUtokTokU.AutoSize = True
        Me.RBUtokTokU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBUtokTokU.Location = New System.Drawing.Point(7, 40)
        Me.RBUtokTokU.Name = "RBUtokTokU"
        Me.RBUtokTokU.Size = New System.Drawing.Size(247, 17)
        Me.RBUtokTokU.TabIndex = 7
        Me.RBUtokTokU.Text = "U - vygenerovat úseky toků z toků/km soutoků"
        Me.ToolTip.SetToolTip(Me.RBUtokTokU, "<UTOK>")
        Me.RBUtokTokU.UseVisualStyleBackColor = True
        '
        'RBUtokTokY
        '
        Me.RBUtokTokY.AutoSize = True
        Me.RBUtokTokY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBUtokTokY.Location = New System.Drawing.Point(7, 20)
        Me.RBUtokTokY.Name = "RBUtokTokY"
        Me.RBUtokTokY.Size = New System.Drawing.Size(240, 17)
        Me.RBUtokTokY.TabIndex = 6
        Me.RBUtokTokY.Text = "Y - vygenerovat hrubé úseky toků z jemné str."
        Me.ToolTip.SetToolTip(Me.RBUtokTokY, "<UTOK>")
        Me.RBUtokTokY.UseVisualStyleBackColor = True
        '
        'RBUtokTokT
        '
        Me.RBUtokTokT.AutoSize = True
        Me.RBUtokTokT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBUtokTokT.Location = New System.Drawing.Point(7, 60)
        Me.RBUtokTokT.Name = "RBUtokTokT"
        Me.RBUtokTokT.Size = New System.Drawing.Size(246, 17)
        Me.RBUtokTokT.TabIndex = 8
        Me.RBUtokTokT.Text = "T - vygenerovat toky/km soutoků z úseků toků"
        Me.ToolTip.SetToolTip(Me.RBUtokTokT, "<TOK>")
        Me.RBUtokTokT.UseVisualStyleBackColor = True
        '
        'RBPrfKotaF
        '
        Me.RBPrfKotaF.AutoSize = True
        Me.RBPrfKotaF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBPrfKotaF.Location = New System.Drawing.Point(7, 40)
        Me.RBPrfKotaF.Name = "RBPrfKotaF"
        Me.RBPrfKotaF.Size = New System.Drawing.Size(205, 17)
        Me.RBPrfKotaF.TabIndex = 7
        Me.RBPrfKotaF.Text = "F - doplnit jen nevyplněné údaje profilů"
        Me.ToolTip.SetToolTip(Me.RBPrfKotaF, "<PRF_JEV.KOTA>")
        Me.RBPrfKotaF.UseVisualStyleBackColor = True
        '
        'RBPrfKotaY
        '
        Me.RBPrfKotaY.AutoSize = True
        Me.RBPrfKotaY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBPrfKotaY.Location = New System.Drawing.Point(7, 20)
        Me.RBPrfKotaY.Name = "RBPrfKotaY"
        Me.RBPrfKotaY.Size = New System.Drawing.Size(176, 17)
        Me.RBPrfKotaY.TabIndex = 6
        Me.RBPrfKotaY.Text = "Y - vypočítat pro všechny profily"
        Me.ToolTip.SetToolTip(Me.RBPrfKotaY, "<PRF_JEV.KOTA>")
        Me.RBPrfKotaY.UseVisualStyleBackColor = True
        '
        'RBPrfKotaU
        '
        Me.RBPrfKotaU.AutoSize = True
        Me.RBPrfKotaU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBPrfKotaU.Location = New System.Drawing.Point(7, 60)
        Me.RBPrfKotaU.Name = "RBPrfKotaU"
        Me.RBPrfKotaU.Size = New System.Drawing.Size(257, 17)
        Me.RBPrfKotaU.TabIndex = 8
        Me.RBPrfKotaU.Text = "U - vypočítat pro všechny úseky toků, vč. sklonů"
        Me.ToolTip.SetToolTip(Me.RBPrfKotaU, "<UTOK.KOTA_DS, UTOK.KOTA_HS, UTOK.SKL_UTOK>")
        Me.RBPrfKotaU.UseVisualStyleBackColor = True
        '
        'RBKmF
        '
        Me.RBKmF.AutoSize = True
        Me.RBKmF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKmF.Location = New System.Drawing.Point(7, 40)
        Me.RBKmF.Name = "RBKmF"
        Me.RBKmF.Size = New System.Drawing.Size(260, 17)
        Me.RBKmF.TabIndex = 10
        Me.RBKmF.Text = "F - říční km z polohy na úseku, nevyplněné profily"
        Me.ToolTip.SetToolTip(Me.RBKmF, " <PRF_JEV.TOK_ID, PRF_JEV.RICKM>")
        Me.RBKmF.UseVisualStyleBackColor = True
        '
        'RBKmS
        '
        Me.RBKmS.AutoSize = True
        Me.RBKmS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKmS.Location = New System.Drawing.Point(7, 80)
        Me.RBKmS.Name = "RBKmS"
        Me.RBKmS.Size = New System.Drawing.Size(251, 17)
        Me.RBKmS.TabIndex = 11
        Me.RBKmS.Text = "S - poloha na úseku z říčního km, nevyp. profily"
        Me.ToolTip.SetToolTip(Me.RBKmS, " <PRF_JEV.UTOK_ID, PRF_JEV.CISPOL>")
        Me.RBKmS.UseVisualStyleBackColor = True
        '
        'RBStKmF
        '
        Me.RBStKmF.AutoSize = True
        Me.RBStKmF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBStKmF.Location = New System.Drawing.Point(7, 40)
        Me.RBStKmF.Name = "RBStKmF"
        Me.RBStKmF.Size = New System.Drawing.Size(271, 17)
        Me.RBStKmF.TabIndex = 7
        Me.RBStKmF.Text = "F - zachovat km dolního styčníku posledního úseku"
        Me.ToolTip.SetToolTip(Me.RBStKmF, "<UTOK.RICKM_HS, UTOK.RICKM_DS>")
        Me.RBStKmF.UseVisualStyleBackColor = True
        '
        'RBStKmY
        '
        Me.RBStKmY.AutoSize = True
        Me.RBStKmY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBStKmY.Location = New System.Drawing.Point(7, 20)
        Me.RBStKmY.Name = "RBStKmY"
        Me.RBStKmY.Size = New System.Drawing.Size(222, 17)
        Me.RBStKmY.TabIndex = 6
        Me.RBStKmY.Text = "Y - přepočítat a přepsat všechny hodnoty"
        Me.ToolTip.SetToolTip(Me.RBStKmY, "<UTOK.RICKM_HS, UTOK.RICKM_DS>")
        Me.RBStKmY.UseVisualStyleBackColor = True
        '
        'RBQU
        '
        Me.RBQU.AutoSize = True
        Me.RBQU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBQU.Location = New System.Drawing.Point(7, 58)
        Me.RBQU.Name = "RBQU"
        Me.RBQU.Size = New System.Drawing.Size(180, 17)
        Me.RBQU.TabIndex = 17
        Me.RBQU.Text = "U - úplný výpočet pro úseky toků"
        Me.ToolTip.SetToolTip(Me.RBQU, "<UTOK.PRFQM_ID, UTOK.KF_ANLG, UTOK.UTOKQMPR_Z>")
        Me.RBQU.UseVisualStyleBackColor = True
        '
        'RBQV
        '
        Me.RBQV.AutoSize = True
        Me.RBQV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBQV.Location = New System.Drawing.Point(7, 78)
        Me.RBQV.Name = "RBQV"
        Me.RBQV.Size = New System.Drawing.Size(202, 17)
        Me.RBQV.TabIndex = 17
        Me.RBQV.Text = "V - doplňující výpočet pro úseky toků"
        Me.ToolTip.SetToolTip(Me.RBQV, "<UTOK.PRFQM_ID, UTOK.KF_ANLG, UTOK.UTOKQMPR_Z>")
        Me.RBQV.UseVisualStyleBackColor = True
        '
        'RBKm2X
        '
        Me.RBKm2X.AutoSize = True
        Me.RBKm2X.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKm2X.Location = New System.Drawing.Point(7, 59)
        Me.RBKm2X.Name = "RBKm2X"
        Me.RBKm2X.Size = New System.Drawing.Size(252, 17)
        Me.RBKm2X.TabIndex = 8
        Me.RBKm2X.Text = "X - pro všechny p./ú. kromě počátečních úseků"
        Me.ToolTip.SetToolTip(Me.RBKm2X, "<PRF_JEV.PLO_HLGPX, PRF_JEV.DLK_UTOKX, UTOK.PLO_HLGPX, UTOK.DLK_UTOKX>")
        Me.RBKm2X.UseVisualStyleBackColor = True
        '
        'RBQQ
        '
        Me.RBQQ.AutoSize = True
        Me.RBQQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBQQ.Location = New System.Drawing.Point(7, 97)
        Me.RBQQ.Name = "RBQQ"
        Me.RBQQ.Size = New System.Drawing.Size(257, 17)
        Me.RBQQ.TabIndex = 18
        Me.RBQQ.Text = "Q - převést přiřazení do formátu průtokových řad"
        Me.ToolTip.SetToolTip(Me.RBQQ, "<PRF_JEV.PRFQM_ID, PRF_JEV.KF_ANLG, PRF_JEV.PRFQMP_Z, RADA_QM>")
        Me.RBQQ.UseVisualStyleBackColor = True
        '
        'RBKmN
        '
        Me.RBKmN.AutoSize = True
        Me.RBKmN.Checked = True
        Me.RBKmN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKmN.Location = New System.Drawing.Point(7, 100)
        Me.RBKmN.Name = "RBKmN"
        Me.RBKmN.Size = New System.Drawing.Size(87, 17)
        Me.RBKmN.TabIndex = 9
        Me.RBKmN.TabStop = True
        Me.RBKmN.Text = "N - nepočítat"
        Me.RBKmN.UseVisualStyleBackColor = True
        '
        'TxtData
        '
        Me.TxtData.BackColor = System.Drawing.SystemColors.Window
        Me.TxtData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtData.Location = New System.Drawing.Point(9, 738)
        Me.TxtData.Name = "TxtData"
        Me.TxtData.ReadOnly = True
        Me.TxtData.Size = New System.Drawing.Size(882, 20)
        Me.TxtData.TabIndex = 16
        '
        'LblData
        '
        Me.LblData.AutoSize = True
        Me.LblData.Location = New System.Drawing.Point(9, 722)
        Me.LblData.Name = "LblData"
        Me.LblData.Size = New System.Drawing.Size(70, 13)
        Me.LblData.TabIndex = 18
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
        Me.MenuL.Location = New System.Drawing.Point(9, 768)
        Me.MenuL.Name = "MenuL"
        Me.MenuL.Padding = New System.Windows.Forms.Padding(0)
        Me.MenuL.Size = New System.Drawing.Size(882, 19)
        Me.MenuL.TabIndex = 20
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
        'GroupKm
        '
        Me.GroupKm.Controls.Add(Me.RBKmS)
        Me.GroupKm.Controls.Add(Me.RBKmF)
        Me.GroupKm.Controls.Add(Me.RBKmN)
        Me.GroupKm.Controls.Add(Me.RBKmR)
        Me.GroupKm.Controls.Add(Me.RBKmY)
        Me.GroupKm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupKm.Location = New System.Drawing.Point(310, 40)
        Me.GroupKm.Name = "GroupKm"
        Me.GroupKm.Size = New System.Drawing.Size(280, 122)
        Me.GroupKm.TabIndex = 21
        Me.GroupKm.TabStop = False
        Me.GroupKm.Text = "Převod polohy profilů na říční km"
        '
        'GroupKm2
        '
        Me.GroupKm2.Controls.Add(Me.RBKm2X)
        Me.GroupKm2.Controls.Add(Me.RBKm2F)
        Me.GroupKm2.Controls.Add(Me.RBKm2Y)
        Me.GroupKm2.Controls.Add(Me.RBKm2N)
        Me.GroupKm2.Location = New System.Drawing.Point(611, 40)
        Me.GroupKm2.Name = "GroupKm2"
        Me.GroupKm2.Size = New System.Drawing.Size(280, 107)
        Me.GroupKm2.TabIndex = 24
        Me.GroupKm2.TabStop = False
        Me.GroupKm2.Text = "Celkové plochy povodí a délky toků"
        '
        'RBKm2N
        '
        Me.RBKm2N.AutoSize = True
        Me.RBKm2N.Checked = True
        Me.RBKm2N.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBKm2N.Location = New System.Drawing.Point(7, 79)
        Me.RBKm2N.Name = "RBKm2N"
        Me.RBKm2N.Size = New System.Drawing.Size(87, 17)
        Me.RBKm2N.TabIndex = 5
        Me.RBKm2N.TabStop = True
        Me.RBKm2N.Text = "N - nepočítat"
        Me.RBKm2N.UseVisualStyleBackColor = True
        '
        'GroupQ
        '
        Me.GroupQ.Controls.Add(Me.RBQQ)
        Me.GroupQ.Controls.Add(Me.RBQV)
        Me.GroupQ.Controls.Add(Me.RBQU)
        Me.GroupQ.Controls.Add(Me.GroupQOpt2)
        Me.GroupQ.Controls.Add(Me.GroupQOpt1)
        Me.GroupQ.Controls.Add(Me.RBQF)
        Me.GroupQ.Controls.Add(Me.RBQY)
        Me.GroupQ.Controls.Add(Me.RBQN)
        Me.GroupQ.Location = New System.Drawing.Point(9, 513)
        Me.GroupQ.Name = "GroupQ"
        Me.GroupQ.Size = New System.Drawing.Size(581, 187)
        Me.GroupQ.TabIndex = 25
        Me.GroupQ.TabStop = False
        Me.GroupQ.Text = "Přiřazení průtokových řad k profilům nebo úsekům toků"
        '
        'GroupQOpt2
        '
        Me.GroupQOpt2.Controls.Add(Me.RBQZX)
        Me.GroupQOpt2.Controls.Add(Me.RBQZA)
        Me.GroupQOpt2.Controls.Add(Me.RBQZR)
        Me.GroupQOpt2.Location = New System.Drawing.Point(301, 86)
        Me.GroupQOpt2.Name = "GroupQOpt2"
        Me.GroupQOpt2.Size = New System.Drawing.Size(271, 84)
        Me.GroupQOpt2.TabIndex = 16
        Me.GroupQOpt2.TabStop = False
        Me.GroupQOpt2.Text = "Způsob přiřazení profilů"
        '
        'GroupQOpt1
        '
        Me.GroupQOpt1.Controls.Add(Me.RBQKQ)
        Me.GroupQOpt1.Controls.Add(Me.RBQKP)
        Me.GroupQOpt1.Location = New System.Drawing.Point(301, 20)
        Me.GroupQOpt1.Name = "GroupQOpt1"
        Me.GroupQOpt1.Size = New System.Drawing.Size(271, 60)
        Me.GroupQOpt1.TabIndex = 15
        Me.GroupQOpt1.TabStop = False
        Me.GroupQOpt1.Text = "Výpočet koeficientu analogie"
        '
        'RBQN
        '
        Me.RBQN.AutoSize = True
        Me.RBQN.Checked = True
        Me.RBQN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBQN.Location = New System.Drawing.Point(7, 116)
        Me.RBQN.Name = "RBQN"
        Me.RBQN.Size = New System.Drawing.Size(87, 17)
        Me.RBQN.TabIndex = 5
        Me.RBQN.TabStop = True
        Me.RBQN.Text = "N - nepočítat"
        Me.RBQN.UseVisualStyleBackColor = True
        '
        'GroupPrfTrim
        '
        Me.GroupPrfTrim.Controls.Add(Me.RBPrfTrimQ)
        Me.GroupPrfTrim.Controls.Add(Me.RBPrfTrimY)
        Me.GroupPrfTrim.Controls.Add(Me.RBPrfTrimN)
        Me.GroupPrfTrim.Location = New System.Drawing.Point(310, 168)
        Me.GroupPrfTrim.Name = "GroupPrfTrim"
        Me.GroupPrfTrim.Size = New System.Drawing.Size(280, 83)
        Me.GroupPrfTrim.TabIndex = 26
        Me.GroupPrfTrim.TabStop = False
        Me.GroupPrfTrim.Text = "Odstranění profilů mimo zájmovou oblast"
        '
        'RBPrfTrimN
        '
        Me.RBPrfTrimN.AutoSize = True
        Me.RBPrfTrimN.Checked = True
        Me.RBPrfTrimN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBPrfTrimN.Location = New System.Drawing.Point(7, 60)
        Me.RBPrfTrimN.Name = "RBPrfTrimN"
        Me.RBPrfTrimN.Size = New System.Drawing.Size(109, 17)
        Me.RBPrfTrimN.TabIndex = 5
        Me.RBPrfTrimN.TabStop = True
        Me.RBPrfTrimN.Text = "N - neodstraňovat"
        Me.RBPrfTrimN.UseVisualStyleBackColor = True
        '
        'LblHead
        '
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = My.Resources.Resources.stripe
        Me.LblHead.Location = New System.Drawing.Point(9, 9)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblHead.Size = New System.Drawing.Size(882, 19)
        Me.LblHead.TabIndex = 35
        Me.LblHead.Text = "VSTOOLS.PRGAGREG - Volba parametrů výpočtu"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupUtokJH
        '
        Me.GroupUtokJH.Controls.Add(Me.RBUtokJHAY)
        Me.GroupUtokJH.Controls.Add(Me.RBUtokJHYD)
        Me.GroupUtokJH.Controls.Add(Me.RBUtokJHAD)
        Me.GroupUtokJH.Controls.Add(Me.RBUtokJHYY)
        Me.GroupUtokJH.Controls.Add(Me.RBUtokJHN)
        Me.GroupUtokJH.Location = New System.Drawing.Point(611, 153)
        Me.GroupUtokJH.Name = "GroupUtokJH"
        Me.GroupUtokJH.Size = New System.Drawing.Size(280, 122)
        Me.GroupUtokJH.TabIndex = 25
        Me.GroupUtokJH.TabStop = False
        Me.GroupUtokJH.Text = "Určení příznaků ex. hr. úseku v jemné str. toků"
        '
        'RBUtokJHN
        '
        Me.RBUtokJHN.AutoSize = True
        Me.RBUtokJHN.Checked = True
        Me.RBUtokJHN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBUtokJHN.Location = New System.Drawing.Point(7, 100)
        Me.RBUtokJHN.Name = "RBUtokJHN"
        Me.RBUtokJHN.Size = New System.Drawing.Size(87, 17)
        Me.RBUtokJHN.TabIndex = 5
        Me.RBUtokJHN.TabStop = True
        Me.RBUtokJHN.Text = "N - nepočítat"
        Me.RBUtokJHN.UseVisualStyleBackColor = True
        '
        'GroupUtokTok
        '
        Me.GroupUtokTok.Controls.Add(Me.RBUtokTokT)
        Me.GroupUtokTok.Controls.Add(Me.RBUtokTokU)
        Me.GroupUtokTok.Controls.Add(Me.RBUtokTokY)
        Me.GroupUtokTok.Controls.Add(Me.RBUtokTokN)
        Me.GroupUtokTok.Location = New System.Drawing.Point(611, 283)
        Me.GroupUtokTok.Name = "GroupUtokTok"
        Me.GroupUtokTok.Size = New System.Drawing.Size(280, 101)
        Me.GroupUtokTok.TabIndex = 25
        Me.GroupUtokTok.TabStop = False
        Me.GroupUtokTok.Text = "Převod struktury toků"
        '
        'RBUtokTokN
        '
        Me.RBUtokTokN.AutoSize = True
        Me.RBUtokTokN.Checked = True
        Me.RBUtokTokN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBUtokTokN.Location = New System.Drawing.Point(7, 80)
        Me.RBUtokTokN.Name = "RBUtokTokN"
        Me.RBUtokTokN.Size = New System.Drawing.Size(87, 17)
        Me.RBUtokTokN.TabIndex = 5
        Me.RBUtokTokN.TabStop = True
        Me.RBUtokTokN.Text = "N - nepočítat"
        Me.RBUtokTokN.UseVisualStyleBackColor = True
        '
        'GroupPrfKota
        '
        Me.GroupPrfKota.Controls.Add(Me.RBPrfKotaU)
        Me.GroupPrfKota.Controls.Add(Me.RBPrfKotaF)
        Me.GroupPrfKota.Controls.Add(Me.RBPrfKotaY)
        Me.GroupPrfKota.Controls.Add(Me.RBPrfKotaN)
        Me.GroupPrfKota.Location = New System.Drawing.Point(611, 393)
        Me.GroupPrfKota.Name = "GroupPrfKota"
        Me.GroupPrfKota.Size = New System.Drawing.Size(280, 111)
        Me.GroupPrfKota.TabIndex = 27
        Me.GroupPrfKota.TabStop = False
        Me.GroupPrfKota.Text = "Výpočet nadmořské výšky profilů nebo úseků toků"
        '
        'RBPrfKotaN
        '
        Me.RBPrfKotaN.AutoSize = True
        Me.RBPrfKotaN.Checked = True
        Me.RBPrfKotaN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBPrfKotaN.Location = New System.Drawing.Point(7, 80)
        Me.RBPrfKotaN.Name = "RBPrfKotaN"
        Me.RBPrfKotaN.Size = New System.Drawing.Size(87, 17)
        Me.RBPrfKotaN.TabIndex = 5
        Me.RBPrfKotaN.TabStop = True
        Me.RBPrfKotaN.Text = "N - nepočítat"
        Me.RBPrfKotaN.UseVisualStyleBackColor = True
        '
        'GroupStKm
        '
        Me.GroupStKm.Controls.Add(Me.RBStKmF)
        Me.GroupStKm.Controls.Add(Me.RBStKmY)
        Me.GroupStKm.Controls.Add(Me.RBStKmN)
        Me.GroupStKm.Location = New System.Drawing.Point(611, 513)
        Me.GroupStKm.Name = "GroupStKm"
        Me.GroupStKm.Size = New System.Drawing.Size(280, 83)
        Me.GroupStKm.TabIndex = 36
        Me.GroupStKm.TabStop = False
        Me.GroupStKm.Text = "Výpočet km polohy styčníků úseků toků"
        '
        'RBStKmN
        '
        Me.RBStKmN.AutoSize = True
        Me.RBStKmN.Checked = True
        Me.RBStKmN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RBStKmN.Location = New System.Drawing.Point(7, 60)
        Me.RBStKmN.Name = "RBStKmN"
        Me.RBStKmN.Size = New System.Drawing.Size(87, 17)
        Me.RBStKmN.TabIndex = 5
        Me.RBStKmN.TabStop = True
        Me.RBStKmN.Text = "N - nepočítat"
        Me.RBStKmN.UseVisualStyleBackColor = True
        '
        'FrmParams
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(900, 800)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupStKm)
        Me.Controls.Add(Me.GroupPrfKota)
        Me.Controls.Add(Me.GroupUtokTok)
        Me.Controls.Add(Me.GroupUtokJH)
        Me.Controls.Add(Me.LblHead)
        Me.Controls.Add(Me.ChkVymezUz)
        Me.Controls.Add(Me.GroupPrfTrim)
        Me.Controls.Add(Me.GroupQ)
        Me.Controls.Add(Me.GroupKm2)
        Me.Controls.Add(Me.ChkPrfRel)
        Me.Controls.Add(Me.GroupKm)
        Me.Controls.Add(Me.TxtData)
        Me.Controls.Add(Me.LblData)
        Me.Controls.Add(Me.GroupXY)
        Me.Controls.Add(Me.ChkPorRes)
        Me.Controls.Add(Me.GroupAgr)
        Me.Controls.Add(Me.ChkPrfDist)
        Me.Controls.Add(Me.ChkPram)
        Me.Controls.Add(Me.MenuL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuL
        Me.MaximumSize = New System.Drawing.Size(900, 800)
        Me.MinimumSize = New System.Drawing.Size(900, 800)
        Me.Name = "FrmParams"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VSTOOLS.PRGAGREG - Volba parametrů výpočtu"
        Me.GroupAgr.ResumeLayout(False)
        Me.GroupAgr.PerformLayout()
        Me.GroupXY.ResumeLayout(False)
        Me.GroupXY.PerformLayout()
        Me.GroupXYOpt.ResumeLayout(False)
        Me.GroupXYOpt.PerformLayout()
        Me.MenuL.ResumeLayout(False)
        Me.MenuL.PerformLayout()
        Me.GroupKm.ResumeLayout(False)
        Me.GroupKm.PerformLayout()
        Me.GroupKm2.ResumeLayout(False)
        Me.GroupKm2.PerformLayout()
        Me.GroupQ.ResumeLayout(False)
        Me.GroupQ.PerformLayout()
        Me.GroupQOpt2.ResumeLayout(False)
        Me.GroupQOpt2.PerformLayout()
        Me.GroupQOpt1.ResumeLayout(False)
        Me.GroupQOpt1.PerformLayout()
        Me.GroupPrfTrim.ResumeLayout(False)
        Me.GroupPrfTrim.PerformLayout()
        Me.GroupUtokJH.ResumeLayout(False)
        Me.GroupUtokJH.PerformLayout()
        Me.GroupUtokTok.ResumeLayout(False)
        Me.GroupUtokTok.PerformLayout()
        Me.GroupPrfKota.ResumeLayout(False)
        Me.GroupPrfKota.PerformLayout()
        Me.GroupStKm.ResumeLayout(False)
        Me.GroupStKm.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChkPram As CheckBox
    Friend WithEvents ChkPrfDist As CheckBox
    Friend WithEvents RBAgrA As RadioButton
    Friend WithEvents RBAgrAI As RadioButton
    Friend WithEvents RBAgrC As RadioButton
    Friend WithEvents RBAgrI As RadioButton
    Friend WithEvents GroupAgr As GroupBox
    Friend WithEvents RBAgrN As RadioButton
    Friend WithEvents GroupXY As GroupBox
    Friend WithEvents RBXYN As RadioButton
    Friend WithEvents RBXYF As RadioButton
    Friend WithEvents RBXYY As RadioButton
    Friend WithEvents TxtXYBuffer As TextBox
    Friend WithEvents LblXYBuffer As Label
    Friend WithEvents ChkPorRes As CheckBox
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents GroupXYOpt As GroupBox
    Friend WithEvents RBXYOptH As RadioButton
    Friend WithEvents RBXYOptI As RadioButton
    Friend WithEvents RBXYOptT As RadioButton
    Friend WithEvents RBXYOptN As RadioButton
    Friend WithEvents TxtData As TextBox
    Friend WithEvents LblData As Label
    Friend WithEvents FolderBrowserDialog As FolderBrowserDialog
    Friend WithEvents MenuL As MenuStrip
    Friend WithEvents MenuLN As ToolStripMenuItem
    Friend WithEvents KonecToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpustitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuLNNap As ToolStripMenuItem
    Friend WithEvents MenuLNLic As ToolStripMenuItem
    Friend WithEvents MenuLNOap As ToolStripMenuItem
    Friend WithEvents MenuLNSep1 As ToolStripSeparator
    Friend WithEvents RBXYR As RadioButton
    Friend WithEvents RBXYP As RadioButton
    Friend WithEvents ChkXYOptPR As CheckBox
    Friend WithEvents MenuLU As ToolStripMenuItem
    Friend WithEvents MenuLULog As ToolStripMenuItem
    Friend WithEvents GroupKm As GroupBox
    Friend WithEvents RBKmN As RadioButton
    Friend WithEvents RBKmR As RadioButton
    Friend WithEvents RBKmY As RadioButton
    Friend WithEvents ChkPrfRel As CheckBox
    Friend WithEvents RBAgrJ As RadioButton
    Friend WithEvents RBAgrK As RadioButton
    Friend WithEvents GroupKm2 As GroupBox
    Friend WithEvents RBKm2F As RadioButton
    Friend WithEvents RBKm2Y As RadioButton
    Friend WithEvents RBKm2N As RadioButton
    Friend WithEvents GroupQ As GroupBox
    Friend WithEvents RBQF As RadioButton
    Friend WithEvents RBQY As RadioButton
    Friend WithEvents RBQN As RadioButton
    Friend WithEvents RBXYJ As RadioButton
    Friend WithEvents RBXYH As RadioButton
    Friend WithEvents GroupPrfTrim As GroupBox
    Friend WithEvents RBPrfTrimQ As RadioButton
    Friend WithEvents RBPrfTrimY As RadioButton
    Friend WithEvents RBPrfTrimN As RadioButton
    Friend WithEvents ChkVymezUz As CheckBox
    Friend WithEvents GroupQOpt2 As GroupBox
    Friend WithEvents RBQZA As RadioButton
    Friend WithEvents RBQZR As RadioButton
    Friend WithEvents GroupQOpt1 As GroupBox
    Friend WithEvents RBQKQ As RadioButton
    Friend WithEvents RBQKP As RadioButton
    Friend WithEvents RBQZX As RadioButton
    Friend WithEvents RBXYI As RadioButton
    Friend WithEvents RBXYK As RadioButton
    Friend WithEvents ChkXYOptUT As CheckBox
    Friend WithEvents LblHead As Label
    Friend WithEvents GroupUtokJH As GroupBox
    Friend WithEvents RBUtokJHAD As RadioButton
    Friend WithEvents RBUtokJHYY As RadioButton
    Friend WithEvents RBUtokJHN As RadioButton
    Friend WithEvents RBUtokJHAY As RadioButton
    Friend WithEvents RBUtokJHYD As RadioButton
    Friend WithEvents GroupUtokTok As GroupBox
    Friend WithEvents RBUtokTokU As RadioButton
    Friend WithEvents RBUtokTokY As RadioButton
    Friend WithEvents RBUtokTokN As RadioButton
    Friend WithEvents RBUtokTokT As RadioButton
    Friend WithEvents GroupPrfKota As GroupBox
    Friend WithEvents RBPrfKotaF As RadioButton
    Friend WithEvents RBPrfKotaY As RadioButton
    Friend WithEvents RBPrfKotaN As RadioButton
    Friend WithEvents RBPrfKotaU As RadioButton
    Friend WithEvents RBXYU As RadioButton
    Friend WithEvents RBAgrJE As RadioButton
    Friend WithEvents RBKmS As RadioButton
    Friend WithEvents RBKmF As RadioButton
    Friend WithEvents GroupStKm As GroupBox
    Friend WithEvents RBStKmF As RadioButton
    Friend WithEvents RBStKmY As RadioButton
    Friend WithEvents RBStKmN As RadioButton
    Friend WithEvents RBQV As RadioButton
    Friend WithEvents RBQU As RadioButton
    Friend WithEvents RBKm2X As RadioButton
    Friend WithEvents RBQQ As RadioButton
    Friend WithEvents ChkXYOptAI As CheckBox
End Class
