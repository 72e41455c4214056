<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmViewHtml
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmViewHtml))
        Me.WBrowser = New System.Windows.Forms.WebBrowser()
        Me.WBMenu = New System.Windows.Forms.MenuStrip()
        Me.WBMenuSTC = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuC = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuT = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuS = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuFS = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuVT = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuD = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuCS = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuG = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.WBMenuIO = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuCD = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuCX = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuCK = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuCR = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuCC = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuCP = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuTCS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.WBMenuTF = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuTP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.WBMenuSC = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuTisk = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuDFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuDPrev = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuDNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuDNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuDLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuDInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.WBMenuDFiltr = New System.Windows.Forms.ToolStripTextBox()
        Me.WBMenuDDo = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer()
        Me.ListViewData = New System.Windows.Forms.ListView()
        Me.ColumnHeaderDataA = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderDataN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.LblResize = New System.Windows.Forms.Label()
        Me.PnlHead = New System.Windows.Forms.Panel()
        Me.PnlBottom = New System.Windows.Forms.Panel()
        Me.PnlBottomBg = New System.Windows.Forms.Panel()
        Me.WBMenu.SuspendLayout()
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.PnlHead.SuspendLayout()
        Me.PnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'WBrowser
        '
        Me.WBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WBrowser.Margin = New System.Windows.Forms.Padding(4)
        Me.WBrowser.MinimumSize = New System.Drawing.Size(27, 25)
        Me.WBrowser.Name = "WBrowser"
        Me.WBrowser.Size = New System.Drawing.Size(864, 451)
        Me.WBrowser.TabIndex = 0
        '
        'WBMenu
        '
        Me.WBMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.WBMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WBMenuSTC, Me.WBMenuC, Me.WBMenuT, Me.WBMenuS, Me.WBMenuZ, Me.WBMenuTisk, Me.WBMenuDFirst, Me.WBMenuDPrev, Me.WBMenuDNum, Me.WBMenuDNext, Me.WBMenuDLast, Me.WBMenuDInfo, Me.WBMenuDFiltr, Me.WBMenuDDo})
        Me.WBMenu.Location = New System.Drawing.Point(12, 38)
        Me.WBMenu.Name = "WBMenu"
        Me.WBMenu.ShowItemToolTips = True
        Me.WBMenu.Size = New System.Drawing.Size(1084, 31)
        Me.WBMenu.TabIndex = 2
        Me.WBMenu.Text = "MenuStrip1"
        '
        'WBMenuSTC
        '
        Me.WBMenuSTC.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.WBMenuSTC.Name = "WBMenuSTC"
        Me.WBMenuSTC.Size = New System.Drawing.Size(46, 27)
        Me.WBMenuSTC.Text = "Vše"
        '
        'WBMenuC
        '
        Me.WBMenuC.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.WBMenuC.Name = "WBMenuC"
        Me.WBMenuC.Size = New System.Drawing.Size(80, 27)
        Me.WBMenuC.Text = "Číselníky"
        '
        'WBMenuT
        '
        Me.WBMenuT.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.WBMenuT.Name = "WBMenuT"
        Me.WBMenuT.Size = New System.Drawing.Size(72, 27)
        Me.WBMenuT.Text = "Tabulky"
        '
        'WBMenuS
        '
        Me.WBMenuS.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.WBMenuS.Name = "WBMenuS"
        Me.WBMenuS.Size = New System.Drawing.Size(126, 27)
        Me.WBMenuS.Text = "Přehled tabulek"
        '
        'WBMenuZ
        '
        Me.WBMenuZ.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WBMenuFS, Me.WBMenuVT, Me.WBMenuD, Me.WBMenuCS, Me.WBMenuG, Me.ToolStripMenuItem2, Me.WBMenuIO, Me.WBMenuCD, Me.WBMenuCX, Me.WBMenuCK, Me.WBMenuCR, Me.WBMenuCC, Me.WBMenuCP, Me.WBMenuTCS, Me.ToolStripMenuItem1, Me.WBMenuTF, Me.WBMenuTS, Me.WBMenuTP, Me.ToolStripMenuItem3, Me.WBMenuSC})
        Me.WBMenuZ.Name = "WBMenuZ"
        Me.WBMenuZ.Size = New System.Drawing.Size(90, 27)
        Me.WBMenuZ.Text = "Zobrazení"
        '
        'WBMenuFS
        '
        Me.WBMenuFS.CheckOnClick = True
        Me.WBMenuFS.Name = "WBMenuFS"
        Me.WBMenuFS.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuFS.Text = "Filtr sestavení"
        '
        'WBMenuVT
        '
        Me.WBMenuVT.CheckOnClick = True
        Me.WBMenuVT.Name = "WBMenuVT"
        Me.WBMenuVT.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuVT.Text = "Všechny tabulky"
        '
        'WBMenuD
        '
        Me.WBMenuD.CheckOnClick = True
        Me.WBMenuD.Name = "WBMenuD"
        Me.WBMenuD.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuD.Text = "Data"
        '
        'WBMenuCS
        '
        Me.WBMenuCS.CheckOnClick = True
        Me.WBMenuCS.Name = "WBMenuCS"
        Me.WBMenuCS.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuCS.Text = "Vypsat jen sloupce používané v sestavení"
        '
        'WBMenuG
        '
        Me.WBMenuG.Checked = True
        Me.WBMenuG.CheckOnClick = True
        Me.WBMenuG.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WBMenuG.Name = "WBMenuG"
        Me.WBMenuG.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuG.Text = "Vypsat také referenční geografická data"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(379, 6)
        '
        'WBMenuIO
        '
        Me.WBMenuIO.CheckOnClick = True
        Me.WBMenuIO.Name = "WBMenuIO"
        Me.WBMenuIO.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuIO.Text = "Příznak vstupního/výstupního sloupce"
        '
        'WBMenuCD
        '
        Me.WBMenuCD.Checked = True
        Me.WBMenuCD.CheckOnClick = True
        Me.WBMenuCD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WBMenuCD.Name = "WBMenuCD"
        Me.WBMenuCD.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuCD.Text = "Vypsat datové typy sloupců"
        '
        'WBMenuCX
        '
        Me.WBMenuCX.CheckOnClick = True
        Me.WBMenuCX.Name = "WBMenuCX"
        Me.WBMenuCX.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuCX.Text = "Vypsat definice povinných položek"
        '
        'WBMenuCK
        '
        Me.WBMenuCK.CheckOnClick = True
        Me.WBMenuCK.Name = "WBMenuCK"
        Me.WBMenuCK.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuCK.Text = "Vypsat definici primárního klíče tabulky"
        '
        'WBMenuCR
        '
        Me.WBMenuCR.CheckOnClick = True
        Me.WBMenuCR.Name = "WBMenuCR"
        Me.WBMenuCR.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuCR.Text = "Vypsat reference na nadřízené tabulky"
        '
        'WBMenuCC
        '
        Me.WBMenuCC.CheckOnClick = True
        Me.WBMenuCC.Name = "WBMenuCC"
        Me.WBMenuCC.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuCC.Text = "Vypsat reference na číselníky/seznamy"
        '
        'WBMenuCP
        '
        Me.WBMenuCP.CheckOnClick = True
        Me.WBMenuCP.Name = "WBMenuCP"
        Me.WBMenuCP.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuCP.Text = "Vypsat poznámky ke sloupcům"
        '
        'WBMenuTCS
        '
        Me.WBMenuTCS.CheckOnClick = True
        Me.WBMenuTCS.Name = "WBMenuTCS"
        Me.WBMenuTCS.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuTCS.Text = "Vypisovat systémové kódy tabulek/číselníků"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(379, 6)
        '
        'WBMenuTF
        '
        Me.WBMenuTF.Checked = True
        Me.WBMenuTF.CheckOnClick = True
        Me.WBMenuTF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WBMenuTF.Name = "WBMenuTF"
        Me.WBMenuTF.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuTF.Text = "Vypsat pro tabulky název datového souboru"
        '
        'WBMenuTS
        '
        Me.WBMenuTS.Checked = True
        Me.WBMenuTS.CheckOnClick = True
        Me.WBMenuTS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WBMenuTS.Name = "WBMenuTS"
        Me.WBMenuTS.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuTS.Text = "Vypsat pro tabulky seznam sestavení"
        '
        'WBMenuTP
        '
        Me.WBMenuTP.Checked = True
        Me.WBMenuTP.CheckOnClick = True
        Me.WBMenuTP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WBMenuTP.Name = "WBMenuTP"
        Me.WBMenuTP.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuTP.Text = "Vypsat pro tabulky poznámky"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(379, 6)
        '
        'WBMenuSC
        '
        Me.WBMenuSC.Name = "WBMenuSC"
        Me.WBMenuSC.Size = New System.Drawing.Size(382, 26)
        Me.WBMenuSC.Text = "Změnit počet sloupců v přehledu tabulek"
        '
        'WBMenuTisk
        '
        Me.WBMenuTisk.Name = "WBMenuTisk"
        Me.WBMenuTisk.Size = New System.Drawing.Size(48, 27)
        Me.WBMenuTisk.Text = "Tisk"
        '
        'WBMenuDFirst
        '
        Me.WBMenuDFirst.Name = "WBMenuDFirst"
        Me.WBMenuDFirst.Size = New System.Drawing.Size(47, 27)
        Me.WBMenuDFirst.Text = "|<<"
        '
        'WBMenuDPrev
        '
        Me.WBMenuDPrev.Name = "WBMenuDPrev"
        Me.WBMenuDPrev.Size = New System.Drawing.Size(43, 27)
        Me.WBMenuDPrev.Text = "<<"
        '
        'WBMenuDNum
        '
        Me.WBMenuDNum.Name = "WBMenuDNum"
        Me.WBMenuDNum.Size = New System.Drawing.Size(53, 27)
        Me.WBMenuDNum.Text = "1 / 1"
        '
        'WBMenuDNext
        '
        Me.WBMenuDNext.Name = "WBMenuDNext"
        Me.WBMenuDNext.Size = New System.Drawing.Size(43, 27)
        Me.WBMenuDNext.Text = ">>"
        '
        'WBMenuDLast
        '
        Me.WBMenuDLast.Name = "WBMenuDLast"
        Me.WBMenuDLast.Size = New System.Drawing.Size(47, 27)
        Me.WBMenuDLast.Text = ">>|"
        '
        'WBMenuDInfo
        '
        Me.WBMenuDInfo.Name = "WBMenuDInfo"
        Me.WBMenuDInfo.Size = New System.Drawing.Size(94, 27)
        Me.WBMenuDInfo.Text = "0 záznamů"
        Me.WBMenuDInfo.ToolTipText = """Filtr: všechny záznamy"""
        '
        'WBMenuDFiltr
        '
        Me.WBMenuDFiltr.BackColor = System.Drawing.Color.White
        Me.WBMenuDFiltr.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.WBMenuDFiltr.Name = "WBMenuDFiltr"
        Me.WBMenuDFiltr.Size = New System.Drawing.Size(132, 27)
        Me.WBMenuDFiltr.ToolTipText = "Filtr (pro fulltextové vyhledávání FILTR, pro vyhledávání ve sloupci CISLOSLOUPC" &
    "E:FILTR, prázdná hodnota CISLOSLOUPCE:NULL, není prázdná hodnota CISLOSLOUPCE:NO" &
    "TNULL)"
        '
        'WBMenuDDo
        '
        Me.WBMenuDDo.Name = "WBMenuDDo"
        Me.WBMenuDDo.Size = New System.Drawing.Size(43, 27)
        Me.WBMenuDDo.Text = ">>"
        Me.WBMenuDDo.ToolTipText = "Vyhledat"
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.Location = New System.Drawing.Point(12, 69)
        Me.SplitContainerMain.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.ListViewData)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.WBrowser)
        Me.SplitContainerMain.Size = New System.Drawing.Size(1084, 451)
        Me.SplitContainerMain.SplitterDistance = 215
        Me.SplitContainerMain.SplitterWidth = 5
        Me.SplitContainerMain.TabIndex = 4
        '
        'ListViewData
        '
        Me.ListViewData.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ListViewData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListViewData.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderDataA, Me.ColumnHeaderDataN})
        Me.ListViewData.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ListViewData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ListViewData.FullRowSelect = True
        Me.ListViewData.GridLines = True
        Me.ListViewData.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewData.HideSelection = False
        Me.ListViewData.LabelWrap = False
        Me.ListViewData.Location = New System.Drawing.Point(0, 0)
        Me.ListViewData.Margin = New System.Windows.Forms.Padding(4)
        Me.ListViewData.MultiSelect = False
        Me.ListViewData.Name = "ListViewData"
        Me.ListViewData.ShowItemToolTips = True
        Me.ListViewData.Size = New System.Drawing.Size(215, 451)
        Me.ListViewData.TabIndex = 0
        Me.ListViewData.TileSize = New System.Drawing.Size(140, 40)
        Me.ListViewData.UseCompatibleStateImageBehavior = False
        Me.ListViewData.View = System.Windows.Forms.View.Tile
        '
        'ColumnHeaderDataA
        '
        Me.ColumnHeaderDataA.Width = 160
        '
        'LblHead
        '
        Me.LblHead.BackColor = System.Drawing.Color.Transparent
        Me.LblHead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = My.Resources.Resources.stripe
        Me.LblHead.Location = New System.Drawing.Point(0, 0)
        Me.LblHead.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblHead.Size = New System.Drawing.Size(1034, 21)
        Me.LblHead.TabIndex = 16
        Me.LblHead.Text = "Zobrazení výstupu"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblClose
        '
        Me.LblClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.White
        Me.LblClose.Image = My.Resources.Resources.icoclose
        Me.LblClose.Location = New System.Drawing.Point(1059, 0)
        Me.LblClose.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblClose.Size = New System.Drawing.Size(25, 21)
        Me.LblClose.TabIndex = 19
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblMin
        '
        Me.LblMin.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblMin.ForeColor = System.Drawing.Color.White
        Me.LblMin.Image = My.Resources.Resources.icomin
        Me.LblMin.Location = New System.Drawing.Point(1034, 0)
        Me.LblMin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblMin.Name = "LblMin"
        Me.LblMin.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblMin.Size = New System.Drawing.Size(25, 21)
        Me.LblMin.TabIndex = 18
        Me.LblMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblResize
        '
        Me.LblResize.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblResize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblResize.ForeColor = System.Drawing.Color.White
        Me.LblResize.Image = My.Resources.Resources.icoresize
        Me.LblResize.Location = New System.Drawing.Point(1054, 6)
        Me.LblResize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblResize.Name = "LblResize"
        Me.LblResize.Size = New System.Drawing.Size(30, 30)
        Me.LblResize.TabIndex = 26
        Me.LblResize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlHead
        '
        Me.PnlHead.Controls.Add(Me.LblHead)
        Me.PnlHead.Controls.Add(Me.LblMin)
        Me.PnlHead.Controls.Add(Me.LblClose)
        Me.PnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlHead.Location = New System.Drawing.Point(12, 11)
        Me.PnlHead.Name = "PnlHead"
        Me.PnlHead.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.PnlHead.Size = New System.Drawing.Size(1084, 27)
        Me.PnlHead.TabIndex = 57
        '
        'PnlBottom
        '
        Me.PnlBottom.Controls.Add(Me.LblResize)
        Me.PnlBottom.Controls.Add(Me.PnlBottomBg)
        Me.PnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBottom.Location = New System.Drawing.Point(12, 520)
        Me.PnlBottom.Name = "PnlBottom"
        Me.PnlBottom.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.PnlBottom.Size = New System.Drawing.Size(1084, 36)
        Me.PnlBottom.TabIndex = 58
        '
        'PnlBottomBg
        '
        Me.PnlBottomBg.BackColor = System.Drawing.Color.DimGray
        Me.PnlBottomBg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlBottomBg.Location = New System.Drawing.Point(0, 6)
        Me.PnlBottomBg.Name = "PnlBottomBg"
        Me.PnlBottomBg.Size = New System.Drawing.Size(1084, 30)
        Me.PnlBottomBg.TabIndex = 0
        '
        'FrmViewHtml
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1108, 567)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.WBMenu)
        Me.Controls.Add(Me.PnlHead)
        Me.Controls.Add(Me.PnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.WBMenu
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(533, 246)
        Me.Name = "FrmViewHtml"
        Me.Padding = New System.Windows.Forms.Padding(12, 11, 12, 11)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zobrazení výstupu"
        Me.WBMenu.ResumeLayout(False)
        Me.WBMenu.PerformLayout()
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        Me.PnlHead.ResumeLayout(False)
        Me.PnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WBrowser As WebBrowser
    Friend WithEvents WBMenu As MenuStrip
    Friend WithEvents WBMenuTisk As ToolStripMenuItem
    Friend WithEvents WBMenuS As ToolStripMenuItem
    Friend WithEvents WBMenuT As ToolStripMenuItem
    Friend WithEvents WBMenuC As ToolStripMenuItem
    Friend WithEvents WBMenuZ As ToolStripMenuItem
    Friend WithEvents WBMenuFS As ToolStripMenuItem
    Friend WithEvents WBMenuVT As ToolStripMenuItem
    Friend WithEvents WBMenuD As ToolStripMenuItem
    Friend WithEvents SplitContainerMain As SplitContainer
    Friend WithEvents ListViewData As ListView
    Friend WithEvents ColumnHeaderDataA As ColumnHeader
    Friend WithEvents ColumnHeaderDataN As ColumnHeader
    Friend WithEvents WBMenuDFirst As ToolStripMenuItem
    Friend WithEvents WBMenuDPrev As ToolStripMenuItem
    Friend WithEvents WBMenuDNum As ToolStripMenuItem
    Friend WithEvents WBMenuDNext As ToolStripMenuItem
    Friend WithEvents WBMenuDLast As ToolStripMenuItem
    Friend WithEvents WBMenuDInfo As ToolStripMenuItem
    Friend WithEvents WBMenuIO As ToolStripMenuItem
    Friend WithEvents WBMenuCS As ToolStripMenuItem
    Friend WithEvents WBMenuTS As ToolStripMenuItem
    Friend WithEvents WBMenuTF As ToolStripMenuItem
    Friend WithEvents WBMenuCD As ToolStripMenuItem
    Friend WithEvents WBMenuCK As ToolStripMenuItem
    Friend WithEvents WBMenuCR As ToolStripMenuItem
    Friend WithEvents WBMenuCP As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents WBMenuCC As ToolStripMenuItem
    Friend WithEvents WBMenuTCS As ToolStripMenuItem
    Friend WithEvents WBMenuDFiltr As ToolStripTextBox
    Friend WithEvents WBMenuDDo As ToolStripMenuItem
    Friend WithEvents WBMenuG As ToolStripMenuItem
    Friend WithEvents WBMenuCX As ToolStripMenuItem
    Friend WithEvents LblHead As Label
    Friend WithEvents LblClose As Label
    Friend WithEvents LblMin As Label
    Friend WithEvents LblResize As Label
    Friend WithEvents WBMenuSTC As ToolStripMenuItem
    Friend WithEvents WBMenuSC As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents WBMenuTP As ToolStripMenuItem
    Friend WithEvents PnlHead As Panel
    Friend WithEvents PnlBottom As Panel
    Friend WithEvents PnlBottomBg As Panel
End Class
