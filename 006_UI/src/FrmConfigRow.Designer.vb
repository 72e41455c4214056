<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmConfigRow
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfigRow))
        Me.DGRow = New System.Windows.Forms.DataGridView()
        Me.DGRowNm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGRowVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGRowArray = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.LblCloseOk = New System.Windows.Forms.Label()
        Me.LblCloseCancel = New System.Windows.Forms.Label()
        Me.LblUkT = New System.Windows.Forms.Label()
        Me.LblResize = New System.Windows.Forms.Label()
        Me.PnlBottom = New System.Windows.Forms.Panel()
        Me.PnlHead = New System.Windows.Forms.Panel()
        CType(Me.DGRow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlBottom.SuspendLayout()
        Me.PnlHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGRow
        '
        Me.DGRow.AllowUserToAddRows = False
        Me.DGRow.AllowUserToDeleteRows = False
        Me.DGRow.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGRow.ColumnHeadersHeight = 29
        Me.DGRow.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGRow.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGRowNm, Me.DGRowVal, Me.DGRowArray})
        Me.DGRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGRow.Location = New System.Drawing.Point(12, 38)
        Me.DGRow.Margin = New System.Windows.Forms.Padding(0)
        Me.DGRow.Name = "DGRow"
        Me.DGRow.RowHeadersWidth = 51
        Me.DGRow.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGRow.Size = New System.Drawing.Size(1104, 335)
        Me.DGRow.TabIndex = 0
        '
        'DGRowNm
        '
        Me.DGRowNm.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Gainsboro
        Me.DGRowNm.DefaultCellStyle = DataGridViewCellStyle1
        Me.DGRowNm.FillWeight = 101.5228!
        Me.DGRowNm.HeaderText = "Položka"
        Me.DGRowNm.MinimumWidth = 6
        Me.DGRowNm.Name = "DGRowNm"
        Me.DGRowNm.ReadOnly = True
        Me.DGRowNm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGRowNm.Width = 140
        '
        'DGRowVal
        '
        Me.DGRowVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGRowVal.FillWeight = 98.47716!
        Me.DGRowVal.HeaderText = "Hodnota"
        Me.DGRowVal.MinimumWidth = 6
        Me.DGRowVal.Name = "DGRowVal"
        Me.DGRowVal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DGRowArray
        '
        Me.DGRowArray.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        Me.DGRowArray.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGRowArray.HeaderText = "*"
        Me.DGRowArray.MinimumWidth = 20
        Me.DGRowArray.Name = "DGRowArray"
        Me.DGRowArray.ReadOnly = True
        Me.DGRowArray.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGRowArray.Width = 20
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
        Me.LblHead.Size = New System.Drawing.Size(1054, 21)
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
        Me.LblCloseOk.Location = New System.Drawing.Point(1079, 0)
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
        Me.LblCloseCancel.Location = New System.Drawing.Point(1054, 0)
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
        Me.LblUkT.Size = New System.Drawing.Size(1074, 30)
        Me.LblUkT.TabIndex = 24
        Me.LblUkT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblResize
        '
        Me.LblResize.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblResize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblResize.ForeColor = System.Drawing.Color.White
        Me.LblResize.Image = My.Resources.Resources.icoresize
        Me.LblResize.Location = New System.Drawing.Point(1074, 6)
        Me.LblResize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblResize.Name = "LblResize"
        Me.LblResize.Size = New System.Drawing.Size(30, 30)
        Me.LblResize.TabIndex = 26
        Me.LblResize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlBottom
        '
        Me.PnlBottom.Controls.Add(Me.LblUkT)
        Me.PnlBottom.Controls.Add(Me.LblResize)
        Me.PnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBottom.Location = New System.Drawing.Point(12, 373)
        Me.PnlBottom.Name = "PnlBottom"
        Me.PnlBottom.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.PnlBottom.Size = New System.Drawing.Size(1104, 36)
        Me.PnlBottom.TabIndex = 57
        '
        'PnlHead
        '
        Me.PnlHead.Controls.Add(Me.LblHead)
        Me.PnlHead.Controls.Add(Me.LblCloseCancel)
        Me.PnlHead.Controls.Add(Me.LblCloseOk)
        Me.PnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlHead.Location = New System.Drawing.Point(12, 11)
        Me.PnlHead.Name = "PnlHead"
        Me.PnlHead.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.PnlHead.Size = New System.Drawing.Size(1104, 27)
        Me.PnlHead.TabIndex = 58
        '
        'FrmConfigRow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1128, 420)
        Me.Controls.Add(Me.DGRow)
        Me.Controls.Add(Me.PnlHead)
        Me.Controls.Add(Me.PnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(533, 246)
        Me.Name = "FrmConfigRow"
        Me.Padding = New System.Windows.Forms.Padding(12, 11, 12, 11)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Konfigurace - editace záznamu"
        CType(Me.DGRow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlBottom.ResumeLayout(False)
        Me.PnlHead.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGRow As DataGridView
    Friend WithEvents DGRowNm As DataGridViewTextBoxColumn
    Friend WithEvents DGRowVal As DataGridViewTextBoxColumn
    Friend WithEvents DGRowArray As DataGridViewTextBoxColumn
    Friend WithEvents LblHead As Label
    Friend WithEvents LblCloseOk As Label
    Friend WithEvents LblCloseCancel As Label
    Friend WithEvents LblResize As Label
    Friend WithEvents LblUkT As Label
    Friend WithEvents PnlBottom As Panel
    Friend WithEvents PnlHead As Panel
End Class
