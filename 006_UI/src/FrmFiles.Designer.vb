<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFiles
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFiles))
        Me.ChkLstBoxFiles = New System.Windows.Forms.CheckedListBox()
        Me.LblText = New System.Windows.Forms.Label()
        Me.LblFiles = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblFilesInfo = New System.Windows.Forms.Label()
        Me.LstBoxText = New System.Windows.Forms.ListBox()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblCloseOk = New System.Windows.Forms.Label()
        Me.LblCloseCancel = New System.Windows.Forms.Label()
        Me.LblResize = New System.Windows.Forms.Label()
        Me.PnlHead = New System.Windows.Forms.Panel()
        Me.PnlBottom = New System.Windows.Forms.Panel()
        Me.PnlHead.SuspendLayout()
        Me.PnlBottom.SuspendLayout()
        Me.SuspendLayout()
        'ChkLstBoxFiles
        Me.ChkLstBoxFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ChkLstBoxFiles.CheckOnClick = True
        Me.ChkLstBoxFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkLstBoxFiles.FormattingEnabled = True
        Me.ChkLstBoxFiles.Location = New System.Drawing.Point(12, 192)
        Me.ChkLstBoxFiles.Margin = New System.Windows.Forms.Padding(4)
        Me.ChkLstBoxFiles.MultiColumn = True
        Me.ChkLstBoxFiles.Name = "ChkLstBoxFiles"
        Me.ChkLstBoxFiles.Size = New System.Drawing.Size(684, 391)
        Me.ChkLstBoxFiles.TabIndex = 0
        'LblText
        Me.LblText.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblText.Location = New System.Drawing.Point(12, 38)
        Me.LblText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblText.Name = "LblText"
        Me.LblText.Size = New System.Drawing.Size(684, 28)
        Me.LblText.TabIndex = 2
        Me.LblText.Text = "Popisné informace"
        Me.LblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'LblFiles
        Me.LblFiles.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblFiles.Location = New System.Drawing.Point(12, 164)
        Me.LblFiles.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblFiles.Name = "LblFiles"
        Me.LblFiles.Size = New System.Drawing.Size(684, 28)
        Me.LblFiles.TabIndex = 3
        Me.LblFiles.Text = "Soubory"
        Me.LblFiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'LblFilesInfo
        Me.LblFilesInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblFilesInfo.Location = New System.Drawing.Point(0, 6)
        Me.LblFilesInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblFilesInfo.Name = "LblFilesInfo"
        Me.LblFilesInfo.Size = New System.Drawing.Size(684, 30)
        Me.LblFilesInfo.TabIndex = 4
        Me.LblFilesInfo.Text = "Info"
        Me.LblFilesInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'LstBoxText
        Me.LstBoxText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstBoxText.Dock = System.Windows.Forms.DockStyle.Top
        Me.LstBoxText.FormattingEnabled = True
        Me.LstBoxText.ItemHeight = 16
        Me.LstBoxText.Items.AddRange(New Object() {"TEXT1", "TEXT2", "TEXT3", "TEXT4", "TEXT5", "TEXT6"})
        Me.LstBoxText.Location = New System.Drawing.Point(12, 66)
        Me.LstBoxText.Margin = New System.Windows.Forms.Padding(4)
        Me.LstBoxText.Name = "LstBoxText"
        Me.LstBoxText.Size = New System.Drawing.Size(684, 98)
        Me.LstBoxText.TabIndex = 5
        'LblHead
        Me.LblHead.AutoEllipsis = True
        Me.LblHead.BackColor = System.Drawing.Color.Transparent
        Me.LblHead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = My.Resources.Resources.stripe
        Me.LblHead.Location = New System.Drawing.Point(0, 0)
        Me.LblHead.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblHead.Size = New System.Drawing.Size(684, 21)
        Me.LblHead.TabIndex = 16
        Me.LblHead.Text = "Zobrazení souboru"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'LblCloseOk
        Me.LblCloseOk.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblCloseOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblCloseOk.ForeColor = System.Drawing.Color.White
        Me.LblCloseOk.Image = My.Resources.Resources.icocloseok
        Me.LblCloseOk.Location = New System.Drawing.Point(659, 0)
        Me.LblCloseOk.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblCloseOk.Name = "LblCloseOk"
        Me.LblCloseOk.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblCloseOk.Size = New System.Drawing.Size(25, 21)
        Me.LblCloseOk.TabIndex = 19
        Me.LblCloseOk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'LblCloseCancel
        Me.LblCloseCancel.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblCloseCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblCloseCancel.ForeColor = System.Drawing.Color.White
        Me.LblCloseCancel.Image = My.Resources.Resources.icoclose
        Me.LblCloseCancel.Location = New System.Drawing.Point(634, 0)
        Me.LblCloseCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCloseCancel.Name = "LblCloseCancel"
        Me.LblCloseCancel.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblCloseCancel.Size = New System.Drawing.Size(25, 21)
        Me.LblCloseCancel.TabIndex = 18
        Me.LblCloseCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'LblResize
        Me.LblResize.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblResize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblResize.ForeColor = System.Drawing.Color.White
        Me.LblResize.Image = My.Resources.Resources.icoresize
        Me.LblResize.Location = New System.Drawing.Point(654, 6)
        Me.LblResize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblResize.Name = "LblResize"
        Me.LblResize.Size = New System.Drawing.Size(30, 30)
        Me.LblResize.TabIndex = 26
        Me.LblResize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'PnlHead
        Me.PnlHead.Controls.Add(Me.LblCloseCancel)
        Me.PnlHead.Controls.Add(Me.LblCloseOk)
        Me.PnlHead.Controls.Add(Me.LblHead)
        Me.PnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlHead.Location = New System.Drawing.Point(12, 11)
        Me.PnlHead.Name = "PnlHead"
        Me.PnlHead.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.PnlHead.Size = New System.Drawing.Size(684, 27)
        Me.PnlHead.TabIndex = 57
        'PnlBottom
        Me.PnlBottom.Controls.Add(Me.LblResize)
        Me.PnlBottom.Controls.Add(Me.LblFilesInfo)
        Me.PnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBottom.Location = New System.Drawing.Point(12, 547)
        Me.PnlBottom.Name = "PnlBottom"
        Me.PnlBottom.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.PnlBottom.Size = New System.Drawing.Size(684, 36)
        Me.PnlBottom.TabIndex = 58
        'FrmFiles
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(708, 594)
        Me.Controls.Add(Me.PnlBottom)
        Me.Controls.Add(Me.ChkLstBoxFiles)
        Me.Controls.Add(Me.LblFiles)
        Me.Controls.Add(Me.LstBoxText)
        Me.Controls.Add(Me.LblText)
        Me.Controls.Add(Me.PnlHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(533, 246)
        Me.Name = "FrmFiles"
        Me.Padding = New System.Windows.Forms.Padding(12, 11, 12, 11)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Výběr souborů"
        Me.PnlHead.ResumeLayout(False)
        Me.PnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChkLstBoxFiles As System.Windows.Forms.CheckedListBox
    Friend WithEvents LblText As System.Windows.Forms.Label
    Friend WithEvents LblFiles As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents LblFilesInfo As System.Windows.Forms.Label
    Friend WithEvents LstBoxText As System.Windows.Forms.ListBox
    Friend WithEvents LblHead As System.Windows.Forms.Label
    Friend WithEvents LblCloseOk As System.Windows.Forms.Label
    Friend WithEvents LblCloseCancel As System.Windows.Forms.Label
    Friend WithEvents LblResize As Label
    Friend WithEvents PnlHead As Panel
    Friend WithEvents PnlBottom As Panel
End Class
