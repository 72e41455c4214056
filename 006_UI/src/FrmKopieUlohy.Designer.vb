<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmKopieUlohy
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmKopieUlohy))
        Me.CmbUloziste = New System.Windows.Forms.ComboBox()
        Me.LblUloha = New System.Windows.Forms.Label()
        Me.LblUloziste = New System.Windows.Forms.Label()
        Me.TextUloha = New System.Windows.Forms.TextBox()
        Me.BtnStorno = New System.Windows.Forms.Button()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.LblWebmap = New System.Windows.Forms.Label()
        Me.CmbWebmap = New System.Windows.Forms.ComboBox()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.PanelLine = New System.Windows.Forms.Panel()
        Me.PnlBtns = New System.Windows.Forms.Panel()
        Me.PnlMain = New System.Windows.Forms.Panel()
        Me.PnlBtns.SuspendLayout()
        Me.PnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmbUloziste
        '
        Me.CmbUloziste.BackColor = System.Drawing.SystemColors.Window
        Me.CmbUloziste.Dock = System.Windows.Forms.DockStyle.Top
        Me.CmbUloziste.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUloziste.FormattingEnabled = True
        Me.CmbUloziste.Location = New System.Drawing.Point(4, 32)
        Me.CmbUloziste.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbUloziste.Name = "CmbUloziste"
        Me.CmbUloziste.Size = New System.Drawing.Size(568, 24)
        Me.CmbUloziste.TabIndex = 9
        '
        'LblUloha
        '
        Me.LblUloha.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUloha.Location = New System.Drawing.Point(4, 56)
        Me.LblUloha.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUloha.Name = "LblUloha"
        Me.LblUloha.Padding = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.LblUloha.Size = New System.Drawing.Size(568, 32)
        Me.LblUloha.TabIndex = 8
        Me.LblUloha.Text = "Název úlohy / uložit jako"
        '
        'LblUloziste
        '
        Me.LblUloziste.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblUloziste.Location = New System.Drawing.Point(4, 0)
        Me.LblUloziste.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUloziste.Name = "LblUloziste"
        Me.LblUloziste.Padding = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.LblUloziste.Size = New System.Drawing.Size(568, 32)
        Me.LblUloziste.TabIndex = 7
        Me.LblUloziste.Text = "Složka úloh"
        '
        'TextUloha
        '
        Me.TextUloha.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextUloha.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextUloha.Location = New System.Drawing.Point(4, 88)
        Me.TextUloha.Margin = New System.Windows.Forms.Padding(4)
        Me.TextUloha.Name = "TextUloha"
        Me.TextUloha.Size = New System.Drawing.Size(568, 22)
        Me.TextUloha.TabIndex = 10
        '
        'BtnStorno
        '
        Me.BtnStorno.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnStorno.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnStorno.Location = New System.Drawing.Point(476, 6)
        Me.BtnStorno.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnStorno.Name = "BtnStorno"
        Me.BtnStorno.Size = New System.Drawing.Size(100, 28)
        Me.BtnStorno.TabIndex = 12
        Me.BtnStorno.Text = "Storno"
        Me.BtnStorno.UseVisualStyleBackColor = True
        '
        'BtnOk
        '
        Me.BtnOk.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnOk.Location = New System.Drawing.Point(376, 6)
        Me.BtnOk.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(100, 28)
        Me.BtnOk.TabIndex = 11
        Me.BtnOk.Text = "OK"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'LblWebmap
        '
        Me.LblWebmap.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblWebmap.Location = New System.Drawing.Point(4, 110)
        Me.LblWebmap.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblWebmap.Name = "LblWebmap"
        Me.LblWebmap.Padding = New System.Windows.Forms.Padding(0, 12, 0, 0)
        Me.LblWebmap.Size = New System.Drawing.Size(568, 32)
        Me.LblWebmap.TabIndex = 13
        Me.LblWebmap.Text = "Změnit meze mapy pro zobrazení v editoru dat"
        '
        'CmbWebmap
        '
        Me.CmbWebmap.Dock = System.Windows.Forms.DockStyle.Top
        Me.CmbWebmap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbWebmap.FormattingEnabled = True
        Me.CmbWebmap.Location = New System.Drawing.Point(4, 142)
        Me.CmbWebmap.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbWebmap.Name = "CmbWebmap"
        Me.CmbWebmap.Size = New System.Drawing.Size(568, 24)
        Me.CmbWebmap.TabIndex = 14
        '
        'LblHead
        '
        Me.LblHead.AutoEllipsis = True
        Me.LblHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = My.Resources.Resources.stripe
        Me.LblHead.Location = New System.Drawing.Point(12, 11)
        Me.LblHead.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblHead.Size = New System.Drawing.Size(576, 21)
        Me.LblHead.TabIndex = 46
        Me.LblHead.Text = "Název a umístění úlohy"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelLine
        '
        Me.PanelLine.BackColor = System.Drawing.Color.DimGray
        Me.PanelLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelLine.Location = New System.Drawing.Point(12, 265)
        Me.PanelLine.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelLine.Name = "PanelLine"
        Me.PanelLine.Size = New System.Drawing.Size(576, 4)
        Me.PanelLine.TabIndex = 47
        '
        'PnlBtns
        '
        Me.PnlBtns.Controls.Add(Me.BtnOk)
        Me.PnlBtns.Controls.Add(Me.BtnStorno)
        Me.PnlBtns.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBtns.Location = New System.Drawing.Point(12, 225)
        Me.PnlBtns.Name = "PnlBtns"
        Me.PnlBtns.Padding = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.PnlBtns.Size = New System.Drawing.Size(576, 40)
        Me.PnlBtns.TabIndex = 48
        '
        'PnlMain
        '
        Me.PnlMain.Controls.Add(Me.CmbWebmap)
        Me.PnlMain.Controls.Add(Me.LblWebmap)
        Me.PnlMain.Controls.Add(Me.TextUloha)
        Me.PnlMain.Controls.Add(Me.LblUloha)
        Me.PnlMain.Controls.Add(Me.CmbUloziste)
        Me.PnlMain.Controls.Add(Me.LblUloziste)
        Me.PnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlMain.Location = New System.Drawing.Point(12, 32)
        Me.PnlMain.Name = "PnlMain"
        Me.PnlMain.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PnlMain.Size = New System.Drawing.Size(576, 193)
        Me.PnlMain.TabIndex = 49
        '
        'FrmKopieUlohy
        '
        Me.AcceptButton = Me.BtnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.BtnStorno
        Me.ClientSize = New System.Drawing.Size(600, 280)
        Me.ControlBox = False
        Me.Controls.Add(Me.PnlMain)
        Me.Controls.Add(Me.PnlBtns)
        Me.Controls.Add(Me.PanelLine)
        Me.Controls.Add(Me.LblHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FrmKopieUlohy"
        Me.Padding = New System.Windows.Forms.Padding(12, 11, 12, 11)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kopie úlohy"
        Me.PnlBtns.ResumeLayout(False)
        Me.PnlMain.ResumeLayout(False)
        Me.PnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CmbUloziste As ComboBox
    Friend WithEvents LblUloha As Label
    Friend WithEvents LblUloziste As Label
    Friend WithEvents TextUloha As TextBox
    Friend WithEvents BtnStorno As Button
    Friend WithEvents BtnOk As Button
    Friend WithEvents LblWebmap As Label
    Friend WithEvents CmbWebmap As ComboBox
    Friend WithEvents LblHead As Label
    Friend WithEvents PanelLine As Panel
    Friend WithEvents PnlBtns As Panel
    Friend WithEvents PnlMain As Panel
End Class
