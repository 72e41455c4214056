' Declares the grid columns, panels, label and private state of a designer-generated Windows Forms
' form, split across partial class files. The fields here are two Booleans, two Integers and a
' String.
Imports System.ComponentModel
Imports DLLTOOLS.ArrayTools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmConfig
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods bind to these columns with Handles clauses, and Friend makes
    ''' them reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents DGUlohaeditCol7 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohaCol1 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohaCol2 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohaCol3 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohaCol4 As DataGridViewCheckBoxColumn
    Friend WithEvents DGSestaveniCol1 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol2 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol3 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol4 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol5 As DataGridViewCheckBoxColumn
    Friend WithEvents DGSestaveniCol6 As DataGridViewCheckBoxColumn
    Friend WithEvents DGSestaveniCol7 As DataGridViewCheckBoxColumn
    Friend WithEvents DGSestaveniCol8 As DataGridViewCheckBoxColumn
    Friend WithEvents DGSestaveniCol9 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' This is the only combo box column declared here; the other columns hold text or check boxes.
    ''' </summary>
    Friend WithEvents DGUlohacopycompareCol1 As DataGridViewComboBoxColumn
    Friend WithEvents DGUlohacopycompareCol2 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohacopycompareCol3 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohacopycompareCol5 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohacopycompareCol7 As DataGridViewCheckBoxColumn
    Friend WithEvents DGUlohacopycompareCol8 As DataGridViewCheckBoxColumn
    Friend WithEvents DGUlohacopycompareCol6 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohacopycompareCol4 As DataGridViewTextBoxColumn
    Friend WithEvents PnlHead As Panel
    Friend WithEvents PnlBottom As Panel
    Friend WithEvents LblUkT As Label

    ''' <summary>
    ''' Until assigned, these Booleans start False, the Integers start at 0, and cfgsaved starts as
    ''' Nothing rather than an empty string.
    ''' </summary>
    Private drag As Boolean
    Private rs As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private cfgsaved As String

End Class
