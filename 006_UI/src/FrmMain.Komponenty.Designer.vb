Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnUlozisteAdd = New System.Windows.Forms.Button()
        Me.BtnUlozisteDel = New System.Windows.Forms.Button()
        Me.BtnUlozisteBrowse = New System.Windows.Forms.Button()
        Me.BtnUlohaAkt = New System.Windows.Forms.Button()
        Me.BtnUlohaCopy = New System.Windows.Forms.Button()
        Me.BtnUlohaDel = New System.Windows.Forms.Button()
        Me.BtnUlohaMove = New System.Windows.Forms.Button()
        Me.BtnUlohaLog = New System.Windows.Forms.Button()
        Me.BtnUlohaRefresh = New System.Windows.Forms.Button()
        Me.BtnUlohaSave = New System.Windows.Forms.Button()
        Me.LstVarianta = New System.Windows.Forms.ListView()
        Me.LstVariantaC1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PnlL2B = New System.Windows.Forms.Panel()
        Me.PnlL2A = New System.Windows.Forms.Panel()
        Me.LblVarianta = New System.Windows.Forms.Label()
        Me.ProgressUk = New System.Windows.Forms.ProgressBar()
        Me.LblUkT = New System.Windows.Forms.Label()
        Me.LblUkN = New System.Windows.Forms.Label()
        Me.LblUk = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.MenuUloha = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaAkt = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaDeakt = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSpace1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSpace2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSpace3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimpExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimpImp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimpSpace1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaExpimpUpdImp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimpUpdExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaExpimpSpace2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaExpimpLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaStd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaDup = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSestaveni = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaSpace4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaU = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaUAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaUDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaUBrowse = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaUSpace1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaUCreateSF = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaUDelSF = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUlohaUSpace2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUlohaUOptSF = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuNap = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdmin = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminCfg = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminSpace1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAdminDMSTC = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminDMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminDMT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminDMC = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminDAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminSpace2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAdminCfgFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminCfgFilesPrgExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminCfgFilesPrgImp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAdminCfgFilesUiExp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminCfgFilesUiImp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminFolderApp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminFolderUsr = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminFolderTmp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminSettingsNet = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdminSpace3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAdminKonec = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSestaveni = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageListBtnAkt = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainerBottom = New System.Windows.Forms.SplitContainer()
        Me.LblResize = New System.Windows.Forms.Label()
        Me.ImageListLblVarianta = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainerLR = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerL = New System.Windows.Forms.SplitContainer()
        Me.LstUloziste = New System.Windows.Forms.ListView()
        Me.LstUlozisteC1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PnlL1A = New System.Windows.Forms.Panel()
        Me.LblUloziste = New System.Windows.Forms.Label()
        Me.TxtUlohaT6 = New System.Windows.Forms.TextBox()
        Me.PnlImg = New System.Windows.Forms.Panel()
        Me.LblUlohaT6 = New System.Windows.Forms.Label()
        Me.PnlImgSpace = New System.Windows.Forms.Panel()
        Me.TxtUlohaT5 = New System.Windows.Forms.TextBox()
        Me.LblUlohaT5 = New System.Windows.Forms.Label()
        Me.TxtUlohaT4 = New System.Windows.Forms.TextBox()
        Me.LblUlohaT4 = New System.Windows.Forms.Label()
        Me.TxtUlohaT3 = New System.Windows.Forms.TextBox()
        Me.LblUlohaT3 = New System.Windows.Forms.Label()
        Me.TxtUlohaT2 = New System.Windows.Forms.TextBox()
        Me.LblUlohaT2 = New System.Windows.Forms.Label()
        Me.TxtUlohaT1 = New System.Windows.Forms.TextBox()
        Me.LblUlohaT1 = New System.Windows.Forms.Label()
        Me.SplitContainerR = New System.Windows.Forms.SplitContainer()
        Me.TxtUlohaDatum = New System.Windows.Forms.TextBox()
        Me.LblUlohaDatum = New System.Windows.Forms.Label()
        Me.TxtUlohaTyp = New System.Windows.Forms.TextBox()
        Me.LblUlohaTyp = New System.Windows.Forms.Label()
        Me.TxtUlohaStav = New System.Windows.Forms.TextBox()
        Me.LblUlohaStav = New System.Windows.Forms.Label()
        Me.TxtUlohaID = New System.Windows.Forms.TextBox()
        Me.LblUlohaID = New System.Windows.Forms.Label()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.PnlHead = New System.Windows.Forms.Panel()
        Me.PnlL2A.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        CType(Me.SplitContainerBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerBottom.Panel1.SuspendLayout()
        Me.SplitContainerBottom.Panel2.SuspendLayout()
        Me.SplitContainerBottom.SuspendLayout()
        CType(Me.SplitContainerLR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerLR.Panel1.SuspendLayout()
        Me.SplitContainerLR.Panel2.SuspendLayout()
        Me.SplitContainerLR.SuspendLayout()
        CType(Me.SplitContainerL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerL.Panel1.SuspendLayout()
        Me.SplitContainerL.Panel2.SuspendLayout()
        Me.SplitContainerL.SuspendLayout()
        Me.PnlL1A.SuspendLayout()
        CType(Me.SplitContainerR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerR.Panel1.SuspendLayout()
        Me.SplitContainerR.Panel2.SuspendLayout()
        Me.SplitContainerR.SuspendLayout()
        Me.PnlHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnUlozisteAdd
        '
        Me.BtnUlozisteAdd.BackColor = System.Drawing.SystemColors.Control
        Me.BtnUlozisteAdd.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnUlozisteAdd.Image = My.Resources.Resources.icoulozisteadd
        Me.BtnUlozisteAdd.Location = New System.Drawing.Point(198, 0)
        Me.BtnUlozisteAdd.Name = "BtnUlozisteAdd"
        Me.BtnUlozisteAdd.Size = New System.Drawing.Size(24, 24)
        Me.BtnUlozisteAdd.TabIndex = 49
        Me.BtnUlozisteAdd.TabStop = False
        Me.BtnUlozisteAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.BtnUlozisteAdd, "Přidat složku úloh na seznam")
        Me.BtnUlozisteAdd.UseVisualStyleBackColor = True
        '
        'BtnUlozisteDel
        '
        Me.BtnUlozisteDel.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnUlozisteDel.Image = My.Resources.Resources.icoulozistedel
        Me.BtnUlozisteDel.Location = New System.Drawing.Point(222, 0)
        Me.BtnUlozisteDel.Name = "BtnUlozisteDel"
        Me.BtnUlozisteDel.Size = New System.Drawing.Size(24, 24)
        Me.BtnUlozisteDel.TabIndex = 50
        Me.BtnUlozisteDel.TabStop = False
        Me.BtnUlozisteDel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.BtnUlozisteDel, "Odstranit složku úloh ze seznamu")
        Me.BtnUlozisteDel.UseVisualStyleBackColor = True
        '
        'BtnUlozisteBrowse
        '
        Me.BtnUlozisteBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.BtnUlozisteBrowse.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnUlozisteBrowse.Image = My.Resources.Resources.icoulozistebrowse
        Me.BtnUlozisteBrowse.Location = New System.Drawing.Point(246, 0)
        Me.BtnUlozisteBrowse.Name = "BtnUlozisteBrowse"
        Me.BtnUlozisteBrowse.Size = New System.Drawing.Size(24, 24)
        Me.BtnUlozisteBrowse.TabIndex = 51
        Me.BtnUlozisteBrowse.TabStop = False
        Me.BtnUlozisteBrowse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.BtnUlozisteBrowse, "Zobrazit ve správci souborů")
        Me.BtnUlozisteBrowse.UseVisualStyleBackColor = True
        '
        'BtnUlohaAkt
        '
        Me.BtnUlohaAkt.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnUlohaAkt.ForeColor = System.Drawing.Color.Black
        Me.BtnUlohaAkt.Image = My.Resources.Resources.icoaktunlock
        Me.BtnUlohaAkt.Location = New System.Drawing.Point(102, 0)
        Me.BtnUlohaAkt.Name = "BtnUlohaAkt"
        Me.BtnUlohaAkt.Size = New System.Drawing.Size(24, 24)
        Me.BtnUlohaAkt.TabIndex = 26
        Me.BtnUlohaAkt.TabStop = False
        Me.BtnUlohaAkt.Tag = ""
        Me.BtnUlohaAkt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.BtnUlohaAkt, "Zámek úlohy")
        Me.BtnUlohaAkt.UseVisualStyleBackColor = True
        '
        'BtnUlohaCopy
        '
        Me.BtnUlohaCopy.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnUlohaCopy.Image = My.Resources.Resources.icocopy
        Me.BtnUlohaCopy.Location = New System.Drawing.Point(126, 0)
        Me.BtnUlohaCopy.Name = "BtnUlohaCopy"
        Me.BtnUlohaCopy.Size = New System.Drawing.Size(24, 24)
        Me.BtnUlohaCopy.TabIndex = 25
        Me.BtnUlohaCopy.TabStop = False
        Me.BtnUlohaCopy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.BtnUlohaCopy, "Kopie úlohy")
        Me.BtnUlohaCopy.UseVisualStyleBackColor = True
        '
        'BtnUlohaDel
        '
        Me.BtnUlohaDel.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnUlohaDel.Image = My.Resources.Resources.icodel
        Me.BtnUlohaDel.Location = New System.Drawing.Point(150, 0)
        Me.BtnUlohaDel.Name = "BtnUlohaDel"
        Me.BtnUlohaDel.Size = New System.Drawing.Size(23, 24)
        Me.BtnUlohaDel.TabIndex = 24
        Me.BtnUlohaDel.TabStop = False
        Me.BtnUlohaDel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.BtnUlohaDel, "Smazat úlohu")
        Me.BtnUlohaDel.UseVisualStyleBackColor = True
        '
        'BtnUlohaMove
        '
        Me.BtnUlohaMove.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnUlohaMove.Image = My.Resources.Resources.icomove
        Me.BtnUlohaMove.Location = New System.Drawing.Point(173, 0)
        Me.BtnUlohaMove.Name = "BtnUlohaMove"
        Me.BtnUlohaMove.Size = New System.Drawing.Size(25, 24)
        Me.BtnUlohaMove.TabIndex = 27
        Me.BtnUlohaMove.TabStop = False
        Me.BtnUlohaMove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.BtnUlohaMove, "Přejmenovat/přesunout úlohu")
        Me.BtnUlohaMove.UseVisualStyleBackColor = True
        '
        'BtnUlohaLog
        '
        Me.BtnUlohaLog.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnUlohaLog.Image = My.Resources.Resources.icolog
        Me.BtnUlohaLog.Location = New System.Drawing.Point(198, 0)
        Me.BtnUlohaLog.Name = "BtnUlohaLog"
        Me.BtnUlohaLog.Size = New System.Drawing.Size(24, 24)
        Me.BtnUlohaLog.TabIndex = 23
        Me.BtnUlohaLog.TabStop = False
        Me.BtnUlohaLog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.BtnUlohaLog, "Protokol o řešení")
        Me.BtnUlohaLog.UseVisualStyleBackColor = True
        '
        'BtnUlohaRefresh
        '
        Me.BtnUlohaRefresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnUlohaRefresh.Image = My.Resources.Resources.icorefresh
        Me.BtnUlohaRefresh.Location = New System.Drawing.Point(222, 0)
        Me.BtnUlohaRefresh.Name = "BtnUlohaRefresh"
        Me.BtnUlohaRefresh.Size = New System.Drawing.Size(24, 24)
        Me.BtnUlohaRefresh.TabIndex = 22
        Me.BtnUlohaRefresh.TabStop = False
        Me.BtnUlohaRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.BtnUlohaRefresh, "Obnovit zobrazení seznamu úloh")
        Me.BtnUlohaRefresh.UseVisualStyleBackColor = True
        '
        'BtnUlohaSave
        '
        Me.BtnUlohaSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnUlohaSave.Image = My.Resources.Resources.icosave
        Me.BtnUlohaSave.Location = New System.Drawing.Point(246, 0)
        Me.BtnUlohaSave.Name = "BtnUlohaSave"
        Me.BtnUlohaSave.Size = New System.Drawing.Size(24, 24)
        Me.BtnUlohaSave.TabIndex = 21
        Me.BtnUlohaSave.TabStop = False
        Me.BtnUlohaSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.BtnUlohaSave, "Uložit informace o úloze")
        Me.BtnUlohaSave.UseVisualStyleBackColor = True
        '
        'LstVarianta
        '
        Me.LstVarianta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstVarianta.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LstVariantaC1})
        Me.LstVarianta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstVarianta.FullRowSelect = True
        Me.LstVarianta.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LstVarianta.HideSelection = False
        Me.LstVarianta.LabelWrap = False
        Me.LstVarianta.Location = New System.Drawing.Point(0, 30)
        Me.LstVarianta.Name = "LstVarianta"
        Me.LstVarianta.ShowItemToolTips = True
        Me.LstVarianta.Size = New System.Drawing.Size(270, 201)
        Me.LstVarianta.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LstVarianta.TabIndex = 1
        Me.LstVarianta.UseCompatibleStateImageBehavior = False
        Me.LstVarianta.View = System.Windows.Forms.View.Details
        '
        'LstVariantaC1
        '
        Me.LstVariantaC1.Width = 100
        '
        'PnlL2B
        '
        Me.PnlL2B.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlL2B.Location = New System.Drawing.Point(0, 231)
        Me.PnlL2B.Name = "PnlL2B"
        Me.PnlL2B.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.PnlL2B.Size = New System.Drawing.Size(270, 28)
        Me.PnlL2B.TabIndex = 33
        Me.PnlL2B.Visible = False
        '
        'PnlL2A
        '
        Me.PnlL2A.Controls.Add(Me.LblVarianta)
        Me.PnlL2A.Controls.Add(Me.BtnUlohaAkt)
        Me.PnlL2A.Controls.Add(Me.BtnUlohaCopy)
        Me.PnlL2A.Controls.Add(Me.BtnUlohaDel)
        Me.PnlL2A.Controls.Add(Me.BtnUlohaMove)
        Me.PnlL2A.Controls.Add(Me.BtnUlohaLog)
        Me.PnlL2A.Controls.Add(Me.BtnUlohaRefresh)
        Me.PnlL2A.Controls.Add(Me.BtnUlohaSave)
        Me.PnlL2A.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlL2A.Location = New System.Drawing.Point(0, 6)
        Me.PnlL2A.Name = "PnlL2A"
        Me.PnlL2A.Size = New System.Drawing.Size(270, 24)
        Me.PnlL2A.TabIndex = 32
        '
        'LblVarianta
        '
        Me.LblVarianta.AutoEllipsis = True
        Me.LblVarianta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblVarianta.Image = My.Resources.Resources.icoshareddatad
        Me.LblVarianta.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblVarianta.Location = New System.Drawing.Point(0, 0)
        Me.LblVarianta.Name = "LblVarianta"
        Me.LblVarianta.Size = New System.Drawing.Size(102, 24)
        Me.LblVarianta.TabIndex = 9
        Me.LblVarianta.Text = "Úlohy"
        Me.LblVarianta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressUk
        '
        Me.ProgressUk.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProgressUk.Location = New System.Drawing.Point(0, 0)
        Me.ProgressUk.Name = "ProgressUk"
        Me.ProgressUk.Size = New System.Drawing.Size(827, 9)
        Me.ProgressUk.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressUk.TabIndex = 22
        '
        'LblUkT
        '
        Me.LblUkT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUkT.Location = New System.Drawing.Point(340, 9)
        Me.LblUkT.Name = "LblUkT"
        Me.LblUkT.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.LblUkT.Size = New System.Drawing.Size(387, 18)
        Me.LblUkT.TabIndex = 24
        Me.LblUkT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblUkN
        '
        Me.LblUkN.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblUkN.Location = New System.Drawing.Point(727, 9)
        Me.LblUkN.Name = "LblUkN"
        Me.LblUkN.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.LblUkN.Size = New System.Drawing.Size(100, 18)
        Me.LblUkN.TabIndex = 25
        Me.LblUkN.Text = "0"
        Me.LblUkN.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblUk
        '
        Me.LblUk.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblUk.Location = New System.Drawing.Point(0, 9)
        Me.LblUk.Name = "LblUk"
        Me.LblUk.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.LblUk.Size = New System.Drawing.Size(340, 18)
        Me.LblUk.TabIndex = 23
        Me.LblUk.Text = "VSTOOLS.UI"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "všechny soubory|*.*|soubory txt|*.txt"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "všechny soubory|*.*|soubory txt|*.txt"
        '
        'MenuStrip
        '
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuUloha, Me.MenuEdit, Me.MenuRun, Me.MenuNap, Me.MenuAdmin, Me.MenuSestaveni})
        Me.MenuStrip.Location = New System.Drawing.Point(9, 27)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.MenuStrip.Size = New System.Drawing.Size(862, 25)
        Me.MenuStrip.TabIndex = 52
        Me.MenuStrip.Text = "MenuStrip"
        '
        'MenuUloha
        '
        Me.MenuUloha.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuUlohaAkt, Me.MenuUlohaDeakt, Me.MenuUlohaSpace1, Me.MenuUlohaCopy, Me.MenuUlohaDel, Me.MenuUlohaLog, Me.MenuUlohaSave, Me.MenuUlohaRefresh, Me.MenuUlohaSpace2, Me.MenuUlohaMove, Me.MenuUlohaNew, Me.MenuUlohaSpace3, Me.MenuUlohaMail, Me.MenuUlohaExpimp, Me.MenuUlohaCheck, Me.MenuUlohaStd, Me.MenuUlohaDup, Me.MenuUlohaSestaveni, Me.MenuUlohaSpace4, Me.MenuUlohaU})
        Me.MenuUloha.Name = "MenuUloha"
        Me.MenuUloha.Size = New System.Drawing.Size(50, 19)
        Me.MenuUloha.Text = "Úloha"
        '
        'MenuUlohaAkt
        '
        Me.MenuUlohaAkt.Name = "MenuUlohaAkt"
        Me.MenuUlohaAkt.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaAkt.Text = "Odemknout"
        '
        'MenuUlohaDeakt
        '
        Me.MenuUlohaDeakt.Name = "MenuUlohaDeakt"
        Me.MenuUlohaDeakt.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaDeakt.Text = "Zamknout"
        '
        'MenuUlohaSpace1
        '
        Me.MenuUlohaSpace1.Name = "MenuUlohaSpace1"
        Me.MenuUlohaSpace1.Size = New System.Drawing.Size(244, 6)
        '
        'MenuUlohaCopy
        '
        Me.MenuUlohaCopy.Name = "MenuUlohaCopy"
        Me.MenuUlohaCopy.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaCopy.Text = "Kopie úlohy"
        '
        'MenuUlohaDel
        '
        Me.MenuUlohaDel.Name = "MenuUlohaDel"
        Me.MenuUlohaDel.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaDel.Text = "Smazat úlohu"
        '
        'MenuUlohaLog
        '
        Me.MenuUlohaLog.Name = "MenuUlohaLog"
        Me.MenuUlohaLog.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaLog.Text = "Protokol o řešení"
        '
        'MenuUlohaSave
        '
        Me.MenuUlohaSave.Name = "MenuUlohaSave"
        Me.MenuUlohaSave.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaSave.Text = "Uložit informace o úloze"
        '
        'MenuUlohaRefresh
        '
        Me.MenuUlohaRefresh.Name = "MenuUlohaRefresh"
        Me.MenuUlohaRefresh.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaRefresh.Text = "Obnovit zobrazení seznamu úloh"
        '
        'MenuUlohaSpace2
        '
        Me.MenuUlohaSpace2.Name = "MenuUlohaSpace2"
        Me.MenuUlohaSpace2.Size = New System.Drawing.Size(244, 6)
        '
        'MenuUlohaMove
        '
        Me.MenuUlohaMove.Name = "MenuUlohaMove"
        Me.MenuUlohaMove.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaMove.Text = "Přejmenovat/Přesunout"
        '
        'MenuUlohaNew
        '
        Me.MenuUlohaNew.Name = "MenuUlohaNew"
        Me.MenuUlohaNew.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaNew.Text = "Nová úloha"
        '
        'MenuUlohaSpace3
        '
        Me.MenuUlohaSpace3.Name = "MenuUlohaSpace3"
        Me.MenuUlohaSpace3.Size = New System.Drawing.Size(244, 6)
        '
        'MenuUlohaMail
        '
        Me.MenuUlohaMail.Name = "MenuUlohaMail"
        Me.MenuUlohaMail.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaMail.Text = "Odeslat e-mailem"
        '
        'MenuUlohaExpimp
        '
        Me.MenuUlohaExpimp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuUlohaExpimpExp, Me.MenuUlohaExpimpImp, Me.MenuUlohaExpimpSpace1, Me.MenuUlohaExpimpUpdImp, Me.MenuUlohaExpimpUpdExp, Me.MenuUlohaExpimpSpace2, Me.MenuUlohaExpimpLog})
        Me.MenuUlohaExpimp.Name = "MenuUlohaExpimp"
        Me.MenuUlohaExpimp.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaExpimp.Text = "Export/Import"
        '
        'MenuUlohaExpimpExp
        '
        Me.MenuUlohaExpimpExp.Name = "MenuUlohaExpimpExp"
        Me.MenuUlohaExpimpExp.Size = New System.Drawing.Size(240, 22)
        Me.MenuUlohaExpimpExp.Text = "Export úlohy"
        '
        'MenuUlohaExpimpImp
        '
        Me.MenuUlohaExpimpImp.Name = "MenuUlohaExpimpImp"
        Me.MenuUlohaExpimpImp.Size = New System.Drawing.Size(240, 22)
        Me.MenuUlohaExpimpImp.Text = "Import úlohy"
        '
        'MenuUlohaExpimpSpace1
        '
        Me.MenuUlohaExpimpSpace1.Name = "MenuUlohaExpimpSpace1"
        Me.MenuUlohaExpimpSpace1.Size = New System.Drawing.Size(237, 6)
        '
        'MenuUlohaExpimpUpdImp
        '
        Me.MenuUlohaExpimpUpdImp.Name = "MenuUlohaExpimpUpdImp"
        Me.MenuUlohaExpimpUpdImp.Size = New System.Drawing.Size(240, 22)
        Me.MenuUlohaExpimpUpdImp.Text = "Aktualizace/doplnění dat úlohy"
        '
        'MenuUlohaExpimpUpdExp
        '
        Me.MenuUlohaExpimpUpdExp.Name = "MenuUlohaExpimpUpdExp"
        Me.MenuUlohaExpimpUpdExp.Size = New System.Drawing.Size(240, 22)
        Me.MenuUlohaExpimpUpdExp.Text = "Vytvořit aktualizační sadu dat"
        Me.MenuUlohaExpimpUpdExp.Visible = False
        '
        'MenuUlohaExpimpSpace2
        '
        Me.MenuUlohaExpimpSpace2.Name = "MenuUlohaExpimpSpace2"
        Me.MenuUlohaExpimpSpace2.Size = New System.Drawing.Size(237, 6)
        '
        'MenuUlohaExpimpLog
        '
        Me.MenuUlohaExpimpLog.Name = "MenuUlohaExpimpLog"
        Me.MenuUlohaExpimpLog.Size = New System.Drawing.Size(240, 22)
        Me.MenuUlohaExpimpLog.Text = "Export protokolu o řešení úlohy"
        '
        'MenuUlohaCheck
        '
        Me.MenuUlohaCheck.Name = "MenuUlohaCheck"
        Me.MenuUlohaCheck.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaCheck.Text = "Zkontrolovat strukturu tabulek"
        '
        'MenuUlohaStd
        '
        Me.MenuUlohaStd.Name = "MenuUlohaStd"
        Me.MenuUlohaStd.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaStd.Text = "Standardizovat strukturu tabulek"
        '
        'MenuUlohaDup
        '
        Me.MenuUlohaDup.Name = "MenuUlohaDup"
        Me.MenuUlohaDup.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaDup.Text = "Duplikovat úlohu"
        '
        'MenuUlohaSestaveni
        '
        Me.MenuUlohaSestaveni.Name = "MenuUlohaSestaveni"
        Me.MenuUlohaSestaveni.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaSestaveni.Text = "Převést typ úlohy/sestavení"
        '
        'MenuUlohaSpace4
        '
        Me.MenuUlohaSpace4.Name = "MenuUlohaSpace4"
        Me.MenuUlohaSpace4.Size = New System.Drawing.Size(244, 6)
        '
        'MenuUlohaU
        '
        Me.MenuUlohaU.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuUlohaUAdd, Me.MenuUlohaUDel, Me.MenuUlohaUBrowse, Me.MenuUlohaUSpace1, Me.MenuUlohaUCreateSF, Me.MenuUlohaUDelSF, Me.MenuUlohaUSpace2, Me.MenuUlohaUOptSF})
        Me.MenuUlohaU.Name = "MenuUlohaU"
        Me.MenuUlohaU.Size = New System.Drawing.Size(247, 22)
        Me.MenuUlohaU.Text = "Složka úloh"
        '
        'MenuUlohaUAdd
        '
        Me.MenuUlohaUAdd.Name = "MenuUlohaUAdd"
        Me.MenuUlohaUAdd.Size = New System.Drawing.Size(246, 22)
        Me.MenuUlohaUAdd.Text = "Přidat složku na seznam"
        '
        'MenuUlohaUDel
        '
        Me.MenuUlohaUDel.Name = "MenuUlohaUDel"
        Me.MenuUlohaUDel.Size = New System.Drawing.Size(246, 22)
        Me.MenuUlohaUDel.Text = "Odstranit složku ze seznamu"
        '
        'MenuUlohaUBrowse
        '
        Me.MenuUlohaUBrowse.Name = "MenuUlohaUBrowse"
        Me.MenuUlohaUBrowse.Size = New System.Drawing.Size(246, 22)
        Me.MenuUlohaUBrowse.Text = "Zobrazit ve správci souborů"
        '
        'MenuUlohaUSpace1
        '
        Me.MenuUlohaUSpace1.Name = "MenuUlohaUSpace1"
        Me.MenuUlohaUSpace1.Size = New System.Drawing.Size(243, 6)
        '
        'MenuUlohaUCreateSF
        '
        Me.MenuUlohaUCreateSF.Name = "MenuUlohaUCreateSF"
        Me.MenuUlohaUCreateSF.Size = New System.Drawing.Size(246, 22)
        Me.MenuUlohaUCreateSF.Text = "Vytvořit složku pro sdílená data"
        '
        'MenuUlohaUDelSF
        '
        Me.MenuUlohaUDelSF.Name = "MenuUlohaUDelSF"
        Me.MenuUlohaUDelSF.Size = New System.Drawing.Size(246, 22)
        Me.MenuUlohaUDelSF.Text = "Odstranit složku pro sdílená data"
        '
        'MenuUlohaUSpace2
        '
        Me.MenuUlohaUSpace2.Name = "MenuUlohaUSpace2"
        Me.MenuUlohaUSpace2.Size = New System.Drawing.Size(243, 6)
        '
        'MenuUlohaUOptSF
        '
        Me.MenuUlohaUOptSF.Name = "MenuUlohaUOptSF"
        Me.MenuUlohaUOptSF.Size = New System.Drawing.Size(246, 22)
        Me.MenuUlohaUOptSF.Text = "Optimalizovat velikost"
        '
        'MenuEdit
        '
        Me.MenuEdit.Name = "MenuEdit"
        Me.MenuEdit.Size = New System.Drawing.Size(43, 19)
        Me.MenuEdit.Text = "Data"
        '
        'MenuRun
        '
        Me.MenuRun.Name = "MenuRun"
        Me.MenuRun.Size = New System.Drawing.Size(62, 19)
        Me.MenuRun.Text = "Výpočty"
        '
        'MenuNap
        '
        Me.MenuNap.Name = "MenuNap"
        Me.MenuNap.Size = New System.Drawing.Size(73, 19)
        Me.MenuNap.Text = "Nápověda"
        '
        'MenuAdmin
        '
        Me.MenuAdmin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAdminCfg, Me.MenuAdminSpace1, Me.MenuAdminDMSTC, Me.MenuAdminDMS, Me.MenuAdminDMT, Me.MenuAdminDMC, Me.MenuAdminDAT, Me.MenuAdminSpace2, Me.MenuAdminCfgFiles, Me.MenuAdminFolder, Me.MenuAdminSettings, Me.MenuAdminSpace3, Me.MenuAdminKonec})
        Me.MenuAdmin.Name = "MenuAdmin"
        Me.MenuAdmin.Size = New System.Drawing.Size(100, 19)
        Me.MenuAdmin.Text = "Správa aplikace"
        Me.MenuAdmin.Visible = False
        '
        'MenuAdminCfg
        '
        Me.MenuAdminCfg.Name = "MenuAdminCfg"
        Me.MenuAdminCfg.Size = New System.Drawing.Size(252, 22)
        Me.MenuAdminCfg.Text = "Konfigurační parametry"
        '
        'MenuAdminSpace1
        '
        Me.MenuAdminSpace1.Name = "MenuAdminSpace1"
        Me.MenuAdminSpace1.Size = New System.Drawing.Size(249, 6)
        '
        'MenuAdminDMSTC
        '
        Me.MenuAdminDMSTC.Name = "MenuAdminDMSTC"
        Me.MenuAdminDMSTC.Size = New System.Drawing.Size(252, 22)
        Me.MenuAdminDMSTC.Text = "Datový model - úplný výpis"
        '
        'MenuAdminDMS
        '
        Me.MenuAdminDMS.Name = "MenuAdminDMS"
        Me.MenuAdminDMS.Size = New System.Drawing.Size(252, 22)
        Me.MenuAdminDMS.Text = "Datový model - přehled tabulek"
        '
        'MenuAdminDMT
        '
        Me.MenuAdminDMT.Name = "MenuAdminDMT"
        Me.MenuAdminDMT.Size = New System.Drawing.Size(252, 22)
        Me.MenuAdminDMT.Text = "Datový model - výpis tabulek"
        '
        'MenuAdminDMC
        '
        Me.MenuAdminDMC.Name = "MenuAdminDMC"
        Me.MenuAdminDMC.Size = New System.Drawing.Size(252, 22)
        Me.MenuAdminDMC.Text = "Datový model - výpis číselníků"
        '
        'MenuAdminDAT
        '
        Me.MenuAdminDAT.Name = "MenuAdminDAT"
        Me.MenuAdminDAT.Size = New System.Drawing.Size(252, 22)
        Me.MenuAdminDAT.Text = "Datový model - výpis dat"
        '
        'MenuAdminSpace2
        '
        Me.MenuAdminSpace2.Name = "MenuAdminSpace2"
        Me.MenuAdminSpace2.Size = New System.Drawing.Size(249, 6)
        '
        'MenuAdminCfgFiles
        '
        Me.MenuAdminCfgFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAdminCfgFilesPrgExp, Me.MenuAdminCfgFilesPrgImp, Me.ToolStripMenuItem9, Me.MenuAdminCfgFilesUiExp, Me.MenuAdminCfgFilesUiImp})
        Me.MenuAdminCfgFiles.Name = "MenuAdminCfgFiles"
        Me.MenuAdminCfgFiles.Size = New System.Drawing.Size(252, 22)
        Me.MenuAdminCfgFiles.Text = "Konfigurační soubory"
        '
        'MenuAdminCfgFilesPrgExp
        '
        Me.MenuAdminCfgFilesPrgExp.Name = "MenuAdminCfgFilesPrgExp"
        Me.MenuAdminCfgFilesPrgExp.Size = New System.Drawing.Size(302, 22)
        Me.MenuAdminCfgFilesPrgExp.Text = "Export konfiguračního souboru (prg.cfg)"
        '
        'MenuAdminCfgFilesPrgImp
        '
        Me.MenuAdminCfgFilesPrgImp.Name = "MenuAdminCfgFilesPrgImp"
        Me.MenuAdminCfgFilesPrgImp.Size = New System.Drawing.Size(302, 22)
        Me.MenuAdminCfgFilesPrgImp.Text = "Import konfiguračního souboru (prg.cfg)"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(299, 6)
        '
        'MenuAdminCfgFilesUiExp
        '
        Me.MenuAdminCfgFilesUiExp.Name = "MenuAdminCfgFilesUiExp"
        Me.MenuAdminCfgFilesUiExp.Size = New System.Drawing.Size(302, 22)
        Me.MenuAdminCfgFilesUiExp.Text = "Export souboru lokálních nastavení (ui.cfg)"
        '
        'MenuAdminCfgFilesUiImp
        '
        Me.MenuAdminCfgFilesUiImp.Name = "MenuAdminCfgFilesUiImp"
        Me.MenuAdminCfgFilesUiImp.Size = New System.Drawing.Size(302, 22)
        Me.MenuAdminCfgFilesUiImp.Text = "Import souboru lokálních nastavení (ui.cfg)"
        '
        'MenuAdminFolder
        '
        Me.MenuAdminFolder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAdminFolderApp, Me.MenuAdminFolderUsr, Me.MenuAdminFolderTmp})
        Me.MenuAdminFolder.Name = "MenuAdminFolder"
        Me.MenuAdminFolder.Size = New System.Drawing.Size(252, 22)
        Me.MenuAdminFolder.Text = "Složky"
        '
        'MenuAdminFolderApp
        '
        Me.MenuAdminFolderApp.Name = "MenuAdminFolderApp"
        Me.MenuAdminFolderApp.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminFolderApp.Text = "Otevřít složku aplikace"
        '
        'MenuAdminFolderUsr
        '
        Me.MenuAdminFolderUsr.Name = "MenuAdminFolderUsr"
        Me.MenuAdminFolderUsr.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminFolderUsr.Text = "Otevřít složku uživatelských dat"
        '
        'MenuAdminFolderTmp
        '
        Me.MenuAdminFolderTmp.Name = "MenuAdminFolderTmp"
        Me.MenuAdminFolderTmp.Size = New System.Drawing.Size(253, 22)
        Me.MenuAdminFolderTmp.Text = "Otevřít složku dočasných souborů"
        '
        'MenuAdminSettings
        '
        Me.MenuAdminSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAdminSettingsNet})
        Me.MenuAdminSettings.Name = "MenuAdminSettings"
        Me.MenuAdminSettings.Size = New System.Drawing.Size(252, 22)
        Me.MenuAdminSettings.Text = "Nastavení systému"
        '
        'MenuAdminSettingsNet
        '
        Me.MenuAdminSettingsNet.Name = "MenuAdminSettingsNet"
        Me.MenuAdminSettingsNet.Size = New System.Drawing.Size(471, 22)
        Me.MenuAdminSettingsNet.Text = "Nastavení práv .NET Framework pro spouštění aplikací ze síťového umístění"
        '
        'MenuAdminSpace3
        '
        Me.MenuAdminSpace3.Name = "MenuAdminSpace3"
        Me.MenuAdminSpace3.Size = New System.Drawing.Size(249, 6)
        '
        'MenuAdminKonec
        '
        Me.MenuAdminKonec.Name = "MenuAdminKonec"
        Me.MenuAdminKonec.Size = New System.Drawing.Size(252, 22)
        Me.MenuAdminKonec.Text = "Ukončení administračního režimu"
        '
        'MenuSestaveni
        '
        Me.MenuSestaveni.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.MenuSestaveni.Name = "MenuSestaveni"
        Me.MenuSestaveni.Size = New System.Drawing.Size(68, 19)
        Me.MenuSestaveni.Text = "Sestavení"
        Me.MenuSestaveni.Visible = False
        '
        'ImageListBtnAkt
        '
        Me.ImageListBtnAkt.ImageStream = CType(resources.GetObject("ImageListBtnAkt.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBtnAkt.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListBtnAkt.Images.SetKeyName(0, "icoaktunlock.png")
        Me.ImageListBtnAkt.Images.SetKeyName(1, "icoaktlock.png")
        Me.ImageListBtnAkt.Images.SetKeyName(2, "icoaktlockd.png")
        Me.ImageListBtnAkt.Images.SetKeyName(3, "icoaktlocku.png")
        '
        'SplitContainerBottom
        '
        Me.SplitContainerBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitContainerBottom.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerBottom.IsSplitterFixed = True
        Me.SplitContainerBottom.Location = New System.Drawing.Point(9, 524)
        Me.SplitContainerBottom.Name = "SplitContainerBottom"
        '
        'SplitContainerBottom.Panel1
        '
        Me.SplitContainerBottom.Panel1.Controls.Add(Me.LblUkT)
        Me.SplitContainerBottom.Panel1.Controls.Add(Me.LblUkN)
        Me.SplitContainerBottom.Panel1.Controls.Add(Me.LblUk)
        Me.SplitContainerBottom.Panel1.Controls.Add(Me.ProgressUk)
        Me.SplitContainerBottom.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        '
        'SplitContainerBottom.Panel2
        '
        Me.SplitContainerBottom.Panel2.Controls.Add(Me.LblResize)
        Me.SplitContainerBottom.Panel2MinSize = 27
        Me.SplitContainerBottom.Size = New System.Drawing.Size(862, 27)
        Me.SplitContainerBottom.SplitterDistance = 831
        Me.SplitContainerBottom.TabIndex = 54
        '
        'LblResize
        '
        Me.LblResize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblResize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblResize.ForeColor = System.Drawing.Color.White
        Me.LblResize.Image = My.Resources.Resources.icoresize
        Me.LblResize.Location = New System.Drawing.Point(0, 0)
        Me.LblResize.Name = "LblResize"
        Me.LblResize.Size = New System.Drawing.Size(27, 27)
        Me.LblResize.TabIndex = 26
        Me.LblResize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageListLblVarianta
        '
        Me.ImageListLblVarianta.ImageStream = CType(resources.GetObject("ImageListLblVarianta.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListLblVarianta.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListLblVarianta.Images.SetKeyName(0, "icoshareddatad.png")
        Me.ImageListLblVarianta.Images.SetKeyName(1, "icoshareddatax.png")
        Me.ImageListLblVarianta.Images.SetKeyName(2, "icoshareddata.png")
        '
        'SplitContainerLR
        '
        Me.SplitContainerLR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerLR.Location = New System.Drawing.Point(9, 52)
        Me.SplitContainerLR.Name = "SplitContainerLR"
        '
        'SplitContainerLR.Panel1
        '
        Me.SplitContainerLR.Panel1.Controls.Add(Me.SplitContainerL)
        Me.SplitContainerLR.Panel1.Padding = New System.Windows.Forms.Padding(0, 6, 6, 6)
        Me.SplitContainerLR.Panel1MinSize = 250
        '
        'SplitContainerLR.Panel2
        '
        Me.SplitContainerLR.Panel2.Controls.Add(Me.TxtUlohaT6)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.PnlImg)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.LblUlohaT6)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.PnlImgSpace)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.TxtUlohaT5)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.LblUlohaT5)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.TxtUlohaT4)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.LblUlohaT4)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.TxtUlohaT3)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.LblUlohaT3)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.TxtUlohaT2)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.LblUlohaT2)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.TxtUlohaT1)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.LblUlohaT1)
        Me.SplitContainerLR.Panel2.Controls.Add(Me.SplitContainerR)
        Me.SplitContainerLR.Panel2.Padding = New System.Windows.Forms.Padding(6, 6, 0, 6)
        Me.SplitContainerLR.Panel2MinSize = 250
        Me.SplitContainerLR.Size = New System.Drawing.Size(862, 472)
        Me.SplitContainerLR.SplitterDistance = 276
        Me.SplitContainerLR.TabIndex = 55
        '
        'SplitContainerL
        '
        Me.SplitContainerL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerL.Location = New System.Drawing.Point(0, 6)
        Me.SplitContainerL.Name = "SplitContainerL"
        Me.SplitContainerL.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerL.Panel1
        '
        Me.SplitContainerL.Panel1.Controls.Add(Me.LstUloziste)
        Me.SplitContainerL.Panel1.Controls.Add(Me.PnlL1A)
        Me.SplitContainerL.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.SplitContainerL.Panel1MinSize = 84
        '
        'SplitContainerL.Panel2
        '
        Me.SplitContainerL.Panel2.Controls.Add(Me.LstVarianta)
        Me.SplitContainerL.Panel2.Controls.Add(Me.PnlL2A)
        Me.SplitContainerL.Panel2.Controls.Add(Me.PnlL2B)
        Me.SplitContainerL.Panel2.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.SplitContainerL.Panel2MinSize = 114
        Me.SplitContainerL.Size = New System.Drawing.Size(270, 460)
        Me.SplitContainerL.SplitterDistance = 197
        Me.SplitContainerL.TabIndex = 0
        '
        'LstUloziste
        '
        Me.LstUloziste.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstUloziste.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LstUlozisteC1})
        Me.LstUloziste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstUloziste.FullRowSelect = True
        Me.LstUloziste.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LstUloziste.HideSelection = False
        Me.LstUloziste.LabelWrap = False
        Me.LstUloziste.Location = New System.Drawing.Point(0, 24)
        Me.LstUloziste.MultiSelect = False
        Me.LstUloziste.Name = "LstUloziste"
        Me.LstUloziste.ShowItemToolTips = True
        Me.LstUloziste.Size = New System.Drawing.Size(270, 167)
        Me.LstUloziste.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LstUloziste.TabIndex = 53
        Me.LstUloziste.UseCompatibleStateImageBehavior = False
        Me.LstUloziste.View = System.Windows.Forms.View.Details
        '
        'LstUlozisteC1
        '
        Me.LstUlozisteC1.Width = 200
        '
        'PnlL1A
        '
        Me.PnlL1A.Controls.Add(Me.LblUloziste)
        Me.PnlL1A.Controls.Add(Me.BtnUlozisteAdd)
        Me.PnlL1A.Controls.Add(Me.BtnUlozisteDel)
        Me.PnlL1A.Controls.Add(Me.BtnUlozisteBrowse)
        Me.PnlL1A.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlL1A.Location = New System.Drawing.Point(0, 0)
        Me.PnlL1A.Name = "PnlL1A"
        Me.PnlL1A.Size = New System.Drawing.Size(270, 24)
        Me.PnlL1A.TabIndex = 52
        '
        'LblUloziste
        '
        Me.LblUloziste.AutoEllipsis = True
        Me.LblUloziste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUloziste.Location = New System.Drawing.Point(0, 0)
        Me.LblUloziste.Name = "LblUloziste"
        Me.LblUloziste.Size = New System.Drawing.Size(198, 24)
        Me.LblUloziste.TabIndex = 48
        Me.LblUloziste.Text = "Složky úloh"
        Me.LblUloziste.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TxtUlohaT6
        '
        Me.TxtUlohaT6.AcceptsTab = True
        Me.TxtUlohaT6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUlohaT6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtUlohaT6.Location = New System.Drawing.Point(6, 333)
        Me.TxtUlohaT6.Multiline = True
        Me.TxtUlohaT6.Name = "TxtUlohaT6"
        Me.TxtUlohaT6.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtUlohaT6.Size = New System.Drawing.Size(576, 96)
        Me.TxtUlohaT6.TabIndex = 41
        Me.TxtUlohaT6.TabStop = False
        '
        'PnlImg
        '
        Me.PnlImg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlImg.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlImg.Location = New System.Drawing.Point(6, 429)
        Me.PnlImg.Name = "PnlImg"
        Me.PnlImg.Size = New System.Drawing.Size(576, 37)
        Me.PnlImg.TabIndex = 50
        '
        'LblUlohaT6
        '
        Me.LblUlohaT6.AutoEllipsis = True
        Me.LblUlohaT6.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUlohaT6.Location = New System.Drawing.Point(6, 310)
        Me.LblUlohaT6.Name = "LblUlohaT6"
        Me.LblUlohaT6.Size = New System.Drawing.Size(576, 23)
        Me.LblUlohaT6.TabIndex = 43
        Me.LblUlohaT6.Text = "Poznámky"
        Me.LblUlohaT6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'PnlImgSpace
        '
        Me.PnlImgSpace.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlImgSpace.Location = New System.Drawing.Point(6, 296)
        Me.PnlImgSpace.Name = "PnlImgSpace"
        Me.PnlImgSpace.Size = New System.Drawing.Size(576, 14)
        Me.PnlImgSpace.TabIndex = 51
        '
        'TxtUlohaT5
        '
        Me.TxtUlohaT5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUlohaT5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtUlohaT5.Location = New System.Drawing.Point(6, 276)
        Me.TxtUlohaT5.MaxLength = 255
        Me.TxtUlohaT5.Name = "TxtUlohaT5"
        Me.TxtUlohaT5.Size = New System.Drawing.Size(576, 20)
        Me.TxtUlohaT5.TabIndex = 40
        Me.TxtUlohaT5.WordWrap = False
        '
        'LblUlohaT5
        '
        Me.LblUlohaT5.AutoEllipsis = True
        Me.LblUlohaT5.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUlohaT5.Location = New System.Drawing.Point(6, 254)
        Me.LblUlohaT5.Name = "LblUlohaT5"
        Me.LblUlohaT5.Size = New System.Drawing.Size(576, 22)
        Me.LblUlohaT5.TabIndex = 48
        Me.LblUlohaT5.Text = "Parametry objektů"
        Me.LblUlohaT5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TxtUlohaT4
        '
        Me.TxtUlohaT4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUlohaT4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtUlohaT4.Location = New System.Drawing.Point(6, 234)
        Me.TxtUlohaT4.MaxLength = 255
        Me.TxtUlohaT4.Name = "TxtUlohaT4"
        Me.TxtUlohaT4.Size = New System.Drawing.Size(576, 20)
        Me.TxtUlohaT4.TabIndex = 39
        Me.TxtUlohaT4.WordWrap = False
        '
        'LblUlohaT4
        '
        Me.LblUlohaT4.AutoEllipsis = True
        Me.LblUlohaT4.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUlohaT4.Location = New System.Drawing.Point(6, 212)
        Me.LblUlohaT4.Name = "LblUlohaT4"
        Me.LblUlohaT4.Size = New System.Drawing.Size(576, 22)
        Me.LblUlohaT4.TabIndex = 47
        Me.LblUlohaT4.Text = "Podrobnost řešení"
        Me.LblUlohaT4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TxtUlohaT3
        '
        Me.TxtUlohaT3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUlohaT3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtUlohaT3.Location = New System.Drawing.Point(6, 192)
        Me.TxtUlohaT3.MaxLength = 255
        Me.TxtUlohaT3.Name = "TxtUlohaT3"
        Me.TxtUlohaT3.Size = New System.Drawing.Size(576, 20)
        Me.TxtUlohaT3.TabIndex = 38
        Me.TxtUlohaT3.WordWrap = False
        '
        'LblUlohaT3
        '
        Me.LblUlohaT3.AutoEllipsis = True
        Me.LblUlohaT3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUlohaT3.Location = New System.Drawing.Point(6, 170)
        Me.LblUlohaT3.Name = "LblUlohaT3"
        Me.LblUlohaT3.Size = New System.Drawing.Size(576, 22)
        Me.LblUlohaT3.TabIndex = 46
        Me.LblUlohaT3.Text = "Časový rozsah řešení"
        Me.LblUlohaT3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TxtUlohaT2
        '
        Me.TxtUlohaT2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUlohaT2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtUlohaT2.Location = New System.Drawing.Point(6, 150)
        Me.TxtUlohaT2.MaxLength = 255
        Me.TxtUlohaT2.Name = "TxtUlohaT2"
        Me.TxtUlohaT2.Size = New System.Drawing.Size(576, 20)
        Me.TxtUlohaT2.TabIndex = 37
        Me.TxtUlohaT2.WordWrap = False
        '
        'LblUlohaT2
        '
        Me.LblUlohaT2.AutoEllipsis = True
        Me.LblUlohaT2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUlohaT2.Location = New System.Drawing.Point(6, 127)
        Me.LblUlohaT2.Name = "LblUlohaT2"
        Me.LblUlohaT2.Size = New System.Drawing.Size(576, 23)
        Me.LblUlohaT2.TabIndex = 45
        Me.LblUlohaT2.Text = "Oblast řešení"
        Me.LblUlohaT2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TxtUlohaT1
        '
        Me.TxtUlohaT1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUlohaT1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtUlohaT1.Location = New System.Drawing.Point(6, 107)
        Me.TxtUlohaT1.MaxLength = 100
        Me.TxtUlohaT1.Name = "TxtUlohaT1"
        Me.TxtUlohaT1.Size = New System.Drawing.Size(576, 20)
        Me.TxtUlohaT1.TabIndex = 36
        Me.TxtUlohaT1.WordWrap = False
        '
        'LblUlohaT1
        '
        Me.LblUlohaT1.AutoEllipsis = True
        Me.LblUlohaT1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUlohaT1.Location = New System.Drawing.Point(6, 87)
        Me.LblUlohaT1.Name = "LblUlohaT1"
        Me.LblUlohaT1.Size = New System.Drawing.Size(576, 20)
        Me.LblUlohaT1.TabIndex = 42
        Me.LblUlohaT1.Text = "Název úlohy"
        Me.LblUlohaT1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'SplitContainerR
        '
        Me.SplitContainerR.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitContainerR.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerR.Location = New System.Drawing.Point(6, 6)
        Me.SplitContainerR.Name = "SplitContainerR"
        '
        'SplitContainerR.Panel1
        '
        Me.SplitContainerR.Panel1.Controls.Add(Me.TxtUlohaDatum)
        Me.SplitContainerR.Panel1.Controls.Add(Me.LblUlohaDatum)
        Me.SplitContainerR.Panel1.Controls.Add(Me.TxtUlohaTyp)
        Me.SplitContainerR.Panel1.Controls.Add(Me.LblUlohaTyp)
        Me.SplitContainerR.Panel1MinSize = 100
        '
        'SplitContainerR.Panel2
        '
        Me.SplitContainerR.Panel2.Controls.Add(Me.TxtUlohaStav)
        Me.SplitContainerR.Panel2.Controls.Add(Me.LblUlohaStav)
        Me.SplitContainerR.Panel2.Controls.Add(Me.TxtUlohaID)
        Me.SplitContainerR.Panel2.Controls.Add(Me.LblUlohaID)
        Me.SplitContainerR.Panel2MinSize = 100
        Me.SplitContainerR.Size = New System.Drawing.Size(576, 81)
        Me.SplitContainerR.SplitterDistance = 120
        Me.SplitContainerR.TabIndex = 44
        Me.SplitContainerR.TabStop = False
        '
        'TxtUlohaDatum
        '
        Me.TxtUlohaDatum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUlohaDatum.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtUlohaDatum.Location = New System.Drawing.Point(0, 61)
        Me.TxtUlohaDatum.MaxLength = 100
        Me.TxtUlohaDatum.Name = "TxtUlohaDatum"
        Me.TxtUlohaDatum.ReadOnly = True
        Me.TxtUlohaDatum.Size = New System.Drawing.Size(120, 20)
        Me.TxtUlohaDatum.TabIndex = 28
        Me.TxtUlohaDatum.TabStop = False
        Me.TxtUlohaDatum.WordWrap = False
        '
        'LblUlohaDatum
        '
        Me.LblUlohaDatum.AutoEllipsis = True
        Me.LblUlohaDatum.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUlohaDatum.Location = New System.Drawing.Point(0, 41)
        Me.LblUlohaDatum.Name = "LblUlohaDatum"
        Me.LblUlohaDatum.Size = New System.Drawing.Size(120, 20)
        Me.LblUlohaDatum.TabIndex = 29
        Me.LblUlohaDatum.Text = "Datum řešení úlohy"
        Me.LblUlohaDatum.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TxtUlohaTyp
        '
        Me.TxtUlohaTyp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUlohaTyp.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtUlohaTyp.Location = New System.Drawing.Point(0, 21)
        Me.TxtUlohaTyp.MaxLength = 20
        Me.TxtUlohaTyp.Name = "TxtUlohaTyp"
        Me.TxtUlohaTyp.ReadOnly = True
        Me.TxtUlohaTyp.Size = New System.Drawing.Size(120, 20)
        Me.TxtUlohaTyp.TabIndex = 12
        Me.TxtUlohaTyp.TabStop = False
        Me.TxtUlohaTyp.WordWrap = False
        '
        'LblUlohaTyp
        '
        Me.LblUlohaTyp.AutoEllipsis = True
        Me.LblUlohaTyp.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUlohaTyp.Location = New System.Drawing.Point(0, 0)
        Me.LblUlohaTyp.Name = "LblUlohaTyp"
        Me.LblUlohaTyp.Size = New System.Drawing.Size(120, 21)
        Me.LblUlohaTyp.TabIndex = 11
        Me.LblUlohaTyp.Text = "Typ úlohy/sestavení"
        Me.LblUlohaTyp.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TxtUlohaStav
        '
        Me.TxtUlohaStav.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUlohaStav.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtUlohaStav.Location = New System.Drawing.Point(0, 61)
        Me.TxtUlohaStav.MaxLength = 100
        Me.TxtUlohaStav.Name = "TxtUlohaStav"
        Me.TxtUlohaStav.ReadOnly = True
        Me.TxtUlohaStav.Size = New System.Drawing.Size(452, 20)
        Me.TxtUlohaStav.TabIndex = 30
        Me.TxtUlohaStav.TabStop = False
        Me.TxtUlohaStav.WordWrap = False
        '
        'LblUlohaStav
        '
        Me.LblUlohaStav.AutoEllipsis = True
        Me.LblUlohaStav.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUlohaStav.Location = New System.Drawing.Point(0, 41)
        Me.LblUlohaStav.Name = "LblUlohaStav"
        Me.LblUlohaStav.Size = New System.Drawing.Size(452, 20)
        Me.LblUlohaStav.TabIndex = 31
        Me.LblUlohaStav.Text = "Stav řešení úlohy"
        Me.LblUlohaStav.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TxtUlohaID
        '
        Me.TxtUlohaID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUlohaID.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtUlohaID.Location = New System.Drawing.Point(0, 21)
        Me.TxtUlohaID.MaxLength = 20
        Me.TxtUlohaID.Name = "TxtUlohaID"
        Me.TxtUlohaID.ReadOnly = True
        Me.TxtUlohaID.Size = New System.Drawing.Size(452, 20)
        Me.TxtUlohaID.TabIndex = 1
        Me.TxtUlohaID.TabStop = False
        Me.TxtUlohaID.WordWrap = False
        '
        'LblUlohaID
        '
        Me.LblUlohaID.AutoEllipsis = True
        Me.LblUlohaID.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUlohaID.Location = New System.Drawing.Point(0, 0)
        Me.LblUlohaID.Name = "LblUlohaID"
        Me.LblUlohaID.Size = New System.Drawing.Size(452, 21)
        Me.LblUlohaID.TabIndex = 10
        Me.LblUlohaID.Text = "Úloha"
        Me.LblUlohaID.TextAlign = System.Drawing.ContentAlignment.BottomLeft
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
        Me.LblHead.Size = New System.Drawing.Size(862, 18)
        Me.LblHead.TabIndex = 16
        Me.LblHead.Text = "VSTOOLS.UI"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblClose
        '
        Me.LblClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.White
        Me.LblClose.Image = CType(resources.GetObject("LblClose.Image"), System.Drawing.Image)
        Me.LblClose.Location = New System.Drawing.Point(841, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblClose.Size = New System.Drawing.Size(21, 18)
        Me.LblClose.TabIndex = 19
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblMin
        '
        Me.LblMin.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblMin.ForeColor = System.Drawing.Color.White
        Me.LblMin.Image = CType(resources.GetObject("LblMin.Image"), System.Drawing.Image)
        Me.LblMin.Location = New System.Drawing.Point(821, 0)
        Me.LblMin.Name = "LblMin"
        Me.LblMin.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblMin.Size = New System.Drawing.Size(20, 18)
        Me.LblMin.TabIndex = 18
        Me.LblMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlHead
        '
        Me.PnlHead.Controls.Add(Me.LblMin)
        Me.PnlHead.Controls.Add(Me.LblClose)
        Me.PnlHead.Controls.Add(Me.LblHead)
        Me.PnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlHead.Location = New System.Drawing.Point(9, 9)
        Me.PnlHead.Name = "PnlHead"
        Me.PnlHead.Size = New System.Drawing.Size(862, 18)
        Me.PnlHead.TabIndex = 56
        '
        'FrmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(880, 560)
        Me.Controls.Add(Me.SplitContainerLR)
        Me.Controls.Add(Me.SplitContainerBottom)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.PnlHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.MinimumSize = New System.Drawing.Size(700, 500)
        Me.Name = "FrmMain"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VSTOOLS USER INTERFACE"
        Me.PnlL2A.ResumeLayout(False)
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.SplitContainerBottom.Panel1.ResumeLayout(False)
        Me.SplitContainerBottom.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerBottom.ResumeLayout(False)
        Me.SplitContainerLR.Panel1.ResumeLayout(False)
        Me.SplitContainerLR.Panel2.ResumeLayout(False)
        Me.SplitContainerLR.Panel2.PerformLayout()
        CType(Me.SplitContainerLR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLR.ResumeLayout(False)
        Me.SplitContainerL.Panel1.ResumeLayout(False)
        Me.SplitContainerL.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerL.ResumeLayout(False)
        Me.PnlL1A.ResumeLayout(False)
        Me.SplitContainerR.Panel1.ResumeLayout(False)
        Me.SplitContainerR.Panel1.PerformLayout()
        Me.SplitContainerR.Panel2.ResumeLayout(False)
        Me.SplitContainerR.Panel2.PerformLayout()
        CType(Me.SplitContainerR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerR.ResumeLayout(False)
        Me.PnlHead.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
