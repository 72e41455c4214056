' A borderless, fixed-size window shows the progress of a single processing run: it starts the run
' from its Load handler and closes itself when the run returns. The fields hold the program
' identity, data paths, file name arrays and empty data tables, processing switches, and
' per-processor thread slots. Closing is guarded by the shared flags dokonceno, paramlock and
' ukoncit. FormClosing lets a close through only after Load has set dokonceno. Otherwise it
' cancels the close and either refuses it, while paramlock is "Y", or records a confirmed user
' request in ukoncit.
Imports DLLTOOLS.FrmMsgBox
Imports DLLTOOLS.ClassString
Imports DLLTOOLS.ClassTXTSOUBOR
Imports DLLTOOLS.ClassDatum
Imports DLLTOOLS.ClassProgress
Imports DLLTOOLS.ClassJEDN
Imports DLLTOOLS.ClassHash
Imports DLLTOOLS.ClassMSSQL
Imports DLLTOOLS.FrmCekej
Imports System.ComponentModel
Imports DLLTOOLS.ClassPvs

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    '             K O N S T A N T Y
    ' ============================================
    Public prgname = "PRGSIJAK"
    Public prgverze = "v.20210826"
    ''' <summary>
    ''' Concatenation yields "VSTOOLS.PRGSIJAK", which Load copies into the form caption.
    ''' </summary>
    Public prgfullname = "VSTOOLS." & prgname
    Dim povparams = 11
    Dim odd = ";"

    '             C E S T Y   A   N A Z E V Y   S O U B O R U
    ' ============================================
    Dim adresarexe = Application.StartupPath                 'Adresář exe souboru
    ''' <summary>
    ''' Both paths are built from Application.StartupPath, so they follow the exe folder rather than
    ''' the current working directory.
    ''' </summary>
    Dim adresarvar = adresarexe & "\data"                             'Adresář dat
    Dim souborcfg = adresarexe & "\prg.cfg"
    Dim souborerr = ""
    Dim soubormsg = ""
    Dim souborlog                                                    'Soubor logu
    'Soubory dat
    Dim souborprfjev(3), prfjev(-1, -1)                              'Profily jednotek
    Dim souborvymezuz(3), vymezuz(-1, -1)                            'Vymezení úseků
    Dim souborprfcasj(3), prfcasj(-1, -1)                            'Profily jednotek - náběh
    Dim souborprfcasjv(3), prfcasjv(-1, -1)                          'Profily jednotek - náběh - výstup
    Dim souborprfcasjvtmp(3)                             'Profily jednotek - náběh - výstup - dočasný soubory
    Dim souborprfjv(3), prfjv(-1, -1)                                'Profily jednotek - výtlačné
    Dim souborprfjp(3), prfjp(-1, -1)                                'Profily jednotek - pracovní
    Dim souborvymezuzcasj(3), vymezuzcasj(-1, -1)                    'Vymezení úseků časových jednotek
    ''' <summary>
    ''' The first dimension is fixed at 20 slots (0 to 19) while the second starts empty, and ReDim
    ''' Preserve can grow only the last dimension, so records are added along the second index.
    ''' </summary>
    Dim souborjakvst(3), jakvst(19, -1)                              'Jakosti v nadřazených stupňích
    Dim souborjakvstdat(3), jakvstdat(15, -1)                        'Jakosti v nadřazených stupňích s rozpadem na dílčí jakosti
    Dim souborukjak(3), ukjak(1, -1)                                 'Ukládání jakostí
    Dim souborutok(3), utok(17, -1)                                  'Fronty na úložných objektech
    Dim souborutokqv(3), utokqv(2, -1)                               'Fronty na úložných objektech
    Dim soubornamtdj(3), namtdj(4, -1)                               'Navrhovaná místa technologických jednotek
    Dim souborsnamtdj(3), snamtdj(1, -1)                             'Skladby navrhovaných míst technologických jednotek
    Dim souborsnamtdjkf(3), snamtdjkf(1, -1)                         'Skladby navrhovaných míst technologických jednotek (komponenty fronty)
    Dim souborutmtdj(3), utmtdj(4, -1)                               'Umístění technologických jednotek
    Dim souborsutmtdj(3), sutmtdj(1, -1)                             'Skladby umístění technologických jednotek
    Dim souborsutmtdjkf(3), sutmtdjkf(1, -1)                         'Skladby umístění technologických jednotek (komponenty fronty)
    Dim souborsredp(3), sredp(2, -1)                                 'Relativní doby prodlev
    Dim souboropautok(3), opautok(-1, -1)
    Dim souboropanad(3), opanad(-1, -1)
    Dim souboropanadz(3), opanadz(-1, -1)
    Dim souboropanado(3), opanado(-1, -1)
    Dim souborprfvscas(3)                             'Vzájemně vazby profilů VS a časových profilů
    Dim souborradaqm(3), radaqm(-1, -1)
    Dim souborradaqovl(3), radaqovl(-1, -1)
    Dim souborradajakt(3), radajakt(-1, -1)
    Dim soubornadrz(3), nadrz(-1, -1)                                'Nadřazené zóny
    Dim soubornazdrz(3), nazdrz(-1, -1)
    Dim soubornazdro(3), nazdro(-1, -1)

    Dim exvymezuzh As Boolean = False ' Existuje vymezení úseků

    Dim rokod As Integer
    Dim pocetmesicu As Integer

    ''' <summary>
    ''' Split returns twelve strings indexed from 0 for January, so index 1 holds "28"; values need
    ''' numeric conversion before arithmetic.
    ''' </summary>
    Dim dnyvmesici As Object = Split("31;28;31;30;31;30;31;31;30;31;30;31", ";") 'Počet dnů v jednotlivých měsících

    Dim anoneNe
    Dim uzvPOD
    Dim uzvPOV
    Dim uzvVYP
    Dim uzvVPA
    Dim uzvMQ
    Dim uzvKTA
    Dim uzvJED

    Dim agrODZ As String, agrODP As String, agrVYP As String, agrVPA As String, agrOVL As String, agrCEL As String

    Dim pvsS As String
    Dim pvsP As String
    Dim pvsA As String

    Dim vymezuzH, vymezuzD

    Dim prmOV, prmQ, prmOBM, prmODZ, prmVPA

    Dim grafPKOTANA As String, grafPQ As String, grafHQDELTANA As String, grafHKOTANA As String

    Dim grukAS, grukAZ
    Dim grukP10, grukP20, grukP40, grukP60, grukP80, grukP90
    Dim grukMQP, grukMQO

    Dim prfNAD

    Dim logtext As String
    Dim starttime As DateTime
    Dim startproc As String
    Dim dokonceno As Boolean = False

    ''' <summary>
    ''' Starts as "N"; FormClosing compares it with "Y" to decide whether closing must be refused
    ''' outright.
    ''' </summary>
    Dim paramlock As Object = "N"
    Dim ukoncit As Boolean
    Dim varovani As Boolean
    'Pohyb okna
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Dim paramqvscas As String
    Dim paramqv As String
    Dim parammtdjx As String
    Dim paramaktcasjprf As String
    Dim paramaktcasjutok As String
    Dim paramradajakt As String
    Dim paramodbourvst As String
    Dim paramopa As String

    Dim pomcas(,) = New Object(2, 0) {}                                         'Pomocné časové vyjmenování
    Dim jakvstdatu(,) = New Object(-1, -1) {}

    ''' <summary>
    ''' Starts at -1, before any valid index into prfcasjv has been chosen.
    ''' </summary>
    Dim idxprfcasjv As Integer = -1                                             'Aktuálně využívaný index v tabulkách prfcasjv
    Dim prfcasjvtmp(,) = New Object(-1, -1) {}

    Dim vlaknozapis As Threading.Thread                                         'Vlákno zápisu profilu náběhu
    ''' <summary>
    ''' One slot per logical processor; for example, 8 processors give slots 0 to 7.
    ''' </summary>
    Dim vlaknovlivvstupu(0 To Environment.ProcessorCount - 1) As Threading.Thread
    ''' <summary>
    ''' Sized from UBound of the thread array, so each thread slot has a matching integer at the
    ''' same index.
    ''' </summary>
    Dim vlaknovls(0 To UBound(vlaknovlivvstupu)) As Int32
    Dim vlaknovlp(3)
    Dim vlaknovlzapis As Boolean = False
    ''' <summary>
    ''' A dedicated object instance that can serve as a SyncLock target shared by the worker
    ''' threads.
    ''' </summary>
    Dim vlaknozamek As Object = New Object
    Dim chybavlakno As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit dispose, not during finalization.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ProgressUk As ProgressBar
    Friend WithEvents LblUk As Label
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents LblUkN As Label
    Friend WithEvents FolderBrowserDialog As FolderBrowserDialog
    Friend WithEvents LblClose As Label
    Friend WithEvents LblMin As Label
    Friend WithEvents LblHead As Label
    Friend WithEvents PnlHead As Panel
    Friend WithEvents PnlUk As Panel
    Friend WithEvents LblUkT As Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.ProgressUk = New System.Windows.Forms.ProgressBar()
        Me.LblUk = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblUkN = New System.Windows.Forms.Label()
        Me.LblUkT = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.LblClose = New System.Windows.Forms.Label()
        Me.LblMin = New System.Windows.Forms.Label()
        Me.LblHead = New System.Windows.Forms.Label()
        Me.PnlHead = New System.Windows.Forms.Panel()
        Me.PnlUk = New System.Windows.Forms.Panel()
        Me.PnlHead.SuspendLayout()
        Me.PnlUk.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressUk
        '
        Me.ProgressUk.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProgressUk.ForeColor = System.Drawing.Color.DodgerBlue
        Me.ProgressUk.Location = New System.Drawing.Point(6, 62)
        Me.ProgressUk.Name = "ProgressUk"
        Me.ProgressUk.Size = New System.Drawing.Size(708, 10)
        Me.ProgressUk.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressUk.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.ProgressUk, "Postup zpracování dílčího kroku zpracování")
        '
        'LblUk
        '
        Me.LblUk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUk.Location = New System.Drawing.Point(0, 6)
        Me.LblUk.Name = "LblUk"
        Me.LblUk.Size = New System.Drawing.Size(588, 23)
        Me.LblUk.TabIndex = 8
        Me.LblUk.Text = "Postup zpracování..."
        Me.LblUk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblUkN
        '
        Me.LblUkN.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblUkN.Location = New System.Drawing.Point(588, 6)
        Me.LblUkN.Name = "LblUkN"
        Me.LblUkN.Size = New System.Drawing.Size(120, 23)
        Me.LblUkN.TabIndex = 9
        Me.LblUkN.Text = "0"
        Me.LblUkN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblUkT
        '
        Me.LblUkT.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblUkT.Location = New System.Drawing.Point(6, 79)
        Me.LblUkT.Name = "LblUkT"
        Me.LblUkT.Size = New System.Drawing.Size(708, 19)
        Me.LblUkT.TabIndex = 10
        Me.LblUkT.Text = "0 s"
        Me.LblUkT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.ShowNewFolderButton = False
        '
        'LblClose
        '
        Me.LblClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblClose.ForeColor = System.Drawing.Color.White
        Me.LblClose.Image = My.Resources.Resources.icoclose
        Me.LblClose.Location = New System.Drawing.Point(683, 0)
        Me.LblClose.Name = "LblClose"
        Me.LblClose.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblClose.Size = New System.Drawing.Size(25, 21)
        Me.LblClose.TabIndex = 17
        Me.LblClose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblMin
        '
        Me.LblMin.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LblMin.ForeColor = System.Drawing.Color.White
        Me.LblMin.Image = My.Resources.Resources.icomin
        Me.LblMin.Location = New System.Drawing.Point(658, 0)
        Me.LblMin.Name = "LblMin"
        Me.LblMin.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LblMin.Size = New System.Drawing.Size(25, 21)
        Me.LblMin.TabIndex = 16
        Me.LblMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.LblHead.Size = New System.Drawing.Size(658, 21)
        Me.LblHead.TabIndex = 15
        Me.LblHead.Text = "VSTOOLS.PRGSIJAK"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlHead
        '
        Me.PnlHead.BackColor = System.Drawing.Color.Transparent
        Me.PnlHead.Controls.Add(Me.LblHead)
        Me.PnlHead.Controls.Add(Me.LblMin)
        Me.PnlHead.Controls.Add(Me.LblClose)
        Me.PnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlHead.Location = New System.Drawing.Point(6, 6)
        Me.PnlHead.Name = "PnlHead"
        Me.PnlHead.Size = New System.Drawing.Size(708, 21)
        Me.PnlHead.TabIndex = 18
        '
        'PnlUk
        '
        Me.PnlUk.BackColor = System.Drawing.Color.Transparent
        Me.PnlUk.Controls.Add(Me.LblUk)
        Me.PnlUk.Controls.Add(Me.LblUkN)
        Me.PnlUk.Dock = System.Windows.Forms.DockStyle.Top
        Me.PnlUk.Location = New System.Drawing.Point(6, 27)
        Me.PnlUk.Name = "PnlUk"
        Me.PnlUk.Padding = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.PnlUk.Size = New System.Drawing.Size(708, 35)
        Me.PnlUk.TabIndex = 19
        '
        'FrmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(720, 104)
        Me.Controls.Add(Me.ProgressUk)
        Me.Controls.Add(Me.PnlUk)
        Me.Controls.Add(Me.PnlHead)
        Me.Controls.Add(Me.LblUkT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 104)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 104)
        Me.Name = "FrmMain"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "VSTOOLS.PRGSIJAK"
        Me.PnlHead.ResumeLayout(False)
        Me.PnlUk.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only set after the run has returned in Load, so the self-initiated close passes without
        ' a prompt.
        If dokonceno Then Exit Sub
        ' Cancelling first means every other path, a refusal or a "No" answer, keeps the window
        ' open.
        e.Cancel = True
        ' Clears any earlier request, so only a confirmation made in this call leaves the flag
        ' set.
        ukoncit = False
        ' While paramlock is "Y" the user gets only a warning and no choice.
        If paramlock = "Y" Then
            zprava(Me.Text, "Aplikaci nelze během zpracování ukončit," & vbNewLine & "protože by tím byla porušena konzistence dat!", False, False, "EXCLAMATION")
            Exit Sub
        End If
        Dim rzprava = zprava(Me.Text, "Ukončit aplikaci?" & vbNewLine & "Ukončení aplikace během výpočtu může způsobit porušení konzistence dat!", True, False, "QUESTION")
        ' On "YES" the close itself stays cancelled. The request is logged through zpracProgress,
        ' recorded in ukoncit, and further input is blocked by disabling the form.
        If rzprava = "YES" Then
            logtext = zpracProgress(0, 100, "Ukončení aplikace během výpočtu na žádost uživatele.", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
            ukoncit = True
            Me.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs before the form is first shown. The whole run happens synchronously inside this handler
    ''' on the UI thread.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = prgfullname

        'Zde se simulace provede
        Simulace()

        ' Must be set before Close; otherwise FormClosing would cancel the close and prompt the
        ' user.
        dokonceno = True
        Me.Close()

    End Sub

End Class
