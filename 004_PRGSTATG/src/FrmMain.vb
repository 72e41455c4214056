' Hosts a borderless fixed-size progress window that runs the whole statistics job: on Load it
' sets the caption, calls Statistiky synchronously, then marks the run finished and closes itself.
' The many form-level fields are shared working state for that job: file-name arrays, empty
' two-dimensional data tables, code constants and statistic keys. FormClosing blocks every close
' attempt while dokonceno is False. When paramlock is "Y" it only shows a warning; otherwise a
' confirmed "YES" logs the stop, sets ukoncit and disables the form. The labels and progress bar
' are passed to DLLTOOLS.ClassProgress.zpracProgress so that progress can be drawn on them.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fields declared without As are typed Object, so these strings are late-bound; prgname is
    ''' also passed to zpracProgress as the program name.
    ''' </summary>
    Public prgname = "PRGSTATG"
    Public prgverze = "v.20210727"
    ''' <summary>
    ''' Evaluated once at construction from prgname, giving "VSTOOLS.PRGSTATG"; Load copies it into
    ''' the caption, overwriting the designer's Text.
    ''' </summary>
    Public prgfullname = "VSTOOLS." & prgname

    Dim povparams = 20
    Dim odd = ";"
    ''' <summary>
    ''' Field initializers run when FrmMain is constructed, so the data folder and prg.cfg paths are
    ''' fixed relative to the executable's folder, not the current working directory.
    ''' </summary>
    Dim adresarexe = Application.StartupPath
    Dim adresarvar = adresarexe & "\data"
    Dim souborcfg = adresarexe & "\prg.cfg"
    ''' <summary>
    ''' Start as empty strings.
    ''' </summary>
    Dim souborerr As Object = ""
    Dim soubormsg As Object = ""
    ''' <summary>
    ''' Left uninitialized, so it holds Nothing until assigned.
    ''' </summary>
    Dim souborlog As Object
    'Vstupní soubory programu
    Dim souborprfjev(3) 'Proflujících vod za hodinu (5.*SUMDENtok kvantily)
    Dim souborprfjevhlg(3) 'Proflujících hladin za hodinu (5.*SUMDEN kvantily)
    Dim souborpozdat(3) 'Pozorovaných dat
    Dim souborjevpoz(3) 'Povodeň-pozorování (kód povodně a pozorování)
    Dim souborjevzdr(3) 'Povodeň-zdroj dat (kód povodně a zdroj dat)
    Dim souborzdrpoz(3) 'Zdroj dat povodně (kód zdroje dat povodně a datum pozorování)
    Dim souborutok(3) 'Pozorované Q
    Dim soubornachar(3) 'Nádrže-charakteristiky
    Dim soubornavypar(3) 'Nádrže-vypouštěcí orgány-parametry
    Dim soubornazana(3) 'Nádrže-záznamníky-analýza
    Dim soubornastna(3) 'Nádrže-stanice
    Dim soubornadrz(3) 'Nádrže-params.
    'Výstupní soubory programu
    Dim souborprfvscas(3) 'Profily vodní stavy a křivky Q časové řady
    Dim souborprfjevag(3) 'Profily hladin za hodinu agregované
    Dim souborpozcas(3) 'Pozorované vodní stavy, hladiny a průtoky časové řady
    Dim souborgrafprf(3) 'Grafy-profily vodních stavů
    Dim souborgrafprfudat(3) 'Grafy-vstupní údaje-profily
    Dim souborgraftok(3) 'Grafy-vstupní údaje-pozorované vodní toky
    Dim souborstatprf(3) 'Statistiky profilové - profily proudění
    Dim souborqekolpoz(3) 'Ekolog. odtok, ekolog.pozorování
    Dim souborqekoldat(3) 'Ekolog. odtok, ekolog.pozorování a zadání
    Dim souborqovlsobd(3) 'Q ovl.-povod.udaje
    Dim souborqovlsktg(3) 'Q ovl.-povod.udaje s tg
    Dim souborqovlsskore(3) 'Q ovl.-povod.udaje s tgkorekci
    Dim souborqovlsprfvs(3) 'Q ovl. psanÝ s Qprf
    Dim souborqovlsprfvso(3) 'Q ovl. psanÝ s Qprf s omezením
    Dim souborqovlwobd(3) 'Q ovl. vd.-povod.udaje
    Dim souborqovlwweip(3) 'Q ovl. vd.-povod.udaje s Qweip
    Dim souborqovlwprfvs(3) 'Q ovl. vd. psanÝ s Qprf
    Dim souborukjak(3) 'Ukazatele jakosti vody agregované
    Dim souborprfcasj(3) 'Profily okamžité jakosti vody
    Dim souborgrafjprf(3) 'Grafy-profily jakosti vody
    Dim souborgrafjtok(3) 'Grafy-vstupní údaje jakosti pozorované vodní toky
    Dim souborjakpoz(3) 'Vstupní jakostní data pozorování
    Dim souborjaklimit(3) 'Vstupní jakostní data limity
    Dim souborstatjprf(3) 'Statistiky jakostní profilové - profily okamžité jakosti vody
    Dim souborradajak(3) 'Rady jakosti vody
    Dim souborstatjradaj(3) 'Statistiky rady

    ''' <summary>
    ''' Integer fields default to 0 and String fields to Nothing until the job assigns them.
    ''' </summary>
    Dim pocetkroku As Integer
    Dim pocetkrokur As Integer
    Dim krok As String
    ''' <summary>
    ''' Bounds of -1 in both dimensions create a non-null two-dimensional array with zero length in
    ''' each dimension. Code can take its bounds safely before it is filled with ReDim.
    ''' </summary>
    Dim prfjev(-1, -1) As Object 'Bohatší klíče Prof.stavů a křivek Q nutných pro proudění
    Dim utok(-1, -1) As Object
    Dim nachar(-1, -1) As Object
    Dim nazana(-1, -1) As Object
    ''' <summary>
    ''' Unlike the other tables, the first dimension already has 13 rows (0 to 12) while the second
    ''' is empty. A ReDim Preserve can grow only the last dimension, so only the column count can
    ''' grow while keeping data.
    ''' </summary>
    Dim nastna(12, -1) As Object
    Dim prfvscas(-1, -1) As Object
    Dim pozcas(-1, -1) As Object
    Dim jevpoz(-1, -1) As Object
    Dim qekolpoz(-1, -1) As Object
    Dim qekoldat(-1, -1) As Object
    Dim qovlsobd(-1, -1) As Object
    Dim qovlsktg(-1, -1) As Object
    Dim qovlsskore(-1, -1) As Object
    Dim qovlsprfvs(-1, -1) As Object
    Dim qovlsprfvso(-1, -1) As Object
    Dim qovlwobd(-1, -1) As Object
    Dim qovlwweip(-1, -1) As Object
    Dim qovlwprfvs(-1, -1) As Object
    Dim nadrz(-1, -1) As Object
    Dim prfjevag(-1, -1) As Object
    Dim prfjevhlg(-1, -1) As Object
    Dim pozdat(-1, -1) As Object
    Dim grafypq(-1, -1) As Object
    Dim grafprfudat(-1, -1) As Object
    Dim stats(-1, -1) As Object
    Dim ukjak(-1, -1) As Object
    Dim jakpoz(-1, -1) As Object
    Dim jaklimit(-1, -1) As Object
    Dim prfcasj(-1, -1) As Object
    Dim grafyjprf(-1, -1) As Object
    Dim grafyjtok(-1, -1) As Object
    Dim radajak(-1, -1) As Object
    Dim anoneNe As Object
    Dim anoneAno As Object
    Dim anoneX As Object
    Dim uzvPOD As Object
    Dim uzvPOV As Object
    Dim uzvVYP As Object
    Dim uzvVYZ As Object
    Dim uzvVPA As Object
    Dim uzvMQ As Object
    Dim uzvKTA As Object
    Dim uzvJED As Object
    Dim agrODZ As String
    Dim agrODP As String
    Dim agrVYP As String
    Dim agrVYZ As String
    Dim agrVPA As String
    Dim agrOVL As String
    Dim agrCEL As String
    Dim pvsS As String
    Dim pvsP As String
    Dim pvsA As String
    Dim bstG As String
    Dim bstM As String
    Dim bstP As String
    Dim bstX As String
    Dim uzsG As String
    Dim uzsM As String
    Dim uzsP As String
    Dim uzsX As String
    Dim qeG As Object
    Dim qeM As Object
    Dim qeP As Object
    Dim qeX As Object
    Dim prfNAD As String
    Dim prmOV As Object
    Dim prmQ As Object
    Dim prmOBM As Object
    Dim prmODZ As Object
    Dim prmVPA As Object
    Dim typobdR As Object
    Dim typobdL As Object
    ''' <summary>
    ''' Twelve slots, indexes 0 through 11.
    ''' </summary>
    Dim typobdM(11) As Object
    Dim typobdLod As Object
    Dim typobdLdo As Object
    Dim mzasstavA As Object
    Dim mzasstavB As Object
    Dim mzasstavP As Object
    Dim mzasstavR As Object
    Dim mzasstavX As Object
    Dim mzasstavBPRb As Object
    Dim mzasstavBPRp As Object
    Dim mzasstavBPRr As Object
    Dim grafPKOTANA As String
    Dim grafPQ As String
    Dim grafHQDELTANA As String
    Dim grafHKOTANA As String
    Dim grafCVS As String
    Dim grafFAG As String
    Dim grafMAG As String
    Dim grafMVEL As String
    Dim grafCHN As String
    Dim grafMZANA As String
    Dim grafJPPJ As String
    Dim grafJCRJ As String
    Dim grafJCRV As String
    Dim grafJVZO As String
    ''' <summary>
    ''' Empty one-dimensional array, zero elements, not Nothing.
    ''' </summary>
    Dim grafPQQarr(-1) As Object
    Dim grukAS As Object
    Dim grukAZ As Object
    Dim grukHNAS As Object
    Dim grukHNAZ As Object
    Dim grukHNAO As Object
    Dim grukHNAN As Object
    Dim grukP10 As Object
    Dim grukP20 As Object
    Dim grukP40 As Object
    Dim grukP60 As Object
    Dim grukP80 As Object
    Dim grukP90 As Object
    Dim grukP100 As Object
    Dim grukMQP As Object
    Dim grukMQO As Object
    Dim grukMQOP As Object
    ''' <summary>
    ''' Seventeen slots (0 to 16); grukCVSarr below has 18, grukJCRVarr 13, and grukCHNarr exactly
    ''' one.
    ''' </summary>
    Dim grukMQQarr(16) As Object
    Dim grukOVT As Object
    Dim grukOVP As Object
    Dim grukMZASN As Object
    Dim grukCVSarr(17) As Object
    Dim grukCHNarr(0) As Object
    Dim grukJCRJ As Object
    Dim grukJCRVarr(12) As Object
    Dim grukLODTK As Object
    Dim grukLZTRX As Object
    Dim grukLVSTX As Object
    Dim grukMVELPRUM As Object
    Dim grukMVELMIN As Object
    Dim grukMVELMAX As Object
    Dim charkotaAS As Object
    Dim charkotaAZ As Object
    Dim charkotaAO As Object
    Dim charkotaAN As Object
    Dim statMZASOBMMIN As Object
    Dim statMZASOBMMINCELK As Object
    Dim statMZASPORMES As Object
    Dim statMZASPORMESP As Object
    Dim statMZASPORPOC As Object
    Dim statMZASPORDLK As Object
    Dim statQREZZARUC As Object
    Dim statQREZPOTENC As Object
    Dim statPOZPORMES As Object
    Dim statPOZPORMESP As Object
    Dim statPOZPORPOC As Object
    Dim statMZASSTAVBKPOC As Object
    Dim statMZASSTAVBKPROC As Object
    Dim statMZASSTAVBSPOC As Object
    Dim statMZASSTAVBSDLK As Object
    Dim statMZASSTAVPKPOC As Object
    Dim statMZASSTAVPKPROC As Object
    Dim statMZASSTAVPSPOC As Object
    Dim statMZASSTAVPSDLK As Object
    Dim statMZASSTAVRKPOC As Object
    Dim statMZASSTAVRKPROC As Object
    Dim statMZASSTAVRSPOC As Object
    Dim statMZASSTAVRSDLK As Object
    Dim statQNPRUM As Object
    Dim statQPPRUM As Object
    Dim statQOPRUM As Object
    Dim statVPRPRUM As Object
    Dim statMZASP As Object
    Dim statMZASK As Object
    Dim statMZASR As Object
    Dim statKTAMAX As Object
    Dim statKTAMIN As Object
    Dim statEVYRCELK As Object
    Dim statEVYRPORKPOC As Object
    Dim statEVYRMIN As Object
    Dim statEVYRMAX As Object
    Dim temaEVYR As Object
    Dim temaNAD As Object
    Dim temaNADS As Object
    Dim temaOST As Object
    Dim temaPOZ As Object
    Dim temaQ As Object
    Dim temaREZ As Object
    Dim typhodnAVG As Object
    Dim typhodnMAX As Object
    Dim typhodnMIN As Object
    Dim typhodnMED As Object
    Dim typhodnP80 As Object
    Dim typhodnP85 As Object
    Dim typhodnP90 As Object
    Dim typhodnP95 As Object
    Dim statKONCMIN As Object
    Dim statKONCMAX As Object
    Dim statKONCPRU As Object
    Dim statKONCMED As Object
    Dim statKONCPOC As Object
    Dim statKONCP90 As Object
    Dim statKONCNULL As Object

    ''' <summary>
    ''' Defaults to 4.
    ''' </summary>
    Dim roundnum As Integer = 4
    Dim logtext As Object
    Dim starttime As Date
    Dim startproc As String
    ''' <summary>
    ''' Stays False until Load finishes Statistiky; FormClosing tests it, so only the programmatic
    ''' Close after a completed run is let through.
    ''' </summary>
    Dim dokonceno As Boolean = False
    ''' <summary>
    ''' Compared with "Y" in FormClosing. Any other value, including the initial "N", allows the
    ''' user to be offered the stop dialog.
    ''' </summary>
    Dim paramlock As Object = "N"
    ''' <summary>
    ''' Set only by FormClosing in this file: reset to False on each blocked close attempt, True
    ''' after the user confirms.
    ''' </summary>
    Dim ukoncit As Boolean
    Dim varovani As Boolean
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only a true disposing call releases the designer component container; the base class is
        ' disposed in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ProgressUk As System.Windows.Forms.ProgressBar
    Friend WithEvents LblUk As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents LblUkN As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents LblClose As System.Windows.Forms.Label
    Friend WithEvents LblMin As System.Windows.Forms.Label
    Friend WithEvents LblHead As System.Windows.Forms.Label
    Friend WithEvents PnlHead As System.Windows.Forms.Panel
    Friend WithEvents PnlUk As System.Windows.Forms.Panel
    Friend WithEvents LblUkT As System.Windows.Forms.Label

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
        Me.LblUk.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblUk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUk.Location = New System.Drawing.Point(0, 6)
        Me.LblUk.Name = "LblUk"
        Me.LblUk.Size = New System.Drawing.Size(589, 23)
        Me.LblUk.TabIndex = 8
        Me.LblUk.Text = "Postup zpracování..."
        Me.LblUk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblUkN
        '
        Me.LblUkN.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblUkN.Location = New System.Drawing.Point(589, 6)
        Me.LblUkN.Name = "LblUkN"
        Me.LblUkN.Size = New System.Drawing.Size(119, 23)
        Me.LblUkN.TabIndex = 9
        Me.LblUkN.Text = "0"
        Me.LblUkN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblUkT
        '
        Me.LblUkT.BackColor = System.Drawing.Color.Transparent
        Me.LblUkT.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblUkT.ForeColor = System.Drawing.Color.Black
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
        Me.LblClose.Image = Global.PRGSTATG.My.Resources.Resources.icoclose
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
        Me.LblMin.Image = Global.PRGSTATG.My.Resources.Resources.icomin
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
        Me.LblHead.Image = Global.PRGSTATG.My.Resources.Resources.stripe
        Me.LblHead.Location = New System.Drawing.Point(0, 0)
        Me.LblHead.Name = "LblHead"
        Me.LblHead.Size = New System.Drawing.Size(658, 21)
        Me.LblHead.TabIndex = 15
        Me.LblHead.Text = "VSTOOLS.PRGSTATG"
        Me.LblHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PnlHead
        '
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
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VSTOOLS.PRGSTATG"
        Me.PnlHead.ResumeLayout(False)
        Me.PnlUk.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Runs for every close request, including the user's, the close label and the Close call in
    ''' Load.
    ''' </summary>
    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Prompt the user before closing the application
        If dokonceno = False Then
            ' The close is cancelled before any dialog is shown, and it stays cancelled even when
            ' the user confirms. The window therefore never closes through this path.
            e.Cancel = True ' Don't close the form yet

            ' Clears any earlier confirmation, so a declined second attempt does not leave a stale
            ' True.
            ukoncit = False

            'Kontrola uzamčení spuštění programu
            If paramlock = "Y" Then
                ' While paramlock is "Y" the user gets only an information box with no choice, and
                ' the close stays cancelled.
                DLLTOOLS.FrmMsgBox.zprava(Me.Text, "Aplikaci nelze během zpracování ukončit," & vbCrLf & _
                                    "protože by tím byla porušena konzistence dat!", False, False, "EXCLAMATION", "", "", "")

            Else

                Dim x As Object

                ' The True argument appears where the locked branch passes False, and only this
                ' call's return value is used. The returned Object is compared as text below.
                x = DLLTOOLS.FrmMsgBox.zprava(Me.Text, "Ukončit aplikaci? " & vbCrLf & _
                                    "Ukončení aplikace během výpočtu může způsobit porušení konzistence dat!", _
                                    True, False, "QUESTION", "", "", "")

                ' Any other reply leaves ukoncit False and the form enabled.
                If x = "YES" Then

                    ' Progress 0 of 100 with the stop message is drawn on the form's bar and
                    ' labels, timed from starttime. The return value replaces logtext.
                    logtext = DLLTOOLS.ClassProgress.zpracProgress(0, 100, "Ukončení aplikace během výpočtu na žádost uživatele.", _
                                    ProgressUk, LblUk, LblUkT, "", starttime, prgname)

                    ' Signals the stop request through shared state rather than by closing;
                    ' disabling the form afterwards blocks further input.
                    ukoncit = True

                    'Zablokování vstupu do aplikace
                    Me.Enabled = False

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' The whole job runs inside Load, on the UI thread, before the form returns from Load.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = prgfullname

        ' Runs to completion before the lines below. An exception escaping it skips setting
        ' dokonceno, so a later close attempt would still be cancelled.
        Call Statistiky()

        ' Must be set before Close, otherwise FormClosing would cancel this close and prompt the
        ' user.
        dokonceno = True
        Close()

    End Sub

End Class
