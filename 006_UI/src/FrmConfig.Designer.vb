Partial Class FrmConfig
    Inherits System.Windows.Forms.Form

    'Poznámka: Následující procedura je vyžadována Návrhářem Windows Forms
    'Může být upravována pomocí Návrháře Windows Forms.  
    'Neupravovat v editoru kódu.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfig))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabUlohaCopycompare = New System.Windows.Forms.TabPage()
        Me.DGUlohaCopycompare = New System.Windows.Forms.DataGridView()
        Me.DGUlohacopycompareCol1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DGUlohacopycompareCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohacopycompareCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohacopycompareCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohacopycompareCol7 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGUlohacopycompareCol8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGUlohacopycompareCol6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohacopycompareCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUlohaHelp = New System.Windows.Forms.TabPage()
        Me.DGUlohaHelp = New System.Windows.Forms.DataGridView()
        Me.DGUlohahelpCol1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DGUlohahelpCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohahelpCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohahelpCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohahelpCol5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGUlohahelpCol6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUlohaRun = New System.Windows.Forms.TabPage()
        Me.DGUlohaRun = New System.Windows.Forms.DataGridView()
        Me.DGUloharunCol1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DGUloharunCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGUloharunCol11 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGUloharunCol12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUloharunCol7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DgUloharunCol8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUlohaEdit = New System.Windows.Forms.TabPage()
        Me.DGUlohaEdit = New System.Windows.Forms.DataGridView()
        Me.DGUlohaeditCol1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DGUlohaeditCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGUlohaeditCol10 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGUlohaeditCol11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaeditCol7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUloha = New System.Windows.Forms.TabPage()
        Me.DGUloha = New System.Windows.Forms.DataGridView()
        Me.DGUlohaCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohaCol4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TabStat = New System.Windows.Forms.TabPage()
        Me.DGStat = New System.Windows.Forms.DataGridView()
        Me.DGStatCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGStatCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGStatCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabGrafCode = New System.Windows.Forms.TabPage()
        Me.DGGrafcode = New System.Windows.Forms.DataGridView()
        Me.DGGrafcodeCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGGrafcodeCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGGrafcodeCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGGrafcodeCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabGraf = New System.Windows.Forms.TabPage()
        Me.DGGraf = New System.Windows.Forms.DataGridView()
        Me.DGGrafCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGGrafCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGGrafCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabCode = New System.Windows.Forms.TabPage()
        Me.DGCode = New System.Windows.Forms.DataGridView()
        Me.DGCodeCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGCodeCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGCodeCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGCodeCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabFile = New System.Windows.Forms.TabPage()
        Me.DGFile = New System.Windows.Forms.DataGridView()
        Me.DGFileCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGFileCol11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUISpravaUloh = New System.Windows.Forms.TabPage()
        Me.DGUI = New System.Windows.Forms.DataGridView()
        Me.DGUICol1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DGUICol2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DGUICol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabsConfig = New System.Windows.Forms.TabControl()
        Me.TabUIParametry = New System.Windows.Forms.TabPage()
        Me.LblUIAdminR = New System.Windows.Forms.Label()
        Me.CmbUIAdminR = New System.Windows.Forms.ComboBox()
        Me.LblInfo1 = New System.Windows.Forms.Label()
        Me.CmbCheckWM3 = New System.Windows.Forms.ComboBox()
        Me.LblCheckWM3 = New System.Windows.Forms.Label()
        Me.CmbUlozisteDef = New System.Windows.Forms.ComboBox()
        Me.LblUIUlozisteDef = New System.Windows.Forms.Label()
        Me.LblUIMode = New System.Windows.Forms.Label()
        Me.CmbUIMode = New System.Windows.Forms.ComboBox()
        Me.LblUIAdmin = New System.Windows.Forms.Label()
        Me.CmbUIStartdlg = New System.Windows.Forms.ComboBox()
        Me.LblUILocks = New System.Windows.Forms.Label()
        Me.CmbUILocks = New System.Windows.Forms.ComboBox()
        Me.LblUIStartdlg = New System.Windows.Forms.Label()
        Me.CmbUIAdmin = New System.Windows.Forms.ComboBox()
        Me.TabObecne = New System.Windows.Forms.TabPage()
        Me.TxtUISeparator = New System.Windows.Forms.TextBox()
        Me.LblUISeparator = New System.Windows.Forms.Label()
        Me.TabSestaveni = New System.Windows.Forms.TabPage()
        Me.DGSestaveni = New System.Windows.Forms.DataGridView()
        Me.DGSestaveniCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGSestaveniCol5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGSestaveniCol6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGSestaveniCol7 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGSestaveniCol8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGSestaveniCol9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabCodeDef = New System.Windows.Forms.TabPage()
        Me.DGCodeDef = New System.Windows.Forms.DataGridView()
        Me.DGCodeDefCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGCodeDefCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGCodeDefCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabStatCode = New System.Windows.Forms.TabPage()
        Me.DGStatcode = New System.Windows.Forms.DataGridView()
        Me.DGStatcodeCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGStatcodeCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGStatcodeCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGStatcodeCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabUlohaMenu = New System.Windows.Forms.TabPage()
        Me.DGUlohaMenu = New System.Windows.Forms.DataGridView()
        Me.DGUlohamenuCol1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DGUlohamenuCol2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DGUlohamenuCol3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DGUlohamenuCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGUlohamenuCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabProjektWebmap = New System.Windows.Forms.TabPage()
        Me.DGProjektWebmap = New System.Windows.Forms.DataGridView()
        Me.DGProjektWebmapCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGProjektWebmapCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGProjektWebmapCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGProjektWebmapCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGProjektWebmapCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PnlDM = New System.Windows.Forms.Panel()
        Me.BtnSaveCfg = New System.Windows.Forms.Button()
        Me.BtnSDMT = New System.Windows.Forms.Button()
        Me.BtnSDMS = New System.Windows.Forms.Button()
        Me.BtnDMC = New System.Windows.Forms.Button()
        Me.BtnSDMC = New System.Windows.Forms.Button()
        Me.BtnDMT = New System.Windows.Forms.Button()
        Me.BtnDMS = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.LblResize = New System.Windows.Forms.Label()
        Me.PnlHead = New System.Windows.Forms.Panel()
        Me.PnlBottom = New System.Windows.Forms.Panel()
        Me.LblUkT = New System.Windows.Forms.Label()
        Me.TabUlohaCopycompare.SuspendLayout()
        CType(Me.DGUlohaCopycompare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUlohaHelp.SuspendLayout()
        CType(Me.DGUlohaHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUlohaRun.SuspendLayout()
        CType(Me.DGUlohaRun, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUlohaEdit.SuspendLayout()
        CType(Me.DGUlohaEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUloha.SuspendLayout()
        CType(Me.DGUloha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabStat.SuspendLayout()
        CType(Me.DGStat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGrafCode.SuspendLayout()
        CType(Me.DGGrafcode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGraf.SuspendLayout()
        CType(Me.DGGraf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCode.SuspendLayout()
        CType(Me.DGCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabFile.SuspendLayout()
        CType(Me.DGFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUISpravaUloh.SuspendLayout()
        CType(Me.DGUI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabsConfig.SuspendLayout()
        Me.TabUIParametry.SuspendLayout()
        Me.TabObecne.SuspendLayout()
        Me.TabSestaveni.SuspendLayout()
        CType(Me.DGSestaveni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCodeDef.SuspendLayout()
        CType(Me.DGCodeDef, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabStatCode.SuspendLayout()
        CType(Me.DGStatcode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabUlohaMenu.SuspendLayout()
        CType(Me.DGUlohaMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabProjektWebmap.SuspendLayout()
        CType(Me.DGProjektWebmap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlDM.SuspendLayout()
        Me.PnlHead.SuspendLayout()
        Me.PnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabUlohaCopycompare
        '
        Me.TabUlohaCopycompare.Controls.Add(Me.DGUlohaCopycompare)
        Me.TabUlohaCopycompare.Location = New System.Drawing.Point(4, 25)
        Me.TabUlohaCopycompare.Margin = New System.Windows.Forms.Padding(4)
        Me.TabUlohaCopycompare.Name = "TabUlohaCopycompare"
        Me.TabUlohaCopycompare.Size = New System.Drawing.Size(1074, 383)
        Me.TabUlohaCopycompare.TabIndex = 9
        Me.TabUlohaCopycompare.Text = "Úlohy - vstupní a výstupní data"
        Me.TabUlohaCopycompare.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUlohaCopycompare.UseVisualStyleBackColor = True
        '
        'DGUlohaCopycompare
        '
        Me.DGUlohaCopycompare.ColumnHeadersHeight = 29
        Me.DGUlohaCopycompare.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUlohaCopycompare.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUlohacopycompareCol1, Me.DGUlohacopycompareCol2, Me.DGUlohacopycompareCol3, Me.DGUlohacopycompareCol5, Me.DGUlohacopycompareCol7, Me.DGUlohacopycompareCol8, Me.DGUlohacopycompareCol6, Me.DGUlohacopycompareCol4})
        Me.DGUlohaCopycompare.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUlohaCopycompare.Location = New System.Drawing.Point(0, 0)
        Me.DGUlohaCopycompare.Margin = New System.Windows.Forms.Padding(4)
        Me.DGUlohaCopycompare.Name = "DGUlohacopycompare"
        Me.DGUlohaCopycompare.RowHeadersWidth = 51
        Me.DGUlohaCopycompare.Size = New System.Drawing.Size(1074, 383)
        Me.DGUlohaCopycompare.TabIndex = 1
        '
        'DGUlohacopycompareCol1
        '
        Me.DGUlohacopycompareCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohacopycompareCol1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DGUlohacopycompareCol1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohacopycompareCol1.HeaderText = "Sestavení"
        Me.DGUlohacopycompareCol1.MinimumWidth = 6
        Me.DGUlohacopycompareCol1.Name = "DGUlohacopycompareCol1"
        Me.DGUlohacopycompareCol1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohacopycompareCol1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohacopycompareCol1.ToolTipText = "Systémový kód sestavení modelu"
        Me.DGUlohacopycompareCol1.Width = 99
        '
        'DGUlohacopycompareCol2
        '
        Me.DGUlohacopycompareCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohacopycompareCol2.HeaderText = "Tabulka"
        Me.DGUlohacopycompareCol2.MinimumWidth = 6
        Me.DGUlohacopycompareCol2.Name = "DGUlohacopycompareCol2"
        Me.DGUlohacopycompareCol2.ToolTipText = "Systémový kód tabulky"
        Me.DGUlohacopycompareCol2.Width = 88
        '
        'DGUlohacopycompareCol3
        '
        Me.DGUlohacopycompareCol3.HeaderText = "Vstupní/výstupní data"
        Me.DGUlohacopycompareCol3.MinimumWidth = 6
        Me.DGUlohacopycompareCol3.Name = "DGUlohacopycompareCol3"
        Me.DGUlohacopycompareCol3.ToolTipText = resources.GetString("DGUlohacopycompareCol3.ToolTipText")
        Me.DGUlohacopycompareCol3.Width = 200
        '
        'DGUlohacopycompareCol5
        '
        Me.DGUlohacopycompareCol5.HeaderText = "Povinná pložka"
        Me.DGUlohacopycompareCol5.MinimumWidth = 6
        Me.DGUlohacopycompareCol5.Name = "DGUlohacopycompareCol5"
        Me.DGUlohacopycompareCol5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohacopycompareCol5.ToolTipText = "Povinná vstupní data pro provedení výpočtu (seznam oddělený středníkem , povinné:" &
    " Y, nepovinné: N, podmíněně povinné: P)"
        Me.DGUlohacopycompareCol5.Width = 125
        '
        'DGUlohacopycompareCol7
        '
        Me.DGUlohacopycompareCol7.FalseValue = "N"
        Me.DGUlohacopycompareCol7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohacopycompareCol7.HeaderText = "Sdílení"
        Me.DGUlohacopycompareCol7.MinimumWidth = 6
        Me.DGUlohacopycompareCol7.Name = "DGUlohacopycompareCol7"
        Me.DGUlohacopycompareCol7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohacopycompareCol7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohacopycompareCol7.ToolTipText = "Možnost sdílení dat více úlohami umístěním souboru do sdílené složky (Y/N)"
        Me.DGUlohacopycompareCol7.TrueValue = "Y"
        Me.DGUlohacopycompareCol7.Width = 50
        '
        'DGUlohacopycompareCol8
        '
        Me.DGUlohacopycompareCol8.FalseValue = "N"
        Me.DGUlohacopycompareCol8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohacopycompareCol8.HeaderText = "Vyřadit"
        Me.DGUlohacopycompareCol8.MinimumWidth = 6
        Me.DGUlohacopycompareCol8.Name = "DGUlohacopycompareCol8"
        Me.DGUlohacopycompareCol8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohacopycompareCol8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohacopycompareCol8.ToolTipText = "Vyřadit definici ze sestavení (pro dočasné vyřazení definice ze sestavení)"
        Me.DGUlohacopycompareCol8.TrueValue = "Y"
        Me.DGUlohacopycompareCol8.Width = 50
        '
        'DGUlohacopycompareCol6
        '
        Me.DGUlohacopycompareCol6.HeaderText = "Poznámka k tabulce"
        Me.DGUlohacopycompareCol6.MinimumWidth = 6
        Me.DGUlohacopycompareCol6.Name = "DGUlohacopycompareCol6"
        Me.DGUlohacopycompareCol6.ToolTipText = "Doplňkové informace k tabulce"
        Me.DGUlohacopycompareCol6.Width = 200
        '
        'DGUlohacopycompareCol4
        '
        Me.DGUlohacopycompareCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUlohacopycompareCol4.HeaderText = "Popis"
        Me.DGUlohacopycompareCol4.MinimumWidth = 6
        Me.DGUlohacopycompareCol4.Name = "DGUlohacopycompareCol4"
        Me.DGUlohacopycompareCol4.ToolTipText = "Popis (pouze interní, nezobrazuje se)"
        '
        'TabUlohaHelp
        '
        Me.TabUlohaHelp.Controls.Add(Me.DGUlohaHelp)
        Me.TabUlohaHelp.Location = New System.Drawing.Point(4, 25)
        Me.TabUlohaHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.TabUlohaHelp.Name = "TabUlohaHelp"
        Me.TabUlohaHelp.Size = New System.Drawing.Size(1074, 383)
        Me.TabUlohaHelp.TabIndex = 10
        Me.TabUlohaHelp.Text = "Úlohy - nápověda"
        Me.TabUlohaHelp.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUlohaHelp.UseVisualStyleBackColor = True
        '
        'DGUlohaHelp
        '
        Me.DGUlohaHelp.ColumnHeadersHeight = 29
        Me.DGUlohaHelp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUlohaHelp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUlohahelpCol1, Me.DGUlohahelpCol2, Me.DGUlohahelpCol3, Me.DGUlohahelpCol4, Me.DGUlohahelpCol5, Me.DGUlohahelpCol6})
        Me.DGUlohaHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUlohaHelp.Location = New System.Drawing.Point(0, 0)
        Me.DGUlohaHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.DGUlohaHelp.Name = "DGUlohahelp"
        Me.DGUlohaHelp.RowHeadersWidth = 51
        Me.DGUlohaHelp.Size = New System.Drawing.Size(1074, 383)
        Me.DGUlohaHelp.TabIndex = 0
        '
        'DGUlohahelpCol1
        '
        Me.DGUlohahelpCol1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DGUlohahelpCol1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohahelpCol1.HeaderText = "Sestavení"
        Me.DGUlohahelpCol1.MinimumWidth = 6
        Me.DGUlohahelpCol1.Name = "DGUlohahelpCol1"
        Me.DGUlohahelpCol1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohahelpCol1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohahelpCol1.ToolTipText = "Systémový kód sestavení modelu"
        Me.DGUlohahelpCol1.Width = 125
        '
        'DGUlohahelpCol2
        '
        Me.DGUlohahelpCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohahelpCol2.HeaderText = "Pořadí"
        Me.DGUlohahelpCol2.MinimumWidth = 6
        Me.DGUlohahelpCol2.Name = "DGUlohahelpCol2"
        Me.DGUlohahelpCol2.ToolTipText = "Pořadí zobrazení položky v nabídce (0 pro zadání textu hlavní nabídky)"
        Me.DGUlohahelpCol2.Width = 78
        '
        'DGUlohahelpCol3
        '
        Me.DGUlohahelpCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohahelpCol3.HeaderText = "Text nabídky"
        Me.DGUlohahelpCol3.MinimumWidth = 6
        Me.DGUlohahelpCol3.Name = "DGUlohahelpCol3"
        Me.DGUlohahelpCol3.ToolTipText = "Text zobrazený v nabídce (znak ""-"" pro vložení mezery) nebo na úvodní obrazovce"
        Me.DGUlohahelpCol3.Width = 150
        '
        'DGUlohahelpCol4
        '
        Me.DGUlohahelpCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUlohahelpCol4.HeaderText = "Soubor"
        Me.DGUlohahelpCol4.MinimumWidth = 6
        Me.DGUlohahelpCol4.Name = "DGUlohahelpCol4"
        Me.DGUlohahelpCol4.ToolTipText = "Soubor nápovědy (nebo adresa ""http://"" nebo email ""mailto:"" nebo DMS/DMT/DMC/DMSTC/" &
    "DM../DAT/DAT AKTONYMTABULKY pro výpis tabulek/seznamu tabulek/číselníků/dat tabul" &
    "ky)"
        '
        'DGUlohahelpCol5
        '
        Me.DGUlohahelpCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohahelpCol5.FalseValue = "N"
        Me.DGUlohahelpCol5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohahelpCol5.HeaderText = "Admin"
        Me.DGUlohahelpCol5.MinimumWidth = 6
        Me.DGUlohahelpCol5.Name = "DGUlohahelpCol5"
        Me.DGUlohahelpCol5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohahelpCol5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohahelpCol5.ToolTipText = "Zobrazit jen v režimu administrátora (Y/N)"
        Me.DGUlohahelpCol5.TrueValue = "Y"
        Me.DGUlohahelpCol5.Width = 76
        '
        'DGUlohahelpCol6
        '
        Me.DGUlohahelpCol6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohahelpCol6.HeaderText = "Popis"
        Me.DGUlohahelpCol6.MinimumWidth = 6
        Me.DGUlohahelpCol6.Name = "DGUlohahelpCol6"
        Me.DGUlohahelpCol6.ToolTipText = "Popis"
        Me.DGUlohahelpCol6.Width = 181
        '
        'TabUlohaRun
        '
        Me.TabUlohaRun.Controls.Add(Me.DGUlohaRun)
        Me.TabUlohaRun.Location = New System.Drawing.Point(4, 25)
        Me.TabUlohaRun.Margin = New System.Windows.Forms.Padding(4)
        Me.TabUlohaRun.Name = "TabUlohaRun"
        Me.TabUlohaRun.Size = New System.Drawing.Size(1074, 383)
        Me.TabUlohaRun.TabIndex = 7
        Me.TabUlohaRun.Text = "Úlohy - příkazy"
        Me.TabUlohaRun.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUlohaRun.UseVisualStyleBackColor = True
        '
        'DGUlohaRun
        '
        Me.DGUlohaRun.ColumnHeadersHeight = 29
        Me.DGUlohaRun.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUlohaRun.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUloharunCol1, Me.DGUloharunCol2, Me.DGUloharunCol3, Me.DGUloharunCol4, Me.DGUloharunCol5, Me.DGUloharunCol9, Me.DGUloharunCol10, Me.DGUloharunCol6, Me.DGUloharunCol11, Me.DGUloharunCol12, Me.DGUloharunCol7, Me.DgUloharunCol8})
        Me.DGUlohaRun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUlohaRun.Location = New System.Drawing.Point(0, 0)
        Me.DGUlohaRun.Margin = New System.Windows.Forms.Padding(4)
        Me.DGUlohaRun.Name = "DGUloharun"
        Me.DGUlohaRun.RowHeadersWidth = 51
        Me.DGUlohaRun.Size = New System.Drawing.Size(1074, 383)
        Me.DGUlohaRun.TabIndex = 1
        '
        'DGUloharunCol1
        '
        Me.DGUloharunCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUloharunCol1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DGUloharunCol1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUloharunCol1.HeaderText = "Sestavení"
        Me.DGUloharunCol1.MinimumWidth = 6
        Me.DGUloharunCol1.Name = "DGUloharunCol1"
        Me.DGUloharunCol1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUloharunCol1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUloharunCol1.ToolTipText = "Systémový kód sestavení"
        Me.DGUloharunCol1.Width = 99
        '
        'DGUloharunCol2
        '
        Me.DGUloharunCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol2.HeaderText = "Pořadí"
        Me.DGUloharunCol2.MinimumWidth = 6
        Me.DGUloharunCol2.Name = "DGUloharunCol2"
        Me.DGUloharunCol2.ToolTipText = "Pořadové číslo položky v nabídce (0 pro zadání textu hlavní nabídky)"
        Me.DGUloharunCol2.Width = 55
        '
        'DGUloharunCol3
        '
        Me.DGUloharunCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol3.HeaderText = "Text nabídky"
        Me.DGUloharunCol3.MinimumWidth = 6
        Me.DGUloharunCol3.Name = "DGUloharunCol3"
        Me.DGUloharunCol3.ToolTipText = "Text zobrazený v nabídce (znak ""-"" pro vložení mezery)"
        Me.DGUloharunCol3.Width = 150
        '
        'DGUloharunCol4
        '
        Me.DGUloharunCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol4.HeaderText = "Programy"
        Me.DGUloharunCol4.MinimumWidth = 6
        Me.DGUloharunCol4.Name = "DGUloharunCol4"
        Me.DGUloharunCol4.ToolTipText = resources.GetString("DGUloharunCol4.ToolTipText")
        Me.DGUloharunCol4.Width = 150
        '
        'DGUloharunCol5
        '
        Me.DGUloharunCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol5.HeaderText = "Výstupní stav úlohy"
        Me.DGUloharunCol5.MinimumWidth = 6
        Me.DGUloharunCol5.Name = "DGUloharunCol5"
        Me.DGUloharunCol5.ToolTipText = "Systémový kód stavu řešení úlohy po provedení výpočtu (viz záložka ""Úlohy"")"
        Me.DGUloharunCol5.Width = 125
        '
        'DGUloharunCol9
        '
        Me.DGUloharunCol9.HeaderText = "Start"
        Me.DGUloharunCol9.MinimumWidth = 6
        Me.DGUloharunCol9.Name = "DGUloharunCol9"
        Me.DGUloharunCol9.ToolTipText = "Text zprávy potvrzení před spuštěním výpočtu (pro dialog s volbou ""Ok/Storno"")"
        Me.DGUloharunCol9.Width = 50
        '
        'DGUloharunCol10
        '
        Me.DGUloharunCol10.HeaderText = "Konec"
        Me.DGUloharunCol10.MinimumWidth = 6
        Me.DGUloharunCol10.Name = "DGUloharunCol10"
        Me.DGUloharunCol10.ToolTipText = "Zpráva po dokončení výpočtu (pro informační dialog ""Ok"")"
        Me.DGUloharunCol10.Width = 50
        '
        'DGUloharunCol6
        '
        Me.DGUloharunCol6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol6.FalseValue = "N"
        Me.DGUloharunCol6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUloharunCol6.HeaderText = "Admin"
        Me.DGUloharunCol6.MinimumWidth = 6
        Me.DGUloharunCol6.Name = "DGUloharunCol6"
        Me.DGUloharunCol6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUloharunCol6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUloharunCol6.ToolTipText = "Zobrazit jen v režimu administrátora (Y/N)"
        Me.DGUloharunCol6.TrueValue = "Y"
        Me.DGUloharunCol6.Width = 50
        '
        'DGUloharunCol11
        '
        Me.DGUloharunCol11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol11.FalseValue = "N"
        Me.DGUloharunCol11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUloharunCol11.HeaderText = "Tlačítko"
        Me.DGUloharunCol11.MinimumWidth = 6
        Me.DGUloharunCol11.Name = "DGUloharunCol11"
        Me.DGUloharunCol11.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUloharunCol11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUloharunCol11.ToolTipText = "Zobrazit tlačítko pro spuštění (Y/Y:text/N)"
        Me.DGUloharunCol11.TrueValue = "Y"
        Me.DGUloharunCol11.Width = 50
        '
        'DGUloharunCol12
        '
        Me.DGUloharunCol12.HeaderText = "Text tlačítka"
        Me.DGUloharunCol12.MinimumWidth = 6
        Me.DGUloharunCol12.Name = "DGUloharunCol12"
        Me.DGUloharunCol12.ToolTipText = "Text zobrazovaný na tlačítku"
        Me.DGUloharunCol12.Width = 80
        '
        'DGUloharunCol7
        '
        Me.DGUloharunCol7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUloharunCol7.HeaderText = "Povolit jen pro"
        Me.DGUloharunCol7.MinimumWidth = 6
        Me.DGUloharunCol7.Name = "DGUloharunCol7"
        Me.DGUloharunCol7.ToolTipText = "Systémový kód stavu řešení úlohy, pro nějž je příkaz dostupný (viz záložka ""Úlohy"",seznam oddělený dvojtečkou nebo prázdná hodnota - bez omezení)"
        Me.DGUloharunCol7.Width = 125
        '
        'DgUloharunCol8
        '
        Me.DgUloharunCol8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DgUloharunCol8.HeaderText = "Popis"
        Me.DgUloharunCol8.MinimumWidth = 6
        Me.DgUloharunCol8.Name = "DGUloharunCol8"
        Me.DgUloharunCol8.ToolTipText = "Popis"
        '
        'TabUlohaEdit
        '
        Me.TabUlohaEdit.Controls.Add(Me.DGUlohaEdit)
        Me.TabUlohaEdit.Location = New System.Drawing.Point(4, 25)
        Me.TabUlohaEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.TabUlohaEdit.Name = "TabUlohaEdit"
        Me.TabUlohaEdit.Size = New System.Drawing.Size(1074, 383)
        Me.TabUlohaEdit.TabIndex = 8
        Me.TabUlohaEdit.Text = "Úlohy - editace dat"
        Me.TabUlohaEdit.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUlohaEdit.UseVisualStyleBackColor = True
        '
        'DGUlohaEdit
        '
        Me.DGUlohaEdit.ColumnHeadersHeight = 29
        Me.DGUlohaEdit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUlohaEdit.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUlohaeditCol1, Me.DGUlohaeditCol2, Me.DGUlohaeditCol3, Me.DGUlohaeditCol4, Me.DGUlohaeditCol5, Me.DGUlohaeditCol8, Me.DGUlohaeditCol9, Me.DGUlohaeditCol6, Me.DGUlohaeditCol10, Me.DGUlohaeditCol11, Me.DGUlohaeditCol7})
        Me.DGUlohaEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUlohaEdit.Location = New System.Drawing.Point(0, 0)
        Me.DGUlohaEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.DGUlohaEdit.Name = "DGUlohaedit"
        Me.DGUlohaEdit.RowHeadersWidth = 51
        Me.DGUlohaEdit.Size = New System.Drawing.Size(1074, 383)
        Me.DGUlohaEdit.TabIndex = 1
        '
        'DGUlohaeditCol1
        '
        Me.DGUlohaeditCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohaeditCol1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DGUlohaeditCol1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohaeditCol1.HeaderText = "Sestavení"
        Me.DGUlohaeditCol1.MinimumWidth = 6
        Me.DGUlohaeditCol1.Name = "DGUlohaeditCol1"
        Me.DGUlohaeditCol1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohaeditCol1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohaeditCol1.ToolTipText = "Systémový kód sestavení"
        Me.DGUlohaeditCol1.Width = 99
        '
        'DGUlohaeditCol2
        '
        Me.DGUlohaeditCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol2.HeaderText = "Pořadí"
        Me.DGUlohaeditCol2.MinimumWidth = 6
        Me.DGUlohaeditCol2.Name = "DGUlohaeditCol2"
        Me.DGUlohaeditCol2.ToolTipText = "Pořadí zobrazení položky v nabídce (0 pro zadání textu v hlavní nabídce)"
        Me.DGUlohaeditCol2.Width = 55
        '
        'DGUlohaeditCol3
        '
        Me.DGUlohaeditCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol3.HeaderText = "Text nabídky"
        Me.DGUlohaeditCol3.MinimumWidth = 6
        Me.DGUlohaeditCol3.Name = "DGUlohaeditCol3"
        Me.DGUlohaeditCol3.ToolTipText = "Text zobrazený v nabídce (znak ""-"" pro vložení mezery)"
        Me.DGUlohaeditCol3.Width = 150
        '
        'DGUlohaeditCol4
        '
        Me.DGUlohaeditCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol4.HeaderText = "Stav úlohy"
        Me.DGUlohaeditCol4.MinimumWidth = 6
        Me.DGUlohaeditCol4.Name = "DGUlohaeditCol4"
        Me.DGUlohaeditCol4.ToolTipText = "Systémový kód stavu řešení úlohy (viz záložka ""Úlohy"", seznam oddělený středníkem " &
    "nebo prázdná hodnota - bez omezení)"
        Me.DGUlohaeditCol4.Width = 150
        '
        'DGUlohaeditCol5
        '
        Me.DGUlohaeditCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol5.HeaderText = "Editor"
        Me.DGUlohaeditCol5.MinimumWidth = 6
        Me.DGUlohaeditCol5.Name = "DGUlohaeditCol5"
        Me.DGUlohaeditCol5.ToolTipText = resources.GetString("DGUlohaeditCol5.ToolTipText")
        Me.DGUlohaeditCol5.Width = 150
        '
        'DGUlohaeditCol8
        '
        Me.DGUlohaeditCol8.HeaderText = "Start"
        Me.DGUlohaeditCol8.MinimumWidth = 6
        Me.DGUlohaeditCol8.Name = "DGUlohaeditCol8"
        Me.DGUlohaeditCol8.ToolTipText = "Text zprávy potvrzení před spuštěním editoru (pro dialog s volbou ""Ok/Storno"")"
        Me.DGUlohaeditCol8.Width = 50
        '
        'DGUlohaeditCol9
        '
        Me.DGUlohaeditCol9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol9.HeaderText = "Konec"
        Me.DGUlohaeditCol9.MinimumWidth = 6
        Me.DGUlohaeditCol9.Name = "DGUlohaeditCol9"
        Me.DGUlohaeditCol9.ToolTipText = "Text zprávy po ukončení editoru (pro informační dialog ""Ok"")"
        Me.DGUlohaeditCol9.Width = 50
        '
        'DGUlohaeditCol6
        '
        Me.DGUlohaeditCol6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol6.FalseValue = "N"
        Me.DGUlohaeditCol6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohaeditCol6.HeaderText = "Admin"
        Me.DGUlohaeditCol6.MinimumWidth = 6
        Me.DGUlohaeditCol6.Name = "DGUlohaeditCol6"
        Me.DGUlohaeditCol6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohaeditCol6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohaeditCol6.ToolTipText = "Zobrazit jen v režimu administrátora (Y/N)"
        Me.DGUlohaeditCol6.TrueValue = "Y"
        Me.DGUlohaeditCol6.Width = 50
        '
        'DGUlohaeditCol10
        '
        Me.DGUlohaeditCol10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohaeditCol10.FalseValue = "N"
        Me.DGUlohaeditCol10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohaeditCol10.HeaderText = "Tlačítko"
        Me.DGUlohaeditCol10.MinimumWidth = 6
        Me.DGUlohaeditCol10.Name = "DGUlohaeditCol10"
        Me.DGUlohaeditCol10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohaeditCol10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohaeditCol10.ToolTipText = "Zobrazit tlačítko pro spuštění (Y/N)"
        Me.DGUlohaeditCol10.TrueValue = "Y"
        Me.DGUlohaeditCol10.Width = 50
        '
        'DGUlohaeditCol11
        '
        Me.DGUlohaeditCol11.HeaderText = "Text tlačítka"
        Me.DGUlohaeditCol11.MinimumWidth = 6
        Me.DGUlohaeditCol11.Name = "DGUlohaeditCol11"
        Me.DGUlohaeditCol11.ToolTipText = "Text zobrazovaný na tlačítku"
        Me.DGUlohaeditCol11.Width = 80
        '
        'DGUlohaeditCol7
        '
        Me.DGUlohaeditCol7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUlohaeditCol7.HeaderText = "Popis"
        Me.DGUlohaeditCol7.MinimumWidth = 6
        Me.DGUlohaeditCol7.Name = "DGUlohaeditCol7"
        Me.DGUlohaeditCol7.ToolTipText = "Popis"
        '
        'TabUloha
        '
        Me.TabUloha.Controls.Add(Me.DGUloha)
        Me.TabUloha.Location = New System.Drawing.Point(4, 25)
        Me.TabUloha.Margin = New System.Windows.Forms.Padding(4)
        Me.TabUloha.Name = "TabUloha"
        Me.TabUloha.Size = New System.Drawing.Size(1074, 383)
        Me.TabUloha.TabIndex = 4
        Me.TabUloha.Text = "Úlohy"
        Me.TabUloha.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUloha.UseVisualStyleBackColor = True
        '
        'DGUloha
        '
        Me.DGUloha.ColumnHeadersHeight = 29
        Me.DGUloha.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUloha.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUlohaCol1, Me.DGUlohaCol2, Me.DGUlohaCol3, Me.DGUlohaCol4})
        Me.DGUloha.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUloha.Location = New System.Drawing.Point(0, 0)
        Me.DGUloha.Margin = New System.Windows.Forms.Padding(4)
        Me.DGUloha.Name = "DGUloha"
        Me.DGUloha.RowHeadersWidth = 51
        Me.DGUloha.Size = New System.Drawing.Size(1074, 383)
        Me.DGUloha.TabIndex = 0
        '
        'DGUlohaCol1
        '
        Me.DGUlohaCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.DGUlohaCol1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DGUlohaCol1.HeaderText = "Stav úlohy"
        Me.DGUlohaCol1.MinimumWidth = 6
        Me.DGUlohaCol1.Name = "DGUlohaCol1"
        Me.DGUlohaCol1.ToolTipText = "Systémový kód stavu řešení úlohy (pro novou úlohu ""NOVAULOHA"", pro chybu při zpr" &
    "acování ""ERR"")"
        Me.DGUlohaCol1.Width = 103
        '
        'DGUlohaCol2
        '
        Me.DGUlohaCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohaCol2.HeaderText = "Textová hodnota"
        Me.DGUlohaCol2.MinimumWidth = 6
        Me.DGUlohaCol2.Name = "DGUlohaCol2"
        Me.DGUlohaCol2.ToolTipText = "Název stavu řešení úlohy pro zobrazení"
        Me.DGUlohaCol2.Width = 143
        '
        'DGUlohaCol3
        '
        Me.DGUlohaCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUlohaCol3.HeaderText = "Popis"
        Me.DGUlohaCol3.MinimumWidth = 6
        Me.DGUlohaCol3.Name = "DGUlohaCol3"
        Me.DGUlohaCol3.ToolTipText = "Popis"
        '
        'DGUlohaCol4
        '
        Me.DGUlohaCol4.FalseValue = "N"
        Me.DGUlohaCol4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohaCol4.HeaderText = "Aktualizace dat"
        Me.DGUlohaCol4.MinimumWidth = 6
        Me.DGUlohaCol4.Name = "DGUlohaCol4"
        Me.DGUlohaCol4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohaCol4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohaCol4.ToolTipText = "Povolit načtení aktualizační sady dat (Y/N)"
        Me.DGUlohaCol4.TrueValue = "Y"
        Me.DGUlohaCol4.Width = 125
        '
        'TabStat
        '
        Me.TabStat.Controls.Add(Me.DGStat)
        Me.TabStat.Location = New System.Drawing.Point(4, 25)
        Me.TabStat.Margin = New System.Windows.Forms.Padding(4)
        Me.TabStat.Name = "TabStat"
        Me.TabStat.Size = New System.Drawing.Size(1074, 383)
        Me.TabStat.TabIndex = 5
        Me.TabStat.Text = "Statistika"
        Me.TabStat.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabStat.UseVisualStyleBackColor = True
        '
        'DGStat
        '
        Me.DGStat.ColumnHeadersHeight = 29
        Me.DGStat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGStat.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGStatCol1, Me.DGStatCol2, Me.DGStatCol3})
        Me.DGStat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGStat.Location = New System.Drawing.Point(0, 0)
        Me.DGStat.Margin = New System.Windows.Forms.Padding(4)
        Me.DGStat.Name = "DGStat"
        Me.DGStat.RowHeadersWidth = 51
        Me.DGStat.Size = New System.Drawing.Size(1074, 383)
        Me.DGStat.TabIndex = 0
        '
        'DGStatCol1
        '
        Me.DGStatCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Gainsboro
        Me.DGStatCol1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGStatCol1.HeaderText = "Statistika"
        Me.DGStatCol1.MinimumWidth = 6
        Me.DGStatCol1.Name = "DGStatCol1"
        Me.DGStatCol1.ToolTipText = "Systémový kód statistické charakteristiky"
        Me.DGStatCol1.Width = 94
        '
        'DGStatCol2
        '
        Me.DGStatCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGStatCol2.HeaderText = "Hodnota"
        Me.DGStatCol2.MinimumWidth = 6
        Me.DGStatCol2.Name = "DGStatCol2"
        Me.DGStatCol2.ToolTipText = "Kód statistické charakteristiky"
        Me.DGStatCol2.Width = 91
        '
        'DGStatCol3
        '
        Me.DGStatCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGStatCol3.HeaderText = "Popis"
        Me.DGStatCol3.MinimumWidth = 6
        Me.DGStatCol3.Name = "DGStatCol3"
        Me.DGStatCol3.ToolTipText = "Popis"
        '
        'TabGrafCode
        '
        Me.TabGrafCode.Controls.Add(Me.DGGrafcode)
        Me.TabGrafCode.Location = New System.Drawing.Point(4, 25)
        Me.TabGrafCode.Margin = New System.Windows.Forms.Padding(4)
        Me.TabGrafCode.Name = "TabGrafCode"
        Me.TabGrafCode.Size = New System.Drawing.Size(1074, 383)
        Me.TabGrafCode.TabIndex = 6
        Me.TabGrafCode.Text = "Kódy pro grafy"
        Me.TabGrafCode.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabGrafCode.UseVisualStyleBackColor = True
        '
        'DGGrafcode
        '
        Me.DGGrafcode.ColumnHeadersHeight = 29
        Me.DGGrafcode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGGrafcode.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGGrafcodeCol1, Me.DGGrafcodeCol2, Me.DGGrafcodeCol3, Me.DGGrafcodeCol4})
        Me.DGGrafcode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGGrafcode.Location = New System.Drawing.Point(0, 0)
        Me.DGGrafcode.Margin = New System.Windows.Forms.Padding(4)
        Me.DGGrafcode.Name = "DGGrafcode"
        Me.DGGrafcode.RowHeadersWidth = 51
        Me.DGGrafcode.Size = New System.Drawing.Size(1074, 383)
        Me.DGGrafcode.TabIndex = 0
        '
        'DGGrafcodeCol1
        '
        Me.DGGrafcodeCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Gainsboro
        Me.DGGrafcodeCol1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGGrafcodeCol1.HeaderText = "Graf"
        Me.DGGrafcodeCol1.MinimumWidth = 6
        Me.DGGrafcodeCol1.Name = "DGGrafcodeCol1"
        Me.DGGrafcodeCol1.ToolTipText = "Systémový kód grafy"
        Me.DGGrafcodeCol1.Width = 65
        '
        'DGGrafcodeCol2
        '
        Me.DGGrafcodeCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Gainsboro
        Me.DGGrafcodeCol2.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGGrafcodeCol2.HeaderText = "Parametr"
        Me.DGGrafcodeCol2.MinimumWidth = 6
        Me.DGGrafcodeCol2.Name = "DGGrafcodeCol2"
        Me.DGGrafcodeCol2.ToolTipText = "Systémový kód položky číselníku"
        Me.DGGrafcodeCol2.Width = 95
        '
        'DGGrafcodeCol3
        '
        Me.DGGrafcodeCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGGrafcodeCol3.HeaderText = "Hodnota"
        Me.DGGrafcodeCol3.MinimumWidth = 6
        Me.DGGrafcodeCol3.Name = "DGGrafcodeCol3"
        Me.DGGrafcodeCol3.ToolTipText = "Hodnota položky číselníku"
        Me.DGGrafcodeCol3.Width = 91
        '
        'DGGrafcodeCol4
        '
        Me.DGGrafcodeCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGGrafcodeCol4.HeaderText = "Popis"
        Me.DGGrafcodeCol4.MinimumWidth = 6
        Me.DGGrafcodeCol4.Name = "DGGrafcodeCol4"
        Me.DGGrafcodeCol4.ToolTipText = "Popis"
        '
        'TabGraf
        '
        Me.TabGraf.Controls.Add(Me.DGGraf)
        Me.TabGraf.Location = New System.Drawing.Point(4, 25)
        Me.TabGraf.Margin = New System.Windows.Forms.Padding(4)
        Me.TabGraf.Name = "TabGraf"
        Me.TabGraf.Size = New System.Drawing.Size(1074, 383)
        Me.TabGraf.TabIndex = 3
        Me.TabGraf.Text = "Grafy"
        Me.TabGraf.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabGraf.UseVisualStyleBackColor = True
        '
        'DGGraf
        '
        Me.DGGraf.ColumnHeadersHeight = 29
        Me.DGGraf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGGraf.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGGrafCol1, Me.DGGrafCol2, Me.DGGrafCol3})
        Me.DGGraf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGGraf.Location = New System.Drawing.Point(0, 0)
        Me.DGGraf.Margin = New System.Windows.Forms.Padding(4)
        Me.DGGraf.Name = "DGGraf"
        Me.DGGraf.RowHeadersWidth = 51
        Me.DGGraf.Size = New System.Drawing.Size(1074, 383)
        Me.DGGraf.TabIndex = 0
        '
        'DGGrafCol1
        '
        Me.DGGrafCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Gainsboro
        Me.DGGrafCol1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DGGrafCol1.HeaderText = "Graf"
        Me.DGGrafCol1.MinimumWidth = 6
        Me.DGGrafCol1.Name = "DGGrafCol1"
        Me.DGGrafCol1.ToolTipText = "Systémový kód grafu"
        Me.DGGrafCol1.Width = 65
        '
        'DGGrafCol2
        '
        Me.DGGrafCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGGrafCol2.HeaderText = "Kód grafu"
        Me.DGGrafCol2.MinimumWidth = 6
        Me.DGGrafCol2.Name = "DGGrafCol2"
        Me.DGGrafCol2.ToolTipText = "Hodnota kódu grafu"
        Me.DGGrafCol2.Width = 99
        '
        'DGGrafCol3
        '
        Me.DGGrafCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGGrafCol3.HeaderText = "Popis"
        Me.DGGrafCol3.MinimumWidth = 6
        Me.DGGrafCol3.Name = "DGGrafCol3"
        Me.DGGrafCol3.ToolTipText = "Popis"
        '
        'TabCode
        '
        Me.TabCode.Controls.Add(Me.DGCode)
        Me.TabCode.Location = New System.Drawing.Point(4, 25)
        Me.TabCode.Margin = New System.Windows.Forms.Padding(4)
        Me.TabCode.Name = "TabCode"
        Me.TabCode.Size = New System.Drawing.Size(1074, 383)
        Me.TabCode.TabIndex = 2
        Me.TabCode.Text = "Číselníky - hodnoty"
        Me.TabCode.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabCode.UseVisualStyleBackColor = True
        '
        'DGCode
        '
        Me.DGCode.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGCode.ColumnHeadersHeight = 29
        Me.DGCode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGCode.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCodeCol1, Me.DGCodeCol2, Me.DGCodeCol3, Me.DGCodeCol4})
        Me.DGCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGCode.Location = New System.Drawing.Point(0, 0)
        Me.DGCode.Margin = New System.Windows.Forms.Padding(4)
        Me.DGCode.Name = "DGCode"
        Me.DGCode.RowHeadersWidth = 51
        Me.DGCode.Size = New System.Drawing.Size(1074, 383)
        Me.DGCode.TabIndex = 0
        '
        'DGCodeCol1
        '
        Me.DGCodeCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Gainsboro
        Me.DGCodeCol1.DefaultCellStyle = DataGridViewCellStyle6
        Me.DGCodeCol1.HeaderText = "Číselník"
        Me.DGCodeCol1.MinimumWidth = 6
        Me.DGCodeCol1.Name = "DGCodeCol1"
        Me.DGCodeCol1.ToolTipText = "Systémový kód číselníku"
        Me.DGCodeCol1.Width = 85
        '
        'DGCodeCol2
        '
        Me.DGCodeCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Gainsboro
        Me.DGCodeCol2.DefaultCellStyle = DataGridViewCellStyle7
        Me.DGCodeCol2.HeaderText = "Parametr"
        Me.DGCodeCol2.MinimumWidth = 6
        Me.DGCodeCol2.Name = "DGCodeCol2"
        Me.DGCodeCol2.ToolTipText = "Systémový kód položky číselníku"
        Me.DGCodeCol2.Width = 95
        '
        'DGCodeCol3
        '
        Me.DGCodeCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGCodeCol3.HeaderText = "Hodnota"
        Me.DGCodeCol3.MinimumWidth = 6
        Me.DGCodeCol3.Name = "DGCodeCol3"
        Me.DGCodeCol3.ToolTipText = "Hodnota položky číselníku"
        Me.DGCodeCol3.Width = 91
        '
        'DGCodeCol4
        '
        Me.DGCodeCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGCodeCol4.HeaderText = "Popis"
        Me.DGCodeCol4.MinimumWidth = 6
        Me.DGCodeCol4.Name = "DGCodeCol4"
        Me.DGCodeCol4.ToolTipText = "Popis"
        '
        'TabFile
        '
        Me.TabFile.Controls.Add(Me.DGFile)
        Me.TabFile.Location = New System.Drawing.Point(4, 25)
        Me.TabFile.Margin = New System.Windows.Forms.Padding(4)
        Me.TabFile.Name = "TabFile"
        Me.TabFile.Padding = New System.Windows.Forms.Padding(4)
        Me.TabFile.Size = New System.Drawing.Size(1074, 383)
        Me.TabFile.TabIndex = 1
        Me.TabFile.Text = "Tabulky"
        Me.TabFile.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabFile.UseVisualStyleBackColor = True
        '
        'DGFile
        '
        Me.DGFile.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGFile.ColumnHeadersHeight = 29
        Me.DGFile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGFile.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGFileCol1, Me.DGFileCol6, Me.DGFileCol2, Me.DGFileCol5, Me.DGFileCol3, Me.DGFileCol7, Me.DGFileCol4, Me.DGFileCol8, Me.DGFileCol9, Me.DGFileCol10, Me.DGFileCol11})
        Me.DGFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGFile.Location = New System.Drawing.Point(4, 4)
        Me.DGFile.Margin = New System.Windows.Forms.Padding(4)
        Me.DGFile.Name = "DGFile"
        Me.DGFile.RowHeadersWidth = 51
        Me.DGFile.Size = New System.Drawing.Size(1066, 375)
        Me.DGFile.TabIndex = 0
        '
        'DGFileCol1
        '
        Me.DGFileCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Gainsboro
        Me.DGFileCol1.DefaultCellStyle = DataGridViewCellStyle8
        Me.DGFileCol1.HeaderText = "Kód tabulky"
        Me.DGFileCol1.MinimumWidth = 6
        Me.DGFileCol1.Name = "DGFileCol1"
        Me.DGFileCol1.ToolTipText = "Systémový kód tabulky"
        Me.DGFileCol1.Width = 111
        '
        'DGFileCol6
        '
        Me.DGFileCol6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGFileCol6.HeaderText = "Akronym"
        Me.DGFileCol6.MinimumWidth = 6
        Me.DGFileCol6.Name = "DGFileCol6"
        Me.DGFileCol6.ToolTipText = "Akronym tabulky"
        Me.DGFileCol6.Width = 92
        '
        'DGFileCol2
        '
        Me.DGFileCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGFileCol2.HeaderText = "Název souboru"
        Me.DGFileCol2.MinimumWidth = 6
        Me.DGFileCol2.Name = "DGFileCol2"
        Me.DGFileCol2.ToolTipText = "Název datového souboru"
        Me.DGFileCol2.Width = 133
        '
        'DGFileCol5
        '
        Me.DGFileCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGFileCol5.HeaderText = "Název tabulky"
        Me.DGFileCol5.MinimumWidth = 6
        Me.DGFileCol5.Name = "DGFileCol5"
        Me.DGFileCol5.ToolTipText = "Název/popis tabulky"
        '
        'DGFileCol3
        '
        Me.DGFileCol3.HeaderText = "Sloupce tabulky"
        Me.DGFileCol3.MinimumWidth = 6
        Me.DGFileCol3.Name = "DGFileCol3"
        Me.DGFileCol3.ToolTipText = "Akronymy sloupců - hlavička datového souboru (seznam oddělený středníkem)"
        '
        'DGFileCol7
        '
        Me.DGFileCol7.HeaderText = "Názvy sloupců"
        Me.DGFileCol7.MinimumWidth = 6
        Me.DGFileCol7.Name = "DGFileCol7"
        Me.DGFileCol7.ToolTipText = "Názvy sloupců tabulky (seznam oddělený středníkem)"
        '
        'DGFileCol4
        '
        Me.DGFileCol4.HeaderText = "Datové typy"
        Me.DGFileCol4.MinimumWidth = 6
        Me.DGFileCol4.Name = "DGFileCol4"
        Me.DGFileCol4.ToolTipText = "Datové typy sloupců (seznam oddělený středníkem, C-text/N-číslo/D-datum)"
        '
        'DGFileCol8
        '
        Me.DGFileCol8.HeaderText = "Klíč"
        Me.DGFileCol8.MinimumWidth = 6
        Me.DGFileCol8.Name = "DGFileCol8"
        Me.DGFileCol8.ToolTipText = "Pro porovnávání úloh (seznam oddělený středníkem, Y/N)"
        '
        'DGFileCol9
        '
        Me.DGFileCol9.HeaderText = "Relace"
        Me.DGFileCol9.MinimumWidth = 6
        Me.DGFileCol9.Name = "DGFileCol9"
        Me.DGFileCol9.ToolTipText = "Vazba na nadřízenou tabulku (seznam oddělený středníkem, SYSTEMOVYKODTABULKY:CIS" &
    "LOSLOUPCE)"
        '
        'DGFileCol10
        '
        Me.DGFileCol10.HeaderText = "Číselník"
        Me.DGFileCol10.MinimumWidth = 6
        Me.DGFileCol10.Name = "DGFileCol10"
        Me.DGFileCol10.ToolTipText = "Systémový kód číselníku (seznam oddělený středníkem)"
        '
        'DGFileCol11
        '
        Me.DGFileCol11.HeaderText = "Poznámky"
        Me.DGFileCol11.MinimumWidth = 6
        Me.DGFileCol11.Name = "DGFileCol11"
        Me.DGFileCol11.ToolTipText = "Poznámky ke sloupcům (seznam oddělený středníkem)"
        '
        'TabUISpravaUloh
        '
        Me.TabUISpravaUloh.Controls.Add(Me.DGUI)
        Me.TabUISpravaUloh.Location = New System.Drawing.Point(4, 25)
        Me.TabUISpravaUloh.Margin = New System.Windows.Forms.Padding(4)
        Me.TabUISpravaUloh.Name = "TabUISpravaUloh"
        Me.TabUISpravaUloh.Padding = New System.Windows.Forms.Padding(4)
        Me.TabUISpravaUloh.Size = New System.Drawing.Size(1074, 383)
        Me.TabUISpravaUloh.TabIndex = 0
        Me.TabUISpravaUloh.Text = "UI - správa úloh"
        Me.TabUISpravaUloh.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUISpravaUloh.UseVisualStyleBackColor = True
        '
        'DGUI
        '
        Me.DGUI.ColumnHeadersHeight = 29
        Me.DGUI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUI.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUICol1, Me.DGUICol2, Me.DGUICol3})
        Me.DGUI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUI.Location = New System.Drawing.Point(4, 4)
        Me.DGUI.Margin = New System.Windows.Forms.Padding(4)
        Me.DGUI.Name = "DGUI"
        Me.DGUI.RowHeadersWidth = 51
        Me.DGUI.Size = New System.Drawing.Size(1066, 375)
        Me.DGUI.TabIndex = 1
        '
        'DGUICol1
        '
        Me.DGUICol1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DGUICol1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUICol1.HeaderText = "Sestavení"
        Me.DGUICol1.MinimumWidth = 6
        Me.DGUICol1.Name = "DGUICol1"
        Me.DGUICol1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUICol1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUICol1.ToolTipText = "Systémový kód sestavení modelu"
        Me.DGUICol1.Width = 125
        '
        'DGUICol2
        '
        Me.DGUICol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUICol2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DGUICol2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUICol2.HeaderText = "Ovládací prvek"
        Me.DGUICol2.Items.AddRange(New Object() {"TEXT1", "TEXT2", "TEXT3", "TEXT4", "TEXT5", "TEXT6"})
        Me.DGUICol2.MinimumWidth = 6
        Me.DGUICol2.Name = "DGUICol2"
        Me.DGUICol2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUICol2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUICol2.ToolTipText = "Kód prvku (TEXT1, TEXT2,... TEXT6)"
        Me.DGUICol2.Width = 131
        '
        'DGUICol3
        '
        Me.DGUICol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUICol3.HeaderText = "Popisek prvku"
        Me.DGUICol3.MinimumWidth = 6
        Me.DGUICol3.Name = "DGUICol3"
        Me.DGUICol3.ToolTipText = resources.GetString("DGUICol3.ToolTipText")
        '
        'TabsConfig
        '
        Me.TabsConfig.Controls.Add(Me.TabUIParametry)
        Me.TabsConfig.Controls.Add(Me.TabUISpravaUloh)
        Me.TabsConfig.Controls.Add(Me.TabObecne)
        Me.TabsConfig.Controls.Add(Me.TabSestaveni)
        Me.TabsConfig.Controls.Add(Me.TabFile)
        Me.TabsConfig.Controls.Add(Me.TabCodeDef)
        Me.TabsConfig.Controls.Add(Me.TabCode)
        Me.TabsConfig.Controls.Add(Me.TabGraf)
        Me.TabsConfig.Controls.Add(Me.TabGrafCode)
        Me.TabsConfig.Controls.Add(Me.TabStat)
        Me.TabsConfig.Controls.Add(Me.TabStatCode)
        Me.TabsConfig.Controls.Add(Me.TabUloha)
        Me.TabsConfig.Controls.Add(Me.TabUlohaMenu)
        Me.TabsConfig.Controls.Add(Me.TabUlohaEdit)
        Me.TabsConfig.Controls.Add(Me.TabUlohaRun)
        Me.TabsConfig.Controls.Add(Me.TabUlohaHelp)
        Me.TabsConfig.Controls.Add(Me.TabUlohaCopycompare)
        Me.TabsConfig.Controls.Add(Me.TabProjektWebmap)
        Me.TabsConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabsConfig.Location = New System.Drawing.Point(12, 38)
        Me.TabsConfig.Margin = New System.Windows.Forms.Padding(4)
        Me.TabsConfig.Name = "TabsConfig"
        Me.TabsConfig.SelectedIndex = 0
        Me.TabsConfig.ShowToolTips = True
        Me.TabsConfig.Size = New System.Drawing.Size(1076, 408)
        Me.TabsConfig.TabIndex = 0
        '
        'TabUIParametry
        '
        Me.TabUIParametry.Controls.Add(Me.LblUIAdminR)
        Me.TabUIParametry.Controls.Add(Me.CmbUIAdminR)
        Me.TabUIParametry.Controls.Add(Me.LblInfo1)
        Me.TabUIParametry.Controls.Add(Me.CmbCheckWM3)
        Me.TabUIParametry.Controls.Add(Me.LblCheckWM3)
        Me.TabUIParametry.Controls.Add(Me.CmbUlozisteDef)
        Me.TabUIParametry.Controls.Add(Me.LblUIUlozisteDef)
        Me.TabUIParametry.Controls.Add(Me.LblUIMode)
        Me.TabUIParametry.Controls.Add(Me.CmbUIMode)
        Me.TabUIParametry.Controls.Add(Me.LblUIAdmin)
        Me.TabUIParametry.Controls.Add(Me.CmbUIStartdlg)
        Me.TabUIParametry.Controls.Add(Me.LblUILocks)
        Me.TabUIParametry.Controls.Add(Me.CmbUILocks)
        Me.TabUIParametry.Controls.Add(Me.LblUIStartdlg)
        Me.TabUIParametry.Controls.Add(Me.CmbUIAdmin)
        Me.TabUIParametry.Location = New System.Drawing.Point(4, 25)
        Me.TabUIParametry.Margin = New System.Windows.Forms.Padding(4)
        Me.TabUIParametry.Name = "TabUIParametry"
        Me.TabUIParametry.Size = New System.Drawing.Size(1068, 379)
        Me.TabUIParametry.TabIndex = 15
        Me.TabUIParametry.Text = "UI - parametry"
        Me.TabUIParametry.ToolTipText = "Parametry uživatelského rozhraní správce úloh (UI.CFG)"
        Me.TabUIParametry.UseVisualStyleBackColor = True
        '
        'LblUIAdminR
        '
        Me.LblUIAdminR.AutoSize = True
        Me.LblUIAdminR.Location = New System.Drawing.Point(400, 59)
        Me.LblUIAdminR.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUIAdminR.Name = "LblUIAdminR"
        Me.LblUIAdminR.Size = New System.Drawing.Size(560, 17)
        Me.LblUIAdminR.TabIndex = 27
        Me.LblUIAdminR.Text = "V administračním režimu umožnit zobrazení a úpravu spouštěné definice zpracování d" &
    "at"
        '
        'CmbUIAdminR
        '
        Me.CmbUIAdminR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUIAdminR.FormattingEnabled = True
        Me.CmbUIAdminR.Items.AddRange(New Object() {"N", "Y"})
        Me.CmbUIAdminR.Location = New System.Drawing.Point(979, 55)
        Me.CmbUIAdminR.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbUIAdminR.Name = "CmbUIAdminR"
        Me.CmbUIAdminR.Size = New System.Drawing.Size(64, 24)
        Me.CmbUIAdminR.TabIndex = 28
        Me.ToolTip.SetToolTip(Me.CmbUIAdminR, "Ano/ne (Y/N), není-li zadáno: Y")
        '
        'LblInfo1
        '
        Me.LblInfo1.AutoSize = True
        Me.LblInfo1.Location = New System.Drawing.Point(27, 231)
        Me.LblInfo1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblInfo1.Name = "LblInfo1"
        Me.LblInfo1.Size = New System.Drawing.Size(737, 34)
        Me.LblInfo1.TabIndex = 26
        Me.LblInfo1.Text = "* ... tato nastavení může uživatel změnit prostřednictvím úvodního dialogu " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      (kontrola verze souboru WM3 v datech úloh je podmíněna povolením WM3 souboru v definici dané" &
    "ho sestavení)"
        '
        'CmbCheckWM3
        '
        Me.CmbCheckWM3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCheckWM3.FormattingEnabled = True
        Me.CmbCheckWM3.Items.AddRange(New Object() {"N", "Y"})
        Me.CmbCheckWM3.Location = New System.Drawing.Point(289, 187)
        Me.CmbCheckWM3.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbCheckWM3.Name = "CmbCheckWM3"
        Me.CmbCheckWM3.Size = New System.Drawing.Size(64, 24)
        Me.CmbCheckWM3.TabIndex = 25
        Me.ToolTip.SetToolTip(Me.CmbCheckWM3, "Ano/ne (Y/N), není-li zadáno: Y")
        '
        'LblCheckWM3
        '
        Me.LblCheckWM3.AutoSize = True
        Me.LblCheckWM3.Location = New System.Drawing.Point(27, 191)
        Me.LblCheckWM3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblCheckWM3.Name = "LblCheckWM3"
        Me.LblCheckWM3.Size = New System.Drawing.Size(245, 17)
        Me.LblCheckWM3.TabIndex = 24
        Me.LblCheckWM3.Text = "Povolit kontrolu verze souboru WM3 *"
        '
        'CmbUlozisteDef
        '
        Me.CmbUlozisteDef.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUlozisteDef.FormattingEnabled = True
        Me.CmbUlozisteDef.Items.AddRange(New Object() {"N", "Y"})
        Me.CmbUlozisteDef.Location = New System.Drawing.Point(289, 154)
        Me.CmbUlozisteDef.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbUlozisteDef.Name = "CmbUlozisteDef"
        Me.CmbUlozisteDef.Size = New System.Drawing.Size(64, 24)
        Me.CmbUlozisteDef.TabIndex = 23
        Me.ToolTip.SetToolTip(Me.CmbUlozisteDef, "Ano/ne (Y/N), není-li zadáno: Y")
        '
        'LblUIUlozisteDef
        '
        Me.LblUIUlozisteDef.AutoSize = True
        Me.LblUIUlozisteDef.Location = New System.Drawing.Point(27, 158)
        Me.LblUIUlozisteDef.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUIUlozisteDef.Name = "LblUIUlozisteDef"
        Me.LblUIUlozisteDef.Size = New System.Drawing.Size(201, 17)
        Me.LblUIUlozisteDef.TabIndex = 22
        Me.LblUIUlozisteDef.Text = "Zvýraznit výchozí složku úloh *"
        '
        'LblUIMode
        '
        Me.LblUIMode.AutoSize = True
        Me.LblUIMode.Location = New System.Drawing.Point(27, 26)
        Me.LblUIMode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUIMode.Name = "LblUIMode"
        Me.LblUIMode.Size = New System.Drawing.Size(206, 17)
        Me.LblUIMode.TabIndex = 13
        Me.LblUIMode.Text = "Výchozí sestavení správce úloh"
        '
        'CmbUIMode
        '
        Me.CmbUIMode.FormattingEnabled = True
        Me.CmbUIMode.Location = New System.Drawing.Point(289, 22)
        Me.CmbUIMode.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbUIMode.Name = "CmbUIMode"
        Me.CmbUIMode.Size = New System.Drawing.Size(753, 24)
        Me.CmbUIMode.TabIndex = 20
        Me.ToolTip.SetToolTip(Me.CmbUIMode, "Kód sestavení nebo seznam kódů oddělený středníkem")
        '
        'LblUIAdmin
        '
        Me.LblUIAdmin.AutoSize = True
        Me.LblUIAdmin.Location = New System.Drawing.Point(27, 59)
        Me.LblUIAdmin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUIAdmin.Name = "LblUIAdmin"
        Me.LblUIAdmin.Size = New System.Drawing.Size(130, 17)
        Me.LblUIAdmin.TabIndex = 14
        Me.LblUIAdmin.Text = "Administrační režim"
        '
        'CmbUIStartdlg
        '
        Me.CmbUIStartdlg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUIStartdlg.FormattingEnabled = True
        Me.CmbUIStartdlg.Items.AddRange(New Object() {"N", "Y"})
        Me.CmbUIStartdlg.Location = New System.Drawing.Point(289, 122)
        Me.CmbUIStartdlg.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbUIStartdlg.Name = "CmbUIStartdlg"
        Me.CmbUIStartdlg.Size = New System.Drawing.Size(64, 24)
        Me.CmbUIStartdlg.TabIndex = 19
        Me.ToolTip.SetToolTip(Me.CmbUIStartdlg, "Ano/ne (Y/N), není-li zadáno: N")
        '
        'LblUILocks
        '
        Me.LblUILocks.AutoSize = True
        Me.LblUILocks.Location = New System.Drawing.Point(27, 92)
        Me.LblUILocks.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUILocks.Name = "LblUILocks"
        Me.LblUILocks.Size = New System.Drawing.Size(155, 17)
        Me.LblUILocks.TabIndex = 15
        Me.LblUILocks.Text = "Aktivace zamykání úloh"
        '
        'CmbUILocks
        '
        Me.CmbUILocks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUILocks.FormattingEnabled = True
        Me.CmbUILocks.Items.AddRange(New Object() {"N", "A", "Y"})
        Me.CmbUILocks.Location = New System.Drawing.Point(289, 89)
        Me.CmbUILocks.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbUILocks.Name = "CmbUILocks"
        Me.CmbUILocks.Size = New System.Drawing.Size(64, 24)
        Me.CmbUILocks.TabIndex = 18
        Me.ToolTip.SetToolTip(Me.CmbUILocks, "Ano/ne/automaticky(jako Y ale nezobarzuje povrzovací dialogy) (Y/N/A), není-li z" &
    "adáno: N")
        '
        'LblUIStartdlg
        '
        Me.LblUIStartdlg.AutoSize = True
        Me.LblUIStartdlg.Location = New System.Drawing.Point(27, 126)
        Me.LblUIStartdlg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUIStartdlg.Name = "LblUIStartdlg"
        Me.LblUIStartdlg.Size = New System.Drawing.Size(208, 17)
        Me.LblUIStartdlg.TabIndex = 16
        Me.LblUIStartdlg.Text = "Zobrazení dialogu při spuštění *"
        '
        'CmbUIAdmin
        '
        Me.CmbUIAdmin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUIAdmin.FormattingEnabled = True
        Me.CmbUIAdmin.Items.AddRange(New Object() {"N", "Y"})
        Me.CmbUIAdmin.Location = New System.Drawing.Point(289, 55)
        Me.CmbUIAdmin.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbUIAdmin.Name = "CmbUIAdmin"
        Me.CmbUIAdmin.Size = New System.Drawing.Size(64, 24)
        Me.CmbUIAdmin.TabIndex = 17
        Me.ToolTip.SetToolTip(Me.CmbUIAdmin, "Ano/ne (Y/N), není-li zadáno: N")
        '
        'TabObecne
        '
        Me.TabObecne.Controls.Add(Me.TxtUISeparator)
        Me.TabObecne.Controls.Add(Me.LblUISeparator)
        Me.TabObecne.Location = New System.Drawing.Point(4, 25)
        Me.TabObecne.Margin = New System.Windows.Forms.Padding(4)
        Me.TabObecne.Name = "TabObecne"
        Me.TabObecne.Size = New System.Drawing.Size(1074, 383)
        Me.TabObecne.TabIndex = 16
        Me.TabObecne.Text = "Obecné parametry"
        Me.TabObecne.ToolTipText = "Obecné parametry aplikací a uložení dat"
        Me.TabObecne.UseVisualStyleBackColor = True
        '
        'TxtUISeparator
        '
        Me.TxtUISeparator.Location = New System.Drawing.Point(277, 28)
        Me.TxtUISeparator.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtUISeparator.Name = "TxtUISeparator"
        Me.TxtUISeparator.Size = New System.Drawing.Size(137, 22)
        Me.TxtUISeparator.TabIndex = 28
        Me.ToolTip.SetToolTip(Me.TxtUISeparator, "Znak oddělovače (pro tabulátor ""TAB"")")
        '
        'LblUISeparator
        '
        Me.LblUISeparator.Location = New System.Drawing.Point(25, 28)
        Me.LblUISeparator.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUISeparator.Name = "LblUISeparator"
        Me.LblUISeparator.Size = New System.Drawing.Size(227, 26)
        Me.LblUISeparator.TabIndex = 27
        Me.LblUISeparator.Text = "Oddělovač dat v souborech"
        '
        'TabSestaveni
        '
        Me.TabSestaveni.Controls.Add(Me.DGSestaveni)
        Me.TabSestaveni.Location = New System.Drawing.Point(4, 25)
        Me.TabSestaveni.Margin = New System.Windows.Forms.Padding(4)
        Me.TabSestaveni.Name = "TabSestaveni"
        Me.TabSestaveni.Size = New System.Drawing.Size(1074, 383)
        Me.TabSestaveni.TabIndex = 11
        Me.TabSestaveni.Text = "Sestavení"
        Me.TabSestaveni.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabSestaveni.UseVisualStyleBackColor = True
        '
        'DGSestaveni
        '
        Me.DGSestaveni.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGSestaveni.ColumnHeadersHeight = 29
        Me.DGSestaveni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGSestaveni.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGSestaveniCol1, Me.DGSestaveniCol2, Me.DGSestaveniCol3, Me.DGSestaveniCol4, Me.DGSestaveniCol5, Me.DGSestaveniCol6, Me.DGSestaveniCol7, Me.DGSestaveniCol8, Me.DGSestaveniCol9})
        Me.DGSestaveni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGSestaveni.Location = New System.Drawing.Point(0, 0)
        Me.DGSestaveni.Margin = New System.Windows.Forms.Padding(4)
        Me.DGSestaveni.Name = "DGSestaveni"
        Me.DGSestaveni.RowHeadersWidth = 51
        Me.DGSestaveni.Size = New System.Drawing.Size(1074, 383)
        Me.DGSestaveni.TabIndex = 1
        '
        'DGSestaveniCol1
        '
        Me.DGSestaveniCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGSestaveniCol1.HeaderText = "Kód sestavení"
        Me.DGSestaveniCol1.MinimumWidth = 6
        Me.DGSestaveniCol1.Name = "DGSestaveniCol1"
        Me.DGSestaveniCol1.ToolTipText = "Systémový kód sestavení modelu"
        Me.DGSestaveniCol1.Width = 126
        '
        'DGSestaveniCol2
        '
        Me.DGSestaveniCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol2.HeaderText = "Název"
        Me.DGSestaveniCol2.MinimumWidth = 6
        Me.DGSestaveniCol2.Name = "DGSestaveniCol2"
        Me.DGSestaveniCol2.ToolTipText = "Název sestavení (text)"
        Me.DGSestaveniCol2.Width = 200
        '
        'DGSestaveniCol3
        '
        Me.DGSestaveniCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol3.HeaderText = "Úvodní obrazovka"
        Me.DGSestaveniCol3.MinimumWidth = 6
        Me.DGSestaveniCol3.Name = "DGSestaveniCol3"
        Me.DGSestaveniCol3.ToolTipText = "Název souboru s obrázkem pro úvodní obrazovku (500 až 800 x 250 pix), volitelně t" &
    "aké obrázek pruhu záhlaví okna s názvem doplněným o ""-stripe"" (4000 x 19 pix)"
        Me.DGSestaveniCol3.Width = 150
        '
        'DGSestaveniCol4
        '
        Me.DGSestaveniCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol4.HeaderText = "Verze"
        Me.DGSestaveniCol4.MinimumWidth = 6
        Me.DGSestaveniCol4.Name = "DGSestaveniCol4"
        Me.DGSestaveniCol4.ToolTipText = "Verze sestavení (doporučeno yyyymmdd)"
        Me.DGSestaveniCol4.Width = 125
        '
        'DGSestaveniCol5
        '
        Me.DGSestaveniCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol5.FalseValue = "N"
        Me.DGSestaveniCol5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGSestaveniCol5.HeaderText = "Admin"
        Me.DGSestaveniCol5.MinimumWidth = 6
        Me.DGSestaveniCol5.Name = "DGSestaveniCol5"
        Me.DGSestaveniCol5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGSestaveniCol5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGSestaveniCol5.ToolTipText = "Zobrazit jen v režimu administrátora (Y/N)"
        Me.DGSestaveniCol5.TrueValue = "Y"
        Me.DGSestaveniCol5.Width = 50
        '
        'DGSestaveniCol6
        '
        Me.DGSestaveniCol6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol6.FalseValue = "N"
        Me.DGSestaveniCol6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGSestaveniCol6.HeaderText = "WM3"
        Me.DGSestaveniCol6.MinimumWidth = 6
        Me.DGSestaveniCol6.Name = "DGSestaveniCol6"
        Me.DGSestaveniCol6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGSestaveniCol6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGSestaveniCol6.ToolTipText = "Součástí sestavení je soubor projektu wm3 (Y/N)"
        Me.DGSestaveniCol6.TrueValue = "Y"
        Me.DGSestaveniCol6.Width = 50
        '
        'DGSestaveniCol7
        '
        Me.DGSestaveniCol7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol7.FalseValue = "N"
        Me.DGSestaveniCol7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGSestaveniCol7.HeaderText = "XLS"
        Me.DGSestaveniCol7.MinimumWidth = 6
        Me.DGSestaveniCol7.Name = "DGSestaveniCol7"
        Me.DGSestaveniCol7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGSestaveniCol7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGSestaveniCol7.ToolTipText = "Součástí sestavení je soubor pro automatzované načtení dat do sešitu xls (Y/N)"
        Me.DGSestaveniCol7.TrueValue = "Y"
        Me.DGSestaveniCol7.Width = 50
        '
        'DGSestaveniCol8
        '
        Me.DGSestaveniCol8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGSestaveniCol8.FalseValue = "N"
        Me.DGSestaveniCol8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGSestaveniCol8.HeaderText = "XLSM"
        Me.DGSestaveniCol8.MinimumWidth = 6
        Me.DGSestaveniCol8.Name = "DGSestaveniCol8"
        Me.DGSestaveniCol8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGSestaveniCol8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGSestaveniCol8.ToolTipText = "Součástí sestavení je soubor pro automatzované načtení dat do sešitu xlsm (Y/N)"
        Me.DGSestaveniCol8.TrueValue = "Y"
        Me.DGSestaveniCol8.Width = 50
        '
        'DGSestaveniCol9
        '
        Me.DGSestaveniCol9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGSestaveniCol9.HeaderText = "Popis"
        Me.DGSestaveniCol9.MinimumWidth = 6
        Me.DGSestaveniCol9.Name = "DGSestaveniCol9"
        Me.DGSestaveniCol9.ToolTipText = "Popis (zobrazí se u horního okraje úvodní obrazovky/o aplikaci)"
        '
        'TabCodeDef
        '
        Me.TabCodeDef.Controls.Add(Me.DGCodeDef)
        Me.TabCodeDef.Location = New System.Drawing.Point(4, 25)
        Me.TabCodeDef.Margin = New System.Windows.Forms.Padding(4)
        Me.TabCodeDef.Name = "TabCodeDef"
        Me.TabCodeDef.Size = New System.Drawing.Size(1074, 383)
        Me.TabCodeDef.TabIndex = 13
        Me.TabCodeDef.Text = "Číselníky - definice"
        Me.TabCodeDef.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabCodeDef.UseVisualStyleBackColor = True
        '
        'DGCodeDef
        '
        Me.DGCodeDef.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGCodeDef.ColumnHeadersHeight = 29
        Me.DGCodeDef.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGCodeDef.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGCodeDefCol1, Me.DGCodeDefCol2, Me.DGCodeDefCol3})
        Me.DGCodeDef.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGCodeDef.Location = New System.Drawing.Point(0, 0)
        Me.DGCodeDef.Margin = New System.Windows.Forms.Padding(4)
        Me.DGCodeDef.Name = "DGCodeDef"
        Me.DGCodeDef.RowHeadersWidth = 51
        Me.DGCodeDef.Size = New System.Drawing.Size(1074, 383)
        Me.DGCodeDef.TabIndex = 1
        '
        'DGCodeDefCol1
        '
        Me.DGCodeDefCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Gainsboro
        Me.DGCodeDefCol1.DefaultCellStyle = DataGridViewCellStyle9
        Me.DGCodeDefCol1.HeaderText = "Kód číselníku"
        Me.DGCodeDefCol1.MinimumWidth = 6
        Me.DGCodeDefCol1.Name = "DGCodeDefCol1"
        Me.DGCodeDefCol1.ToolTipText = "Systémový kód číselníku"
        Me.DGCodeDefCol1.Width = 120
        '
        'DGCodeDefCol2
        '
        Me.DGCodeDefCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        Me.DGCodeDefCol2.DefaultCellStyle = DataGridViewCellStyle10
        Me.DGCodeDefCol2.HeaderText = "Akronym"
        Me.DGCodeDefCol2.MinimumWidth = 6
        Me.DGCodeDefCol2.Name = "DGCodeDefCol2"
        Me.DGCodeDefCol2.ToolTipText = "Akronym číselníku"
        Me.DGCodeDefCol2.Width = 92
        '
        'DGCodeDefCol3
        '
        Me.DGCodeDefCol3.HeaderText = "Název číselníku"
        Me.DGCodeDefCol3.MinimumWidth = 6
        Me.DGCodeDefCol3.Name = "DGCodeDefCol3"
        Me.DGCodeDefCol3.ToolTipText = "Název/popis číselníku"
        '
        'TabStatCode
        '
        Me.TabStatCode.Controls.Add(Me.DGStatcode)
        Me.TabStatCode.Location = New System.Drawing.Point(4, 25)
        Me.TabStatCode.Margin = New System.Windows.Forms.Padding(4)
        Me.TabStatCode.Name = "TabStatCode"
        Me.TabStatCode.Size = New System.Drawing.Size(1074, 383)
        Me.TabStatCode.TabIndex = 17
        Me.TabStatCode.Text = "Kódy pro statistiku"
        Me.TabStatCode.UseVisualStyleBackColor = True
        '
        'DGStatcode
        '
        Me.DGStatcode.ColumnHeadersHeight = 29
        Me.DGStatcode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGStatcode.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGStatcodeCol1, Me.DGStatcodeCol2, Me.DGStatcodeCol3, Me.DGStatcodeCol4})
        Me.DGStatcode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGStatcode.Location = New System.Drawing.Point(0, 0)
        Me.DGStatcode.Margin = New System.Windows.Forms.Padding(4)
        Me.DGStatcode.Name = "DGStatcode"
        Me.DGStatcode.RowHeadersWidth = 51
        Me.DGStatcode.Size = New System.Drawing.Size(1074, 383)
        Me.DGStatcode.TabIndex = 1
        '
        'DGStatcodeCol1
        '
        Me.DGStatcodeCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Gainsboro
        Me.DGStatcodeCol1.DefaultCellStyle = DataGridViewCellStyle11
        Me.DGStatcodeCol1.HeaderText = "Statistika"
        Me.DGStatcodeCol1.MinimumWidth = 6
        Me.DGStatcodeCol1.Name = "DGStatcodeCol1"
        Me.DGStatcodeCol1.ToolTipText = "Systémový kód statistiky"
        Me.DGStatcodeCol1.Width = 94
        '
        'DGStatcodeCol2
        '
        Me.DGStatcodeCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.Gainsboro
        Me.DGStatcodeCol2.DefaultCellStyle = DataGridViewCellStyle12
        Me.DGStatcodeCol2.HeaderText = "Parametr"
        Me.DGStatcodeCol2.MinimumWidth = 6
        Me.DGStatcodeCol2.Name = "DGStatcodeCol2"
        Me.DGStatcodeCol2.ToolTipText = "Systémový kód položky číselníku"
        Me.DGStatcodeCol2.Width = 95
        '
        'DGStatcodeCol3
        '
        Me.DGStatcodeCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGStatcodeCol3.HeaderText = "Hodnota"
        Me.DGStatcodeCol3.MinimumWidth = 6
        Me.DGStatcodeCol3.Name = "DGStatcodeCol3"
        Me.DGStatcodeCol3.ToolTipText = "Hodnota položky číselníku"
        Me.DGStatcodeCol3.Width = 91
        '
        'DGStatcodeCol4
        '
        Me.DGStatcodeCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGStatcodeCol4.HeaderText = "Popis"
        Me.DGStatcodeCol4.MinimumWidth = 6
        Me.DGStatcodeCol4.Name = "DGStatcodeCol4"
        Me.DGStatcodeCol4.ToolTipText = "Popis"
        '
        'TabUlohaMenu
        '
        Me.TabUlohaMenu.Controls.Add(Me.DGUlohaMenu)
        Me.TabUlohaMenu.Location = New System.Drawing.Point(4, 25)
        Me.TabUlohaMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.TabUlohaMenu.Name = "TabUlohaMenu"
        Me.TabUlohaMenu.Size = New System.Drawing.Size(1074, 383)
        Me.TabUlohaMenu.TabIndex = 12
        Me.TabUlohaMenu.Text = "Úlohy - nabídka"
        Me.TabUlohaMenu.ToolTipText = "Dvojklik na záložce - automatické seřazení dat, dvojklik na záznamu - editace v s" &
    "amostatném okně"
        Me.TabUlohaMenu.UseVisualStyleBackColor = True
        '
        'DGUlohaMenu
        '
        Me.DGUlohaMenu.ColumnHeadersHeight = 29
        Me.DGUlohaMenu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGUlohaMenu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGUlohamenuCol1, Me.DGUlohamenuCol2, Me.DGUlohamenuCol3, Me.DGUlohamenuCol4, Me.DGUlohamenuCol5})
        Me.DGUlohaMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGUlohaMenu.Location = New System.Drawing.Point(0, 0)
        Me.DGUlohaMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.DGUlohaMenu.Name = "DGUlohamenu"
        Me.DGUlohaMenu.RowHeadersWidth = 51
        Me.DGUlohaMenu.Size = New System.Drawing.Size(1074, 383)
        Me.DGUlohaMenu.TabIndex = 1
        '
        'DGUlohamenuCol1
        '
        Me.DGUlohamenuCol1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DGUlohamenuCol1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohamenuCol1.HeaderText = "Sestavení"
        Me.DGUlohamenuCol1.MinimumWidth = 6
        Me.DGUlohamenuCol1.Name = "DGUlohamenuCol1"
        Me.DGUlohamenuCol1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohamenuCol1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohamenuCol1.ToolTipText = "Systémový kód sestavení modelu"
        Me.DGUlohamenuCol1.Width = 125
        '
        'DGUlohamenuCol2
        '
        Me.DGUlohamenuCol2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DGUlohamenuCol2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DGUlohamenuCol2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohamenuCol2.HeaderText = "Nabídka/tlačítko"
        Me.DGUlohamenuCol2.Items.AddRange(New Object() {"MENUULOHA", "MENUULOHAAKT", "MENUULOHADEAKT", "MENUULOHASPACE1", "MENUULOHACOPY", "MENUULOHADEL", "MENUULOHALOG", "MENUULOHASAVE", "MENUULOHAREFRESH", "MENUULOHASPACE2", "MENUULOHAMOVE", "MENUULOHANEW", "MENUULOHASPACE3", "MENUULOHAEXPIMP", "MENUULOHAEXPIMPEXP", "MENUULOHAEXPIMPIMP", "MENUULOHAEXPIMPSPACE1", "MENUULOHAEXPIMPUPDIMP", "MENUULOHAEXPIMPUPDEXP", "MENUULOHAEXPIMPSPACE2", "MENUULOHAEXPIMPLOG", "MENUULOHAMAIL", "MENUULOHACHECK", "MENUULOHASTD", "MENUULOHADUP", "MENUULOHASESTAVENI", "MENUULOHASPACE4", "MENUULOHAU", "MENUULOHAUADD", "MENUULOHAUDEL", "MENUULOHAUBROWSE", "MENUULOHAUSPACE1", "MENUULOHAUCREATESF", "MENUULOHAUDELSF", "MENUULOHAUSPACE2", "MENUULOHAUOPTSF", "MENUEDIT", "MENURUN", "BTNULOZISTEADD", "BTNULOZISTEDEL", "BTNULOZISTEBROWSE", "BTNULOHAAKT", "BTNULOHACOPY", "BTNULOHADEL", "BTNULOHAMOVE", "BTNULOHALOG", "BTNULOHAREFRESH", "BTNULOHASAVE"})
        Me.DGUlohamenuCol2.MinimumWidth = 6
        Me.DGUlohamenuCol2.Name = "DGUlohamenuCol2"
        Me.DGUlohamenuCol2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohamenuCol2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohamenuCol2.ToolTipText = "Systémový kód položky nabídky (MENU...) nebo tlačítka (BTN...)"
        Me.DGUlohamenuCol2.Width = 137
        '
        'DGUlohamenuCol3
        '
        Me.DGUlohamenuCol3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohamenuCol3.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DGUlohamenuCol3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DGUlohamenuCol3.HeaderText = "Zobrazení"
        Me.DGUlohamenuCol3.Items.AddRange(New Object() {"S", "N", "A", "Y"})
        Me.DGUlohamenuCol3.MinimumWidth = 6
        Me.DGUlohamenuCol3.Name = "DGUlohamenuCol3"
        Me.DGUlohamenuCol3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGUlohamenuCol3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DGUlohamenuCol3.ToolTipText = "Standardní zobrazení/skrýt/jen administrátor/zobrazit vždy (S/N/A/Y)"
        Me.DGUlohamenuCol3.Width = 70
        '
        'DGUlohamenuCol4
        '
        Me.DGUlohamenuCol4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGUlohamenuCol4.HeaderText = "Text"
        Me.DGUlohamenuCol4.MinimumWidth = 6
        Me.DGUlohamenuCol4.Name = "DGUlohamenuCol4"
        Me.DGUlohamenuCol4.ToolTipText = "Zobrazovaný text nabídky nebo tooltip tlačítka (nový text nebo prázdná hodnota pr" &
    "o výchozí text, pro tlačítko ""BTNULOHAAKT"" pole pěti hodnot oddělených střednícke" &
    "m "";"" )"
        Me.DGUlohamenuCol4.Width = 300
        '
        'DGUlohamenuCol5
        '
        Me.DGUlohamenuCol5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGUlohamenuCol5.HeaderText = "Popis"
        Me.DGUlohamenuCol5.MinimumWidth = 6
        Me.DGUlohamenuCol5.Name = "DGUlohamenuCol5"
        Me.DGUlohamenuCol5.ToolTipText = "Popis"
        '
        'TabProjektWebmap
        '
        Me.TabProjektWebmap.Controls.Add(Me.DGProjektWebmap)
        Me.TabProjektWebmap.Location = New System.Drawing.Point(4, 25)
        Me.TabProjektWebmap.Margin = New System.Windows.Forms.Padding(4)
        Me.TabProjektWebmap.Name = "TabProjektWebmap"
        Me.TabProjektWebmap.Size = New System.Drawing.Size(1074, 383)
        Me.TabProjektWebmap.TabIndex = 14
        Me.TabProjektWebmap.Text = "Projekt WebMap"
        Me.TabProjektWebmap.UseVisualStyleBackColor = True
        '
        'DGProjektWebmap
        '
        Me.DGProjektWebmap.ColumnHeadersHeight = 29
        Me.DGProjektWebmap.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGProjektWebmap.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGProjektWebmapCol1, Me.DGProjektWebmapCol2, Me.DGProjektWebmapCol3, Me.DGProjektWebmapCol4, Me.DGProjektWebmapCol5})
        Me.DGProjektWebmap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGProjektWebmap.Location = New System.Drawing.Point(0, 0)
        Me.DGProjektWebmap.Margin = New System.Windows.Forms.Padding(4)
        Me.DGProjektWebmap.Name = "DGProjektWebmap"
        Me.DGProjektWebmap.RowHeadersWidth = 51
        Me.DGProjektWebmap.Size = New System.Drawing.Size(1074, 383)
        Me.DGProjektWebmap.TabIndex = 2
        '
        'DGProjektWebmapCol1
        '
        Me.DGProjektWebmapCol1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGProjektWebmapCol1.HeaderText = "Označení oblasti"
        Me.DGProjektWebmapCol1.MinimumWidth = 6
        Me.DGProjektWebmapCol1.Name = "DGProjektWebmapCol1"
        Me.DGProjektWebmapCol1.ToolTipText = "Označení vymezené oblasti (text)"
        '
        'DGProjektWebmapCol2
        '
        Me.DGProjektWebmapCol2.HeaderText = "X min"
        Me.DGProjektWebmapCol2.MinimumWidth = 6
        Me.DGProjektWebmapCol2.Name = "DGProjektWebmapCol2"
        Me.DGProjektWebmapCol2.ToolTipText = "Vymezení oblasti mapy - souřadnice min X (podle souřadného systému projektu WebMa" &
    "p)"
        Me.DGProjektWebmapCol2.Width = 150
        '
        'DGProjektWebmapCol3
        '
        Me.DGProjektWebmapCol3.HeaderText = "Y min"
        Me.DGProjektWebmapCol3.MinimumWidth = 6
        Me.DGProjektWebmapCol3.Name = "DGProjektWebmapCol3"
        Me.DGProjektWebmapCol3.ToolTipText = "Vymezení oblasti mapy - souřadnice min Y (podle souřadného systému projektu WebMa" &
    "p)"
        Me.DGProjektWebmapCol3.Width = 150
        '
        'DGProjektWebmapCol4
        '
        Me.DGProjektWebmapCol4.HeaderText = "X max"
        Me.DGProjektWebmapCol4.MinimumWidth = 6
        Me.DGProjektWebmapCol4.Name = "DGProjektWebmapCol4"
        Me.DGProjektWebmapCol4.ToolTipText = "Vymezení oblasti mapy - souřadnice max X (podle souřadného systému projektu WebM" &
    "ap)"
        Me.DGProjektWebmapCol4.Width = 150
        '
        'DGProjektWebmapCol5
        '
        Me.DGProjektWebmapCol5.HeaderText = "Y max"
        Me.DGProjektWebmapCol5.MinimumWidth = 6
        Me.DGProjektWebmapCol5.Name = "DGProjektWebmapCol5"
        Me.DGProjektWebmapCol5.ToolTipText = "Vymezení oblasti mapy - souřadnice max Y (podle souřadného systému projektu WebM" &
    "ap)"
        Me.DGProjektWebmapCol5.Width = 150
        '
        'PnlDM
        '
        Me.PnlDM.Controls.Add(Me.BtnSaveCfg)
        Me.PnlDM.Controls.Add(Me.BtnSDMC)
        Me.PnlDM.Controls.Add(Me.BtnSDMT)
        Me.PnlDM.Controls.Add(Me.BtnSDMS)
        Me.PnlDM.Controls.Add(Me.BtnDMC)
        Me.PnlDM.Controls.Add(Me.BtnDMT)
        Me.PnlDM.Controls.Add(Me.BtnDMS)
        Me.PnlDM.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlDM.Location = New System.Drawing.Point(1088, 38)
        Me.PnlDM.Margin = New System.Windows.Forms.Padding(4)
        Me.PnlDM.Name = "PnlDM"
        Me.PnlDM.Size = New System.Drawing.Size(47, 408)
        Me.PnlDM.TabIndex = 1
        '
        'BtnSaveCfg
        '
        Me.BtnSaveCfg.Image = CType(resources.GetObject("BtnSaveCfg.Image"), System.Drawing.Image)
        Me.BtnSaveCfg.Location = New System.Drawing.Point(3, 280)
        Me.BtnSaveCfg.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnSaveCfg.Name = "BtnSaveCfg"
        Me.BtnSaveCfg.Size = New System.Drawing.Size(40, 37)
        Me.BtnSaveCfg.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.BtnSaveCfg, "Uložit změny")
        Me.BtnSaveCfg.UseVisualStyleBackColor = True
        '
        'BtnSDMT
        '
        Me.BtnSDMT.Image = CType(resources.GetObject("BtnSDMT.Image"), System.Drawing.Image)
        Me.BtnSDMT.Location = New System.Drawing.Point(3, 151)
        Me.BtnSDMT.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnSDMT.Name = "BtnSDMT"
        Me.BtnSDMT.Size = New System.Drawing.Size(40, 37)
        Me.BtnSDMT.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.BtnSDMT, "Aktuální sestavení - výpis tabulek (uložený stav)")
        Me.BtnSDMT.UseVisualStyleBackColor = True
        '
        'BtnSDMS
        '
        Me.BtnSDMS.Image = CType(resources.GetObject("BtnSDMS.Image"), System.Drawing.Image)
        Me.BtnSDMS.Location = New System.Drawing.Point(3, 68)
        Me.BtnSDMS.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnSDMS.Name = "BtnSDMS"
        Me.BtnSDMS.Size = New System.Drawing.Size(40, 37)
        Me.BtnSDMS.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.BtnSDMS, "Aktuální sestavení - přehled tabulek (uložený stav)")
        Me.BtnSDMS.UseVisualStyleBackColor = True
        '
        'BtnSDMC
        '
        Me.BtnSDMC.Image = CType(resources.GetObject("BtnDMC.Image"), System.Drawing.Image)
        Me.BtnSDMC.Location = New System.Drawing.Point(3, 234)
        Me.BtnSDMC.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnSDMC.Name = "BtnSDMC"
        Me.BtnSDMC.Size = New System.Drawing.Size(40, 37)
        Me.BtnSDMC.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.BtnSDMC, "Aktuální sestavení - výpis číselníků (uložený stav)")
        Me.BtnSDMC.UseVisualStyleBackColor = True
        '
        'BtnDMC
        '
        Me.BtnDMC.Image = CType(resources.GetObject("BtnDMC.Image"), System.Drawing.Image)
        Me.BtnDMC.Location = New System.Drawing.Point(3, 197)
        Me.BtnDMC.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnDMC.Name = "BtnDMC"
        Me.BtnDMC.Size = New System.Drawing.Size(40, 37)
        Me.BtnDMC.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.BtnDMC, "Datový model - výpis číselníků (uložený stav)")
        Me.BtnDMC.UseVisualStyleBackColor = True
        '
        'BtnDMT
        '
        Me.BtnDMT.Image = CType(resources.GetObject("BtnDMT.Image"), System.Drawing.Image)
        Me.BtnDMT.Location = New System.Drawing.Point(3, 114)
        Me.BtnDMT.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnDMT.Name = "BtnDMT"
        Me.BtnDMT.Size = New System.Drawing.Size(40, 37)
        Me.BtnDMT.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.BtnDMT, "Datový model - výpis tabulek (uložený stav)")
        Me.BtnDMT.UseVisualStyleBackColor = True
        '
        'BtnDMS
        '
        Me.BtnDMS.Image = CType(resources.GetObject("BtnDMS.Image"), System.Drawing.Image)
        Me.BtnDMS.Location = New System.Drawing.Point(3, 31)
        Me.BtnDMS.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnDMS.Name = "BtnDMS"
        Me.BtnDMS.Size = New System.Drawing.Size(40, 37)
        Me.BtnDMS.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.BtnDMS, "Datový model - přehled tabulek (uložený stav)")
        Me.BtnDMS.UseVisualStyleBackColor = True
        '
        'LblHead
        '
        Me.LblHead.AutoEllipsis = True
        Me.LblHead.BackColor = System.Drawing.Color.Transparent
        Me.LblHead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = CType(resources.GetObject("LblHead.Image"), System.Drawing.Image)
        Me.LblHead.Location = New System.Drawing.Point(0, 0)
        Me.LblHead.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblHead.Size = New System.Drawing.Size(1123, 21)
        Me.LblHead.TabIndex = 16
        Me.LblHead.Text = "VSTOOLS.UI"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblClose
        '
        Me.LblClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.White
        Me.LblClose.Image = My.Resources.Resources.icoclose
        Me.LblClose.Location = New System.Drawing.Point(1098, 0)
        Me.LblClose.Margin = New System.Windows.Forms.Padding(0)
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
        Me.LblMin.Location = New System.Drawing.Point(1073, 0)
        Me.LblMin.Margin = New System.Windows.Forms.Padding(0)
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
        Me.LblResize.Location = New System.Drawing.Point(1087, 6)
        Me.LblResize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblResize.Name = "LblResize"
        Me.LblResize.Size = New System.Drawing.Size(36, 29)
        Me.LblResize.TabIndex = 26
        Me.LblResize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlHead
        '
        Me.PnlHead.Controls.Add(Me.LblMin)
        Me.PnlHead.Controls.Add(Me.LblClose)
        Me.PnlHead.Controls.Add(Me.LblHead)
        Me.PnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlHead.Location = New System.Drawing.Point(12, 11)
        Me.PnlHead.Name = "PnlHead"
        Me.PnlHead.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.PnlHead.Size = New System.Drawing.Size(1123, 27)
        Me.PnlHead.TabIndex = 56
        '
        'PnlBottom
        '
        Me.PnlBottom.Controls.Add(Me.LblUkT)
        Me.PnlBottom.Controls.Add(Me.LblResize)
        Me.PnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBottom.Location = New System.Drawing.Point(12, 446)
        Me.PnlBottom.Name = "PnlBottom"
        Me.PnlBottom.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.PnlBottom.Size = New System.Drawing.Size(1123, 35)
        Me.PnlBottom.TabIndex = 57
        '
        'LblUkT
        '
        Me.LblUkT.BackColor = System.Drawing.Color.DimGray
        Me.LblUkT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUkT.Location = New System.Drawing.Point(0, 6)
        Me.LblUkT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUkT.Name = "LblUkT"
        Me.LblUkT.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.LblUkT.Size = New System.Drawing.Size(1087, 29)
        Me.LblUkT.TabIndex = 24
        Me.LblUkT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FrmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1147, 492)
        Me.Controls.Add(Me.TabsConfig)
        Me.Controls.Add(Me.PnlDM)
        Me.Controls.Add(Me.PnlHead)
        Me.Controls.Add(Me.PnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(1147, 492)
        Me.Name = "FrmConfig"
        Me.Padding = New System.Windows.Forms.Padding(12, 11, 12, 11)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Konfigurace"
        Me.TabUlohaCopycompare.ResumeLayout(False)
        CType(Me.DGUlohaCopycompare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUlohaHelp.ResumeLayout(False)
        CType(Me.DGUlohaHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUlohaRun.ResumeLayout(False)
        CType(Me.DGUlohaRun, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUlohaEdit.ResumeLayout(False)
        CType(Me.DGUlohaEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUloha.ResumeLayout(False)
        CType(Me.DGUloha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabStat.ResumeLayout(False)
        CType(Me.DGStat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGrafCode.ResumeLayout(False)
        CType(Me.DGGrafcode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGraf.ResumeLayout(False)
        CType(Me.DGGraf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCode.ResumeLayout(False)
        CType(Me.DGCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabFile.ResumeLayout(False)
        CType(Me.DGFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUISpravaUloh.ResumeLayout(False)
        CType(Me.DGUI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabsConfig.ResumeLayout(False)
        Me.TabUIParametry.ResumeLayout(False)
        Me.TabUIParametry.PerformLayout()
        Me.TabObecne.ResumeLayout(False)
        Me.TabObecne.PerformLayout()
        Me.TabSestaveni.ResumeLayout(False)
        CType(Me.DGSestaveni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCodeDef.ResumeLayout(False)
        CType(Me.DGCodeDef, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabStatCode.ResumeLayout(False)
        CType(Me.DGStatcode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabUlohaMenu.ResumeLayout(False)
        CType(Me.DGUlohaMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabProjektWebmap.ResumeLayout(False)
        CType(Me.DGProjektWebmap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlDM.ResumeLayout(False)
        Me.PnlHead.ResumeLayout(False)
        Me.PnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
