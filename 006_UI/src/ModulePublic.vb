' Holds program-wide state shared through this module: program identity, UI option flags, view
' settings, directory and file paths, runtime status and tabular lists. Paths are built from the
' startup folder and the user's local application data folder when the module initializes. The
' tabular lists are two-dimensional arrays that start with no columns.
Imports System.Environment
Imports System.IO
Partial Module ModulePublic

#Region "DEKLARACE"
    Public frmsplashimg As Image

    Public prgname = "UI"
    Public prgverze = "v.20210826"
    ''' <summary>
    ''' Composed once at initialization, so assigning prgname later does not change it.
    ''' </summary>
    Public prgfullname = "VSTOOLS." & prgname
    Public splashinfo = ""

    Public uimode = ""
    Public uimodev = ""
    ''' <summary>
    ''' Options are kept as the strings "Y" or "N", not Boolean, so comparisons must use those
    ''' letters.
    ''' </summary>
    Public uiadmin = "N"
    Public uiadminr = "Y"
    Public uilocks = "N"
    Public uistartdlg = "N"
    Public uicolorvsu = "Y"
    Public uicheckwm3 = "Y"

    Declare Function SetWindowPos Lib "user32.dll" _
(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr,
    ByVal X As Int32, ByVal Y As Int32,
    ByVal cx As Int32, ByVal cy As Int32,
    ByVal uFlags As Int32) As Boolean
    ''' <summary>
    ''' Fills lpRect by reference; the handle is passed as Integer, unlike the IntPtr handles of
    ''' SetWindowPos.
    ''' </summary>
    Declare Function GetWindowRect Lib "user32" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Boolean


    Public params() As Object = {}
    Public starttime = Now

    Public vmTYP As String = "S"
    Public vmFILTRSESTAVENI As Boolean = True
    Public vmVSECHNYTABULKY As Boolean = True
    Public vmSKRYTPOZADI As Boolean = True
    Public vmTABLE = ""
    Public vmLISTOVANIDATY = False
    Public vmTEXTIO As Boolean = False
    Public vmJENSLOUPCESESTAVENI = False
    Public vmPOCETSLOUPCU As Integer = 4
    Public odd = ";"


    ' Seznam adresaru aplikace
    Public adresarexe = System.Windows.Forms.Application.StartupPath
    Public adresarusr = Environment.GetFolderPath(SpecialFolder.LocalApplicationData) & "\VSTOOLS"
    ''' <summary>
    ''' Relies on adresarusr being initialized first, since module fields initialize in declaration
    ''' order.
    ''' </summary>
    Public adresartmp = adresarusr & "\temp"
    Public adresarvar = ""
    Public adresarvzor = ""
    Public adresardata = adresarexe & "\data"
    Public adresarsample = adresarexe & "\sample"

    ' Seznam konfiguracnich a provoznich souboru aplikace
    Public souborset = adresarusr & "\ui.set"
    Public fsouborinfoupd
    Public souboruicfg = adresarexe & "\ui.cfg"
    Public souborprgcfg = adresarexe & "\prg.cfg"
    Public souborerr = ""
    Public fsouborerr
    Public soubormsg = ""
    Public fsoubormsg
    Public souborchk = adresarexe & "\kontrola.log"
    Public souborxlssrc = adresarexe & "\uidata.xls"
    Public souborxlsmsrc = adresarexe & "\uidata.xlsm"
    Public souborwm3src = adresarexe & "\vhbeditor.wm3"

    ' Stavovy mod programu
    Public aktivace As String = "N"
    Public aktuloha As String = ""
    Public zmenyinfo As Boolean = False
    Public zmenyrec As Boolean = True
    ''' <summary>
    ''' Twelve slots, indices 0 to 11.
    ''' </summary>
    Public zmenydat(11) As String
    Public fslock() As FileStream = {}
    Public readonlymode As Boolean = False

    ''' <summary>
    ''' An upper bound of -1 gives zero columns. ReDim Preserve can grow only the last dimension, so
    ''' each column is one record and the first index selects its field.
    ''' </summary>
    Public ulohacopycompare(7, -1) ' [7,X] prijmeni/jmeno/nick/email/telefon/org/adr
    Public projektwebmap(5, -1)

    ' Definice pomocnych informaci
    Public ulohy(4, -1) ' [4,X] Ucetni jednotka(0)/Agenda(1)/Cinnost(2)/Datum_aktualizace(3)/Adresar(4)
    Public sestaveni(9, -1)
    Public ulohasoubory(8, -1)
    Public ulohamenu(5, -1)
    Public ulohamenudefault(5, -1)
    Public uloharun(12, -1)
    Public ulohaedit(11, -1)
    Public ulohahelp(5, -1)
    Public uilabels(3, -1)
    Public uilabelsdefault(5)

#End Region

End Module
