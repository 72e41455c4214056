Imports DLLTOOLS.ClassProgress
Imports DLLTOOLS.FrmMsgBox

Public Class FrmMain

    ' GLOBÁLNÍ PROMĚNNÉ/KONSTANTY
    '----------------------------
    Public prgname = "PRGVSTJAK" 'název programu
    Public prgverze = "v.20210727" 'verze programu
    Public prgfullname = "VSTOOLS." & prgname
    Dim povparams = 10
    Dim odd = ";" 'oddělovač

    Dim adresarexe = Application.StartupPath
    Dim adresarvar = adresarexe & "\data"

    Dim souborcfg = adresarexe & "\prg.cfg"
    Dim souborerr = adresarexe & "\~err.tmp"
    Dim soubormsg = ""
    Dim souborlog

    Dim souborprfjev(3)
    Dim souborobjjev(3)
    Dim souborobjjevdat(3)
    Dim souborjakzdr(3)
    Dim souborjakzdrdat(3)
    Dim souborsjakzdr(3)
    Dim souborsjakzdrkvz(3)
    Dim souborsjakzdrkzz(3)
    Dim souborsobyvznec(3)
    Dim souborjakvst(3)
    Dim souborjakvstdat(3)
    Dim souborutok(3)
    Dim souborutokjh(3)
    Dim souboropaobj(3)
    Dim souboropazdr(3)
    Dim souboropaobjdat(3)
    Dim souboropazdrdat(3)
    Dim souboropavstdat(3)
    Dim souboropautok(3)
    Dim souboropanad(3)
    Dim souborsdropa(3)
    Dim souborstat(3)
    Dim souborstatdropa(3)

    Dim souborprfcasjv(3)
    Dim souborprfcasjvopa(3)
    Dim souborprfjvopa(3)

    'Soubory sdruženě na položku KTG
    Dim sobyvznec(-1, -1)

    ''' <summary>
    ''' Empty two-dimensional arrays, so loops up to UBound run zero times until they are filled.
    ''' </summary>
    Dim sjakzdr(-1, -1)
    Dim sjakzdrkvz(-1, -1)
    Dim sjakzdrkzz(-1, -1)

    'Soubory
    Dim prfjev(-1, -1)
    Dim objjev(-1, -1)
    Dim objjevdat(-1, -1)
    Dim jakzdr(-1, -1)
    Dim jakzdrdat(-1, -1)
    Dim jakvst(-1, -1)
    Dim jakvstdat(-1, -1)

    Dim prfcasjv(-1, -1)
    Dim prfcasjvopa(-1, -1)
    Dim prfjvopa(-1, -1)

    Dim utok(-1, -1)

    'Pozměňovací akce plánu
    Dim opaobj(-1, -1)
    Dim opazdr(-1, -1)
    Dim opaobjdat(-1, -1)
    Dim opazdrdat(-1, -1)
    Dim opautok(-1, -1)
    Dim opanad(-1, -1)
    Dim sdropa(-1, -1)

    'Vázaný sklad skuč.a předpl.
    Dim stat(-1, -1)
    Dim statdropa(-1, -1)

    'poloha sloupců v tabulce objjevdat
    Dim objjevdatPLO
    Dim objjevdatQSPEC
    Dim objjevdatOBV
    Dim objjevdatG
    Dim objjevdatSDR

    'poloha sloupců v tabulce jakzdrdat
    Dim jakzdrdatKONC
    Dim jakzdrdatMNO
    Dim jakzdrdatMNOP
    Dim jakzdrdatKRED
    Dim jakzdrdatRYBH
    Dim jakzdrdatRYBK
    Dim jakzdrdatRYBN
    Dim jakzdrdatRYBV
    Dim jakzdrdatZNEC
    Dim jakzdrdatKVZ
    Dim jakzdrdatKZZ
    Dim jakzdrdatMNV
    Dim jakzdrdatMNT

    'poloha sloupců v tabulce OBV typ A,V,T...
    Dim zdrvstNAT 'NAT
    Dim zdrvstOSN 'OSN
    Dim zdrvstPLN 'PLN
    Dim zdrvstPLE 'PLE
    Dim zdrvstPRU 'PRU
    Dim zdrvstRYB 'RYB
    Dim zdrvstATM 'ATM
    Dim zdrvstOBV 'OBV
    Dim zdrvstOST 'OST

    'poloha sloupců v tabulce OBV typ P,M,T...
    Dim zpstvstPRM
    Dim zpstvstMNV
    Dim zpstvstMNT

    'poloha záznamu v tabulce KTGDIST
    Dim ktgdistpA
    Dim ktgdistpB
    Dim ktgdistpC

    Dim ktgstrahA
    Dim ktgstrahB
    Dim ktgstrahX

    Dim anoneAno
    Dim anoneNe

    Dim statOPAEXPOCET
    Dim statOPAEXCENA

    Dim statcodeOPAEXPOCETX
    Dim statcodeOPAEXPOCETO
    Dim statcodeOPAEXPOCETU
    Dim statcodeOPAEXPOCETN
    Dim statcodeOPAEXCENAX
    Dim statcodeOPAEXCENAO
    Dim statcodeOPAEXCENAU
    Dim statcodeOPAEXCENAN

    Dim logtext As String
    Dim starttime As DateTime
    Dim startproc As String 'startproc: počáteční procento zpracování v globúklu

    Dim dokonceno As Boolean = False 'indikátor ukončení programu

    Dim paramlock = "N" 'Příznak, že v aktuálním běhu programu nelze upravovat AKTIVNÍ parametry programu 

    Dim ukoncit As Boolean 'Byla ukončení programu vyvoláno ze strany uživatele?

    Dim varovani As Boolean  'Byly nalezeny nekompletní výsledky (varování) pro zobrazení v návratovém formuláři

    Dim drag As Boolean = False
    Dim mousex As Integer
    Dim mousey As Integer


    ' FORMOVÉ UDÁLOSTI
    '-----------------

    'Ukončení programu pomocí ikonky (x)
    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' While the calculation runs, every close request is cancelled here. The only way the
        ' window closes is the Close call in Load after dokonceno is set, so a confirmed exit only
        ' records the request in ukoncit.
        If dokonceno = False Then  'nemůže být ukončen pokud stále běží
            e.Cancel = True
            ukoncit = False

            'Zjistit jestli je příznak zámku nastaven
            If paramlock = "Y" Then  'ukončit lze pouze po dokončení výpočtu
                zprava(Me.Text, "Aplikaci nelze během zpracování ukončit," & vbNewLine & "protože by tím byla porušena konzistence dat!", False, False, "EXCLAMATION", "", "", "")
            Else  'LOCK není nastaven
                Dim volba = zprava(Me.Text, "Ukončit aplikaci? " & vbNewLine & "Ukončení aplikace během výpočtu může způsobit porušení konzistence dat!", True, False, "QUESTION", "", "", "")
                If volba = "YES" Then  'Ukončení výpočtu na žádost uživatele
                    logtext = zpracProgress(0, 100, "Ukončení aplikace během výpočtu na žádost uživatele.", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                    ukoncit = True  'po uzavření formuláře se bude předána hodnota SUCCESS = "N:n"
                    ' Disabling the form stops further clicks and close attempts from reaching the
                    ' calculation while it winds down.
                    Me.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = prgfullname

        ' The calculation runs on the UI thread inside Load; the window only responds through the
        ' DoEvents calls in the label handlers.
        Call Vypocet()

        ' This must be set before Close, otherwise FormClosing would cancel the window's own
        ' close.
        dokonceno = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' An original value is overridden by its plan value when the object is in the plan. Any error,
    ''' including an objzdr other than OBJ or ZDR, returns the string "ERR" instead of a value.
    ''' </summary>
    Private Function hodnotaParametru(objzdr, colobj, idxobj, idxdat, colobjopa, idxopaobj, idxdatopa, mesic, nasobitrok)

        Dim pobj, pobjD, popaobj, popaobjD, poz

        On Error GoTo ERR
        If objzdr = "OBJ" Then
            pobj = objjev
            pobjD = objjevdat
            popaobj = opaobj
            popaobjD = opaobjdat
            ' Plan data tables are offset by one more column for ZDR than for OBJ, e.g. mesic 3
            ' reads column 4 for OBJ and column 5 for ZDR.
            poz = 1
        Else
            If objzdr = "ZDR" Then
                pobj = jakzdr
                pobjD = jakzdrdat
                popaobj = opazdr
                popaobjD = opazdrdat
                poz = 2
            End If
        End If

        'pro výpočet je použita hodnota obj/zdr PŮVODNÍ, NAPLÁNOVANÁ
        Dim hnota = ""
        If idxdat > -1 Then  'je zadán datový řádek
            hnota = pobjD(mesic + 1, idxdat)
        Else
            hnota = pobj(colobj, idxobj)
            If IsNumeric(hnota) Then
                ' nasobitrok scales only non-data values that are numeric; monthly data rows are
                ' returned unscaled.
                hnota = hnota * nasobitrok
            End If
        End If

        'pro výpočet je zpřítomněna AKTUÁLNÍ hodnota v OPA - PLÁNU POKUD PRO OBJ JE OPA
        If idxopaobj > -1 Then 'pokud je objekt v PLÁNU, tak přepsat původní hodnotu
            If idxdatopa > -1 Then  'je zadán datový řádek
                ' A plan data row always replaces the original, even when empty.
                hnota = popaobjD(mesic + poz, idxdatopa)
            Else
                ' An empty plan cell keeps the original value.
                If popaobj(colobjopa, idxopaobj) <> Nothing Then  'a pokud v PLÁNU je nějaká hodnota
                    hnota = popaobj(colobjopa, idxopaobj)
                    If IsNumeric(hnota) Then
                        hnota = hnota * nasobitrok
                    End If
                End If
            End If
        End If
        Return hnota

ERR:
        Return "ERR"
    End Function

    Private Function prumer(soucet As Double, pocet As Double) As Double
        Dim vysledek
        ' A zero count returns 0 instead of dividing, e.g. prumer(10, 4) = 2.5 but prumer(10, 0) =
        ' 0.
        If pocet <> Nothing Then 'nepočítat pokud není nic vstupní
            vysledek = soucet / pocet
        Else
            vysledek = 0
        End If
        Return vysledek
    End Function

    Private Sub LblUk_TextChanged(sender As Object, e As EventArgs) Handles LblUk.TextChanged
        ' Pumping messages here lets the window repaint, move, minimise and receive close requests
        ' during the calculation.
        Application.DoEvents()
        Me.Refresh()
    End Sub

    Private Sub LblUkN_TextChanged(sender As Object, e As EventArgs) Handles LblUkN.TextChanged
        Application.DoEvents()
        Me.Refresh()
    End Sub

    Private Sub LblMin_Click(sender As Object, e As EventArgs) Handles LblMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        Me.Close()
    End Sub
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' The cursor offset from the form's corner is kept so the window does not jump to the
        ' cursor while it is dragged.
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

    Private Sub FrmMain_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        LblHead.Text = Me.Text
        ' The longest prefix narrower than the label minus 5 px is shown. When shortened, its last
        ' 3 characters become "...", e.g. 20 fitting characters of 30 show 17 plus "...". If no
        ' prefix fits, the full text stays.
        For zkr = Me.Text.Length To 1 Step -1
            If TextRenderer.MeasureText(Me.Text.Substring(0, zkr), LblHead.Font).Width < LblHead.Width - 5 Then 'nechat mezeru na pravé straně
                LblHead.Text = Me.Text.Substring(0, zkr)
                If LblHead.Text.Length < Me.Text.Length And LblHead.Text.Length > 3 Then  'pokud je text o dvou a více znacích kratší, tak přidat "...".
                    LblHead.Text = LblHead.Text.Substring(0, LblHead.Text.Length - 3) & "..."
                End If
                Exit For
            End If
        Next
    End Sub
    Private Sub FrmMain_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' The caption is fitted again whenever the width changes.
        FrmMain_TextChanged(Me, Nothing)
    End Sub
End Class
