<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMsgBox
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMsgBox))
        Me.LblHead = New System.Windows.Forms.Label()
        Me.PanelBtns = New System.Windows.Forms.Panel()
        Me.BtnYes = New System.Windows.Forms.Button()
        Me.BtnNo = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.PanelIcon = New System.Windows.Forms.Panel()
        Me.LblMsg = New System.Windows.Forms.Label()
        Me.PanelLine = New System.Windows.Forms.Panel()
        Me.TxtMsg = New System.Windows.Forms.TextBox()
        Me.PanelIconDistance = New System.Windows.Forms.Panel()
        Me.CmbMsg = New System.Windows.Forms.ComboBox()
        Me.PanelBtns.SuspendLayout()
        Me.SuspendLayout()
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
        Me.LblHead.Size = New System.Drawing.Size(547, 23)
        Me.LblHead.TabIndex = 47
        Me.LblHead.Text = "VSTOOLS"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelBtns
        '
        Me.PanelBtns.Controls.Add(Me.BtnYes)
        Me.PanelBtns.Controls.Add(Me.BtnNo)
        Me.PanelBtns.Controls.Add(Me.BtnCancel)
        Me.PanelBtns.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBtns.Location = New System.Drawing.Point(12, 144)
        Me.PanelBtns.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelBtns.Name = "PanelBtns"
        Me.PanelBtns.Padding = New System.Windows.Forms.Padding(0, 7, 0, 7)
        Me.PanelBtns.Size = New System.Drawing.Size(547, 44)
        Me.PanelBtns.TabIndex = 48
        '
        'BtnYes
        '
        Me.BtnYes.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnYes.Location = New System.Drawing.Point(211, 7)
        Me.BtnYes.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnYes.Name = "BtnYes"
        Me.BtnYes.Size = New System.Drawing.Size(112, 30)
        Me.BtnYes.TabIndex = 12
        Me.BtnYes.Text = "Ano"
        Me.BtnYes.UseVisualStyleBackColor = True
        '
        'BtnNo
        '
        Me.BtnNo.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnNo.Location = New System.Drawing.Point(323, 7)
        Me.BtnNo.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnNo.Name = "BtnNo"
        Me.BtnNo.Size = New System.Drawing.Size(112, 30)
        Me.BtnNo.TabIndex = 13
        Me.BtnNo.Text = "Ne"
        Me.BtnNo.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnCancel.Location = New System.Drawing.Point(435, 7)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(112, 30)
        Me.BtnCancel.TabIndex = 14
        Me.BtnCancel.Text = "Storno"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'PanelIcon
        '
        Me.PanelIcon.BackgroundImage = My.Resources.Resources.icook
        Me.PanelIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelIcon.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelIcon.Location = New System.Drawing.Point(12, 34)
        Me.PanelIcon.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelIcon.Name = "PanelIcon"
        Me.PanelIcon.Size = New System.Drawing.Size(91, 110)
        Me.PanelIcon.TabIndex = 49
        '
        'LblMsg
        '
        Me.LblMsg.AutoSize = True
        Me.LblMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblMsg.Location = New System.Drawing.Point(130, 34)
        Me.LblMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblMsg.Name = "LblMsg"
        Me.LblMsg.Padding = New System.Windows.Forms.Padding(0, 17, 0, 0)
        Me.LblMsg.Size = New System.Drawing.Size(53, 34)
        Me.LblMsg.TabIndex = 50
        Me.LblMsg.Text = "Zpráva"
        '
        'PanelLine
        '
        Me.PanelLine.BackColor = System.Drawing.Color.DimGray
        Me.PanelLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelLine.Location = New System.Drawing.Point(12, 188)
        Me.PanelLine.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelLine.Name = "PanelLine"
        Me.PanelLine.Size = New System.Drawing.Size(547, 4)
        Me.PanelLine.TabIndex = 15
        '
        'TxtMsg
        '
        Me.TxtMsg.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TxtMsg.Location = New System.Drawing.Point(130, 122)
        Me.TxtMsg.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtMsg.Name = "TxtMsg"
        Me.TxtMsg.Size = New System.Drawing.Size(429, 22)
        Me.TxtMsg.TabIndex = 51
        '
        'PanelIconDistance
        '
        Me.PanelIconDistance.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelIconDistance.Location = New System.Drawing.Point(103, 34)
        Me.PanelIconDistance.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelIconDistance.Name = "PanelIconDistance"
        Me.PanelIconDistance.Size = New System.Drawing.Size(27, 110)
        Me.PanelIconDistance.TabIndex = 52
        '
        'CmbMsg
        '
        Me.CmbMsg.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CmbMsg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMsg.FormattingEnabled = True
        Me.CmbMsg.Location = New System.Drawing.Point(130, 98)
        Me.CmbMsg.Margin = New System.Windows.Forms.Padding(4)
        Me.CmbMsg.Name = "CmbMsg"
        Me.CmbMsg.Size = New System.Drawing.Size(429, 24)
        Me.CmbMsg.TabIndex = 53
        '
        'FrmMsgBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(571, 203)
        Me.Controls.Add(Me.LblMsg)
        Me.Controls.Add(Me.CmbMsg)
        Me.Controls.Add(Me.TxtMsg)
        Me.Controls.Add(Me.PanelIconDistance)
        Me.Controls.Add(Me.PanelIcon)
        Me.Controls.Add(Me.PanelBtns)
        Me.Controls.Add(Me.PanelLine)
        Me.Controls.Add(Me.LblHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FrmMsgBox"
        Me.Padding = New System.Windows.Forms.Padding(12, 11, 12, 11)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VSTOOLS"
        Me.TopMost = True
        Me.PanelBtns.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblHead As Label
    Friend WithEvents PanelBtns As Panel
    Friend WithEvents PanelIcon As Panel
    Friend WithEvents LblMsg As Label
    Friend WithEvents BtnYes As Button
    Friend WithEvents BtnCancel As Button
    Friend WithEvents BtnNo As Button
    Friend WithEvents PanelLine As Panel
    Friend WithEvents TxtMsg As TextBox
    Friend WithEvents PanelIconDistance As Panel
    Friend WithEvents CmbMsg As ComboBox
End Class
