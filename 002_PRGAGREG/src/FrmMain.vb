' Borderless form that starts the aggregation as soon as it loads, then closes itself once that
' returns. Its fields hold the state shared across the partial class: file paths built from the
' program folder, two-dimensional tables indexed by column then record, and fields that values in
' those tables are compared against. zapisagdat writes one table to file number 1 as monthly lines
' with statistics. naprutok, vzdalenost and alfa are numeric helpers. Closing is refused until
' dokonceno is set, and the progress labels pump messages so a close request can still be handled
' during a long run.
Imports DLLTOOLS

Partial Public Class FrmMain

    Public prgname = "PRGAGREG"
    Public prgverze = "v.20210904"
    Public prgfullname = "VSTOOLS." & prgname

    Private povparams = 18
    ''' <summary>
    ''' Field separator placed between every column of the written lines.
    ''' </summary>
    Private odd = ";"

    ''' <summary>
    ''' Paths are fixed when the form instance is created, relative to the folder holding the
    ''' executable.
    ''' </summary>
    Private adresarexe = Application.StartupPath
    Private adresarvar = adresarexe & "\data"
    Private souborcfg = adresarexe & "\prg.cfg"
    Private souborerr = ""
    Private soubormsg = ""
    Private souborlog

    ''' <summary>
    ''' Each path array holds four entries, indices 0 to 3.
    ''' </summary>
    Private soubortok(3)
    Private souborutok(3)
    Private souborutokjh(3)
    Private soubornadrz(3)
    Private soubornazana(3)
    Private soubornastna(3)
    Private souborhlgp(3)
    Private souborprfjev(3)
    Private souborobjjev(3)
    Private souborjevpoz(3)
    Private souborpozdat(3)
    Private souborprfvsag(3)
    Private souborprfjevag(3)
    Private souborprfjevhlg(3)
    Private souborprevod(3)
    Private souborzdrpoz(3)
    Private souborprfjevrel(3)
    Private souborjakvst(3)
    Private souborjakvstdat(3)
    Private souborjakvstag(3)
    Private souborjakvstagp(3)
    Private souborukjak(3)
    Private souborjakvstsce(3)
    Private souborjakvstagk(3)
    Private souborvymezuzjakvstag(3)
    Private souborvymezuz(3)
    Private souborradaqm(3)
    Private souborutokmif
    Private souborkota

    ''' <summary>
    ''' Tables are indexed (column, record). The (-1, -1) bound makes an empty array whose UBound on
    ''' dimension 2 is -1, so record loops over it run zero times until it is resized.
    ''' </summary>
    Private tok(-1, -1)
    Private utok(-1, -1)
    Private utokjh(-1, -1)
    Private utokexjh(-1, -1)
    Private utokmif(5, 0)
    Private utokmid(0, 0)
    Private nadrz(-1, -1)
    Private nazana(-1, -1)
    Private nastna(-1, -1)
    Private hlgp(2, 0)
    Private prfjev(-1, -1)
    Private objjev(-1, -1)
    Private kota(-1, -1)
    Private pozdat(21, 0)
    Private jevpoz(22, 0)
    Private zdrpoz(2, 0)
    Private prfjevrel(3, 0)
    Private prfjevhlg(1, 0)
    Private prevod(5, 0)
    Private radaqm(3, 0)
    Private vymezuzjakvstag(16, 0)
    Private ukjak(-1, -1)
    Private jakvst(-1, -1)
    Private jakvstdat(-1, -1)
    Private vymezuz(-1, -1)
    Private vymezuzdef(-1, -1)
    Private uzvagdat1cel(14, 0)
    Private uzvagdat1ovl(14, 0)
    Private uzvagdat1odz(14, 0)
    Private uzvagdat1odp(14, 0)
    Private uzvagdat1vyp(14, 0)
    Private uzvagdat1vyz(14, 0)
    Private uzvagdat1vpa(14, 0)
    Private uzvagdat2cel(14, 0)
    Private uzvagdat2ovl(14, 0)
    Private uzvagdat2odz(14, 0)
    Private uzvagdat2odp(14, 0)
    Private uzvagdat2vyp(14, 0)
    Private uzvagdat2vyz(14, 0)
    Private uzvagdat2vpa(14, 0)
    Private uzvagdat2naz(14, 0)
    Private uzvagdat2nar(14, 0)
    Private uzvagdat2nac(14, 0)
    Private jakvstaglce(-1, -1)
    Private jakvstaglvy(-1, -1)
    Private jakvstaglpl(-1, -1)
    Private jakvstaglna(-1, -1)
    Private jakvstagnat(-1, -1)
    Private jakvstagpln(-1, -1)
    Private jakvstagple(-1, -1)
    Private jakvstagobv(-1, -1)
    Private jakvstagpru(-1, -1)
    Private jakvstagryb(-1, -1)
    Private jakvstagatm(-1, -1)
    Private jakvstagosn(-1, -1)
    Private jakvstagost(-1, -1)

    Private anoneNe As String
    Private anoneAno As String

    Private vymezuzH, vymezuzD
    Private uzvPOD, uzvPOV, uzvVYP, uzvVYZ, uzvVPA, uzvOPR As String
    Private agrODZ, agrODP, agrVYP, agrVYZ, agrVPA, agrOVL, agrCEL, agrNAZ, agrNAR, agrNAC As String
    Private ovlN, ovlOV, ovlRGL As String

    Private prfNAD, prfOPR, prfVPR, prfPOV, prfVYP, prfPOD, prfUPV, prfPIT
    Private prmOBM, prmOV, prmQ
    Private dvsS, dvsP, dvsA
    Private prfqmpP, prfqmpC, prfqmpR, prfqmpG
    Private typqmprN, typqmprR
    Private typqmS, typqmU, typqmV, typqmN
    Private typrelNJ, typrelNS, typrelCJ, typrelCS, typrelCX, typrelNX, typrelHX, typrelPRE
    Private vstjLVY, vstjLPL, vstjLNA, vstjNAT, vstjPLN, vstjPLE, vstjOBV, vstjPRU, vstjRYB, vstjATM, vstjOSN, vstjOST
    Private agrjLVY, agrjLPL, agrjLNA, agrjNAT, agrjPLN, agrjPLE, agrjOBV, agrjPRU, agrjRYB, agrjATM, agrjOSN, agrjOST, agrjLCE

    Private logtext
    Private starttime As System.DateTime
    Private startproc As String
    ''' <summary>
    ''' FormClosing lets the form close only when this is True, and Load sets it only after the
    ''' aggregation returns.
    ''' </summary>
    Private dokonceno As Boolean = False
    ''' <summary>
    ''' "Y" refuses closing outright instead of asking the user.
    ''' </summary>
    Private paramlock = "N"
    Private ukoncit As Boolean
    Private varovani As Boolean

    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not dokonceno Then
            ' The close is always cancelled here. An accepted request only logs, sets ukoncit and
            ' disables the form, so the window actually closes through the Close call in Load
            ' after dokonceno is set.
            e.Cancel = True
            ukoncit = False
            If paramlock = "Y" Then
                FrmMsgBox.zprava(Me.Text, "Aplikaci nelze během zpracování ukončit," & vbCrLf & "protože by tím byla porušena konzistence dat!", False, False, "EXCLAMATION", "", "", "")
            Else
                Dim otazka = FrmMsgBox.zprava(Me.Text, "Ukončit aplikaci? " & vbCrLf & "Ukončení aplikace během výpočtu může způsobit porušení konzistence dat!", True, False, "QUESTION", "", "", "")
                If otazka = "YES" Then
                    logtext = ClassProgress.zpracProgress(startproc, 100, "Ukončení aplikace během výpočtu na žádost uživatele.", ProgressUk, LblUk, LblUkT, souborlog, starttime, prgname)
                    ukoncit = True
                    Me.Enabled = False
                End If
            End If
        End If
    End Sub


    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = prgfullname
        ' Agregace runs synchronously inside Load, so until it returns every close attempt goes
        ' through the guard in FormClosing.
        Agregace()
        dokonceno = True
        Me.Close()
    End Sub


    ''' <summary>
    ''' Writes every record of pole twice to file number 1, which must already be open. The first
    ''' pass writes the values as stored; the second converts each month through
    ''' ClassMath.PrutokNaObjem and suffixes the key with TISM3. Because pole is ByRef and converted
    ''' in place, the caller's array holds the converted values afterwards. Returns the number of
    ''' lines written, which is twice the record count, or -1 if any step raises an error.
    ''' </summary>
    Public Function zapisagdat(ByRef pole, typ)
        On Error GoTo err
        Dim soucet = 0
        For flow = 0 To 1 'flow = 0 objemové položky, flow = 1 průtokové položky
            For i = 0 To UBound(pole, 2)
                Dim radekl = pole(0, i) & odd & pole(1, i)
                If flow = 1 Then
                    radekl = radekl & "TISM3"
                End If
                Dim suma
                Dim min
                Dim max
                ' Columns 2 to 13 are the twelve months, and mesic - 1 gives month number 1 to 12
                ' for the conversion.
                For mesic = 2 To 13
                    If mesic >= 2 And mesic <= 13 Then
                        If flow = 1 Then
                            pole(mesic, i) = ClassMath.PrutokNaObjem(pole(mesic, i), 1000, mesic - 1, "M")
                        End If
                        ' The first month seeds the sum, minimum and maximum, so no sentinel
                        ' values are needed.
                        If mesic = 2 Then
                            suma = pole(mesic, i)
                            min = pole(mesic, i)
                            max = pole(mesic, i)
                        Else
                            suma = suma + pole(mesic, i)
                            If pole(mesic, i) < min Then
                                min = pole(mesic, i)
                            End If
                            If pole(mesic, i) > max Then
                                max = pole(mesic, i)
                            End If
                        End If
                        radekl = radekl & odd & Format(CDbl(pole(mesic, i)), "0.000")
                    End If
                Next mesic
                ' The mean is always taken over 12 months: values 1 to 12 give sum 78, mean 6.500,
                ' min 1.000 and max 12.000. Column 14 is then copied unformatted.
                Dim prumer = suma / 12
                radekl = radekl & odd & Format(CDbl(prumer), "0.000") & odd & Format(CDbl(min), "0.000") & odd & Format(CDbl(max), "0.000") & odd & pole(14, i)
                ' For type I, one more column takes column 3 of the first prfjevhlg record whose
                ' column 0 matches this key. The converted pass leaves that column empty, and so
                ' does a key with no match.
                If typ = "I" Then
                    radekl = radekl & odd
                    For zazn = 0 To UBound(prfjevhlg, 2)
                        If prfjevhlg(0, zazn) = pole(0, i) Then
                            If flow = 0 Then
                                radekl = radekl & prfjevhlg(3, zazn)
                            End If
                            Exit For
                        End If
                    Next zazn
                End If
                radekl = radekl & odd
                PrintLine(1, radekl)
                soucet = soucet + 1
                ' The label updates every 100 lines and once when the count equals the record
                ' count. With 250 records it shows 100, 200, 250, 300, 400 and 500.
                If soucet / 100 = CInt(soucet / 100) Or soucet = UBound(pole, 2) + 1 Then
                    LblUkN.Text = soucet
                End If
            Next i
        Next flow
        zapisagdat = soucet
        Exit Function
