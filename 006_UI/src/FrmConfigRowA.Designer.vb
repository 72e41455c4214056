<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmConfigRowA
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfigRowA))
        Me.DGRowA = New System.Windows.Forms.DataGridView()
        Me.DGRowAIdx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGRowAVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblCloseOk = New System.Windows.Forms.Label()
        Me.LblCloseCancel = New System.Windows.Forms.Label()
        Me.LblUkT = New System.Windows.Forms.Label()
        Me.LblResize = New System.Windows.Forms.Label()
        Me.PnlHead = New System.Windows.Forms.Panel()
        Me.PnlBottom = New System.Windows.Forms.Panel()
        CType(Me.DGRowA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlHead.SuspendLayout()
        Me.PnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGRowA
        '
        Me.DGRowA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGRowA.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGRowAIdx, Me.DGRowAVal})
        Me.DGRowA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGRowA.Location = New System.Drawing.Point(12, 38)
        Me.DGRowA.Margin = New System.Windows.Forms.Padding(4)
        Me.DGRowA.Name = "DGRowA"
        Me.DGRowA.RowHeadersWidth = 51
        Me.DGRowA.Size = New System.Drawing.Size(509, 284)
        Me.DGRowA.TabIndex = 0
        '
        'DGRowAIdx
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        Me.DGRowAIdx.DefaultCellStyle = DataGridViewCellStyle1
        Me.DGRowAIdx.HeaderText = "Index"
        Me.DGRowAIdx.MinimumWidth = 6
        Me.DGRowAIdx.Name = "DGRowAIdx"
        Me.DGRowAIdx.ReadOnly = True
        Me.DGRowAIdx.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGRowAIdx.Width = 50
        '
        'DGRowAVal
        '
        Me.DGRowAVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGRowAVal.HeaderText = "Hodnota"
        Me.DGRowAVal.MinimumWidth = 6
        Me.DGRowAVal.Name = "DGRowAVal"
        Me.DGRowAVal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'LblHead
        '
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
        Me.LblHead.Size = New System.Drawing.Size(509, 21)
        Me.LblHead.TabIndex = 16
        Me.LblHead.Text = "VSTOOLS.UI"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblCloseOk
        '
        Me.LblCloseOk.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblCloseOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblCloseOk.ForeColor = System.Drawing.Color.White
        Me.LblCloseOk.Image = My.Resources.Resources.icocloseok
        Me.LblCloseOk.Location = New System.Drawing.Point(484, 0)
        Me.LblCloseOk.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblCloseOk.Name = "LblCloseOk"
        Me.LblCloseOk.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblCloseOk.Size = New System.Drawing.Size(25, 21)
        Me.LblCloseOk.TabIndex = 19
        Me.LblCloseOk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblCloseCancel
        '
        Me.LblCloseCancel.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblCloseCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblCloseCancel.ForeColor = System.Drawing.Color.White
        Me.LblCloseCancel.Image = My.Resources.Resources.icoclose
        Me.LblCloseCancel.Location = New System.Drawing.Point(459, 0)
        Me.LblCloseCancel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblCloseCancel.Name = "LblCloseCancel"
        Me.LblCloseCancel.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblCloseCancel.Size = New System.Drawing.Size(25, 21)
        Me.LblCloseCancel.TabIndex = 18
        Me.LblCloseCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblUkT
        '
        Me.LblUkT.BackColor = System.Drawing.Color.DimGray
        Me.LblUkT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUkT.Location = New System.Drawing.Point(0, 6)
        Me.LblUkT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblUkT.Name = "LblUkT"
        Me.LblUkT.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.LblUkT.Size = New System.Drawing.Size(509, 30)
        Me.LblUkT.TabIndex = 24
        Me.LblUkT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblResize
        '
        Me.LblResize.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblResize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblResize.ForeColor = System.Drawing.Color.White
        Me.LblResize.Image = My.Resources.Resources.icoresize
        Me.LblResize.Location = New System.Drawing.Point(479, 6)
        Me.LblResize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblResize.Name = "LblResize"
        Me.LblResize.Size = New System.Drawing.Size(30, 30)
        Me.LblResize.TabIndex = 26
        Me.LblResize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlHead
        '
        Me.PnlHead.Controls.Add(Me.LblCloseCancel)
        Me.PnlHead.Controls.Add(Me.LblCloseOk)
        Me.PnlHead.Controls.Add(Me.LblHead)
        Me.PnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlHead.Location = New System.Drawing.Point(12, 11)
        Me.PnlHead.Name = "PnlHead"
        Me.PnlHead.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.PnlHead.Size = New System.Drawing.Size(509, 27)
        Me.PnlHead.TabIndex = 57
        '
        'PnlBottom
        '
        Me.PnlBottom.Controls.Add(Me.LblResize)
        Me.PnlBottom.Controls.Add(Me.LblUkT)
        Me.PnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBottom.Location = New System.Drawing.Point(12, 322)
        Me.PnlBottom.Name = "PnlBottom"
        Me.PnlBottom.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.PnlBottom.Size = New System.Drawing.Size(509, 36)
        Me.PnlBottom.TabIndex = 58
        '
        'FrmConfigRowA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(533, 369)
        Me.Controls.Add(Me.DGRowA)
        Me.Controls.Add(Me.PnlBottom)
        Me.Controls.Add(Me.PnlHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(533, 246)
        Me.Name = "FrmConfigRowA"
        Me.Padding = New System.Windows.Forms.Padding(12, 11, 12, 11)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Konfigurace - editace pole hodnot"
        CType(Me.DGRowA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlHead.ResumeLayout(False)
        Me.PnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGRowA As DataGridView
    Friend WithEvents DGRowAIdx As DataGridViewTextBoxColumn
    Friend WithEvents DGRowAVal As DataGridViewTextBoxColumn
    Friend WithEvents LblHead As Label
    Friend WithEvents LblCloseOk As Label
    Friend WithEvents LblCloseCancel As Label
    Friend WithEvents LblUkT As Label
    Friend WithEvents LblResize As Label
    Friend WithEvents PnlHead As Panel
    Friend WithEvents PnlBottom As Panel
End Class
