<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFileView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFileView))
        Me.TextView = New System.Windows.Forms.TextBox()
        Me.PnlHead = New System.Windows.Forms.Panel()
        Me.PnlBottom = New System.Windows.Forms.Panel()
        Me.PnlBottomGray = New System.Windows.Forms.Panel()
        Me.PdfView = New AxAcroPDFLib.AxAcroPDF()
        Me.LblOpen = New System.Windows.Forms.Label()
        Me.LblResize = New System.Windows.Forms.Label()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.PnlHead.SuspendLayout()
        Me.PnlBottom.SuspendLayout()
        CType(Me.PdfView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextView
        '
        Me.TextView.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextView.Location = New System.Drawing.Point(149, 78)
        Me.TextView.MaxLength = 0
        Me.TextView.Multiline = True
        Me.TextView.Name = "TextView"
        Me.TextView.ReadOnly = True
        Me.TextView.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextView.Size = New System.Drawing.Size(246, 240)
        Me.TextView.TabIndex = 1
        Me.TextView.WordWrap = False
        '
        'PnlHead
        '
        Me.PnlHead.Controls.Add(Me.LblHead)
        Me.PnlHead.Controls.Add(Me.LblMin)
        Me.PnlHead.Controls.Add(Me.LblClose)
        Me.PnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlHead.Location = New System.Drawing.Point(9, 9)
        Me.PnlHead.Margin = New System.Windows.Forms.Padding(2)
        Me.PnlHead.Name = "PnlHead"
        Me.PnlHead.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.PnlHead.Size = New System.Drawing.Size(774, 22)
        Me.PnlHead.TabIndex = 57
        '
        'PnlBottom
        '
        Me.PnlBottom.BackColor = System.Drawing.SystemColors.Window
        Me.PnlBottom.Controls.Add(Me.LblOpen)
        Me.PnlBottom.Controls.Add(Me.PnlBottomGray)
        Me.PnlBottom.Controls.Add(Me.LblResize)
        Me.PnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBottom.Location = New System.Drawing.Point(9, 395)
        Me.PnlBottom.Margin = New System.Windows.Forms.Padding(2)
        Me.PnlBottom.Name = "PnlBottom"
        Me.PnlBottom.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.PnlBottom.Size = New System.Drawing.Size(774, 29)
        Me.PnlBottom.TabIndex = 58
        '
        'PnlBottomGray
        '
        Me.PnlBottomGray.BackColor = System.Drawing.Color.DimGray
        Me.PnlBottomGray.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlBottomGray.Location = New System.Drawing.Point(0, 5)
        Me.PnlBottomGray.Margin = New System.Windows.Forms.Padding(2)
        Me.PnlBottomGray.Name = "PnlBottomGray"
        Me.PnlBottomGray.Size = New System.Drawing.Size(752, 24)
        Me.PnlBottomGray.TabIndex = 27
        '
        'PdfView
        '
        Me.PdfView.Enabled = True
        Me.PdfView.Location = New System.Drawing.Point(413, 78)
        Me.PdfView.Name = "PdfView"
        Me.PdfView.OcxState = CType(resources.GetObject("PdfView.OcxState"), System.Windows.Forms.AxHost.State)
        Me.PdfView.Size = New System.Drawing.Size(250, 240)
        Me.PdfView.TabIndex = 56
        '
        'LblOpen
        '
        Me.LblOpen.BackColor = System.Drawing.SystemColors.Window
        Me.LblOpen.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblOpen.ForeColor = System.Drawing.Color.White
        Me.LblOpen.Image = My.Resources.Resources.icoopen
        Me.LblOpen.Location = New System.Drawing.Point(730, 5)
        Me.LblOpen.Margin = New System.Windows.Forms.Padding(0)
        Me.LblOpen.Name = "LblOpen"
        Me.LblOpen.Size = New System.Drawing.Size(22, 24)
        Me.LblOpen.TabIndex = 28
        Me.LblOpen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblResize
        '
        Me.LblResize.BackColor = System.Drawing.SystemColors.Window
        Me.LblResize.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblResize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblResize.ForeColor = System.Drawing.Color.White
        Me.LblResize.Image = My.Resources.Resources.icoresize
        Me.LblResize.Location = New System.Drawing.Point(752, 5)
        Me.LblResize.Margin = New System.Windows.Forms.Padding(0)
        Me.LblResize.Name = "LblResize"
        Me.LblResize.Size = New System.Drawing.Size(22, 24)
        Me.LblResize.TabIndex = 26
        Me.LblResize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblHead
        '
        Me.LblHead.BackColor = System.Drawing.Color.Transparent
        Me.LblHead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblHead.ForeColor = System.Drawing.Color.White
        Me.LblHead.Image = My.Resources.Resources.stripe
        Me.LblHead.Location = New System.Drawing.Point(0, 0)
        Me.LblHead.Margin = New System.Windows.Forms.Padding(0)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblHead.Size = New System.Drawing.Size(736, 17)
        Me.LblHead.TabIndex = 16
        Me.LblHead.Text = "Zobrazení souboru"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblMin
        '
        Me.LblMin.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblMin.ForeColor = System.Drawing.Color.White
        Me.LblMin.Image = My.Resources.Resources.icomin
        Me.LblMin.Location = New System.Drawing.Point(736, 0)
        Me.LblMin.Name = "LblMin"
        Me.LblMin.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblMin.Size = New System.Drawing.Size(19, 17)
        Me.LblMin.TabIndex = 18
        Me.LblMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblClose
        '
        Me.LblClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.White
        Me.LblClose.Image = My.Resources.Resources.icoclose
        Me.LblClose.Location = New System.Drawing.Point(755, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblClose.Size = New System.Drawing.Size(19, 17)
        Me.LblClose.TabIndex = 19
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmFileView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(792, 433)
        Me.Controls.Add(Me.PdfView)
        Me.Controls.Add(Me.TextView)
        Me.Controls.Add(Me.PnlBottom)
        Me.Controls.Add(Me.PnlHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 200)
        Me.Name = "FrmFileView"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Zobrazení souboru"
        Me.PnlHead.ResumeLayout(False)
        Me.PnlBottom.ResumeLayout(False)
        CType(Me.PdfView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextView As Windows.Forms.TextBox
    Friend WithEvents LblHead As Windows.Forms.Label
    Friend WithEvents LblClose As Windows.Forms.Label
    Friend WithEvents LblMin As Windows.Forms.Label
    Friend WithEvents LblResize As Windows.Forms.Label
    Friend WithEvents PdfView As AxAcroPDFLib.AxAcroPDF
    Friend WithEvents PnlHead As Windows.Forms.Panel
    Friend WithEvents PnlBottom As Windows.Forms.Panel
    Friend WithEvents PnlBottomGray As Windows.Forms.Panel
    Friend WithEvents LblOpen As Windows.Forms.Label
End Class