' Any runtime error jumps here, and lines already printed stay in the file.
err:
        zapisagdat = -1
    End Function

    ''' <summary>
    ''' Turns a value into a flow according to the parameter code it matches: ObjemNaPrutok with
    ''' factor 1000000 for prmOBM, ObjemNaPrutok with 1000 for prmOV, unchanged for prmQ, and 0 for
    ''' anything else. The checks run in that order, so the first matching code wins.
    ''' </summary>
    Public Function naprutok(ByVal hodnota, ByVal patrametr, ByVal mesic) As Double
        If patrametr = prmOBM Then
            naprutok = ClassMath.ObjemNaPrutok(hodnota, 1000000, mesic, "M")
        ElseIf patrametr = prmOV Then
            naprutok = ClassMath.ObjemNaPrutok(hodnota, 1000, mesic, "M")
        ElseIf patrametr = prmQ Then
            naprutok = hodnota
        Else
            naprutok = 0
        End If
    End Function

    ''' <summary>
    ''' Euclidean distance rounded to 3 decimals with halves away from zero, so (0,0) to (3,4) gives
    ''' 5. Any non-numeric coordinate returns 999999 instead.
    ''' </summary>
    Public Function vzdalenost(x1, y1, x2, y2)
        If IsNumeric(x1) = True And IsNumeric(y1) = True And IsNumeric(x2) = True And IsNumeric(y2) = True Then
            vzdalenost = Math.Round(Math.Sqrt(Math.Pow(x1 - x2, 2) + Math.Pow(y1 - y2, 2)), 3, MidpointRounding.AwayFromZero)
        Else
            vzdalenost = 999999
        End If
    End Function

    ''' <summary>
    ''' Law of cosines: gives the angle in degrees opposite side a of a triangle with sides a, b and
    ''' c, so a = b = c gives 60. When the cosine ratio falls outside -1 to 1, Math.Acos returns
    ''' NaN.
    ''' </summary>
    Public Function alfa(a, b, c)
        alfa = Math.Acos((Math.Pow(b, 2) + Math.Pow(c, 2) - Math.Pow(a, 2)) / (2 * b * c)) * 180 / Math.PI
    End Function

    Private Sub LblUk_TextChanged(sender As Object, e As EventArgs) Handles LblUk.TextChanged
        ' DoEvents processes pending window messages, so the progress text repaints during the
        ' long synchronous run and a close request can reach FormClosing.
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

    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner, so the form keeps that offset
    ''' while it follows the cursor and does not jump.
    ''' </summary>
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True  'Sets drag to true
        mousex = Windows.Forms.Cursor.Position.X - Me.Left  'Sets mousex to the current position of the mouse pointer
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top  'Sets mousey to the current position of the mouse pointer
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then  'If drag is set to true
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey 'Sets the position of the current form, 
            Me.Left = Windows.Forms.Cursor.Position.X - mousex 'to the position of the mouse cursor
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False 'Sets drag (If mouse moves) to false
    End Sub

    ''' <summary>
    ''' Fits the title into LblHead by scanning from the full text downward for the longest prefix
    ''' narrower than the label width minus 5 pixels. If that prefix is shorter than the title and
    ''' longer than 3 characters, its last 3 characters are replaced by "...". If no prefix fits,
    ''' the full title stays.
    ''' </summary>
    Private Sub FrmMain_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        LblHead.Text = Me.Text
        For i = Me.Text.Length To 1 Step -1
            If System.Windows.Forms.TextRenderer.MeasureText(Me.Text.Substring(0, i), LblHead.Font).Width < LblHead.Width - 5 Then
                LblHead.Text = Me.Text.Substring(0, i)
                If LblHead.Text.Length < Me.Text.Length And LblHead.Text.Length > 3 Then
                    LblHead.Text = LblHead.Text.Substring(0, LblHead.Text.Length - 3) & "..."
                End If
                Exit For
            End If
        Next i
    End Sub

    Private Sub FrmMain_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' A change in width alters how much of the title fits, so the fit is redone on every
        ' resize.
        FrmMain_TextChanged(Me, Nothing)
    End Sub

End Class
