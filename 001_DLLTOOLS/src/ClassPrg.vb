Imports System.IO
Imports System.Reflection

''' <summary>
''' The run that the computation programs share: the start from the UI's arguments or from
''' FrmParams, prg.cfg read into the program's fields, tables loaded, and the end with the error
''' and message files that the UI reads.
''' </summary>
Public Class ClassPrg

    ''' <summary>
    ''' Starts the run. With at least povparams arguments (as the UI starts a program:
    ''' PROGRAM.exe ~U ~T ~X ~Y * OPTION1 ...) it takes the phase, the elapsed seconds, the window
    ''' position, the data folder and the options, which it sets into the volby controls in their
    ''' order. With fewer it shows frmparams for the user to choose; Konec there (an empty TxtData)
    ''' returns False and the program ends without computing. Otherwise it shows the program's window.
    ''' </summary>
    Public Shared Function nacistStart(ByVal prg As Form, ByVal frmparams As Form, ByVal povparams As Integer, ByVal souborcfg As String,
                                       ByRef adresarvar As Object, ByRef startproc As Object, ByRef starttime As Object,
                                       ByVal ParamArray volby() As Control) As Boolean
        Dim args() As String = Environment.GetCommandLineArgs()
        If UBound(args) >= povparams Then
            startproc = args(1)
            starttime = Now.AddSeconds(-Val(args(2)))
            prg.StartPosition = FormStartPosition.Manual
            prg.Left = ClassProgress.progressPositionX(args(3), prg.Width, Screen.FromControl(prg))
            prg.Top = ClassProgress.progressPositionY(args(4), prg.Height, Screen.FromControl(prg))
            adresarvar = args(5)
            For i = 0 To UBound(volby)
                If i + 6 <= UBound(args) Then nastavitVolbu(volby(i), args(i + 6))
            Next
        Else
            Dim txtdata As Control = frmparams.Controls.Find("TxtData", True)(0)
            frmparams.Tag = souborcfg
            txtdata.Text = adresarvar
            frmparams.ShowDialog()
            If txtdata.Text = "" Then Return False
            adresarvar = txtdata.Text
            startproc = "1/1"
            starttime = Now
        End If
        ' The window shows before the work starts in its Load (Mono shows it only after it was set
        ' hidden).
        prg.Visible = False
        prg.Show()
        Return True
    End Function

    ''' <summary>
    ''' Sets an option control from its argument: a check box from Y/N, a group from the code before
    ''' " - " in the text of the radio to choose (a list box likewise, from its items), a list of
    ''' check boxes from one Y/N per item, a text box from the text itself.
    ''' </summary>
    Public Shared Sub nastavitVolbu(ByVal volba As Control, ByVal hodnota As String)
        If TypeOf volba Is CheckBox Then
            CType(volba, CheckBox).Checked = (UCase(hodnota) = "Y")
        ElseIf TypeOf volba Is CheckedListBox Then
            Dim seznam As CheckedListBox = volba
            For i = 0 To seznam.Items.Count - 1
                seznam.SetItemChecked(i, UCase(Mid(hodnota, i + 1, 1)) = "Y")
            Next
        ElseIf TypeOf volba Is ListBox Then
            Dim seznam As ListBox = volba
            For i = 0 To seznam.Items.Count - 1
                If kodVolby(seznam.Items(i).ToString) = hodnota Then seznam.SelectedIndex = i
            Next
        ElseIf TypeOf volba Is TextBox Then
            volba.Text = hodnota
        Else
            For Each prvek As Control In volba.Controls
                If TypeOf prvek Is RadioButton AndAlso kodVolby(prvek.Text) = hodnota Then CType(prvek, RadioButton).Checked = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' The value of an option control, in the form its argument takes (see nastavitVolbu); a group
    ''' with no radio chosen gives "".
    ''' </summary>
    Public Shared Function hodnotaVolby(ByVal volba As Control) As String
        If TypeOf volba Is CheckBox Then
            Return If(CType(volba, CheckBox).Checked, "Y", "N")
        ElseIf TypeOf volba Is CheckedListBox Then
            Dim seznam As CheckedListBox = volba
            Dim hodnota As String = ""
            For i = 0 To seznam.Items.Count - 1
                hodnota &= If(seznam.GetItemChecked(i), "Y", "N")
            Next
            Return hodnota
        ElseIf TypeOf volba Is ListBox Then
            Dim vybrano As Object = CType(volba, ListBox).SelectedItem
            Return If(vybrano Is Nothing, "", kodVolby(vybrano.ToString))
        ElseIf TypeOf volba Is TextBox Then
            Return volba.Text
        End If
        For Each prvek As Control In volba.Controls
            If TypeOf prvek Is RadioButton AndAlso CType(prvek, RadioButton).Checked Then Return kodVolby(prvek.Text)
        Next
        Return ""
    End Function

    ''' <summary>
    ''' A filled-in number in a table cell: Mono's IsNumeric also takes an empty or blank text for a
    ''' number, so the programs test their cells here.
    ''' </summary>
    Public Shared Function jeCislo(ByVal hodnota As Object) As Boolean
        Return hodnota IsNot Nothing AndAlso Not TypeOf hodnota Is Boolean AndAlso Trim(hodnota.ToString()) <> "" AndAlso IsNumeric(hodnota)
    End Function

    Private Shared Function kodVolby(ByVal text As String) As String
        Dim konec As Integer = InStr(text, " - ")
        Return If(konec > 0, Trim(Left(text, konec - 1)), Trim(text))
    End Function

    ''' <summary>
    ''' Reads prg.cfg into the program's fields, matched by name without regard to case:
    ''' SEPARATOR → odd; FILE#@LOG/@ERR/@MSG → souborlog/souborerr/soubormsg in the data folder;
    ''' FILE#CODE#file#header#types → soubor&lt;code without underscores&gt; = {path, header, types,
    ''' code}; CODE#LIST#ITEM#value → &lt;list&gt;&lt;ITEM&gt;; GRAF#G#value → graf&lt;G&gt;;
    ''' STAT#S#value → stat&lt;S&gt;; STATCODE#S#I#value → statcode&lt;S&gt;&lt;I&gt;;
    ''' GRAFCODE#G#I#value → gruk&lt;I&gt;. Rows without a field in the program are passed over.
    ''' Throws when prg.cfg cannot be read.
    ''' </summary>
    Public Shared Sub nacistKonfiguraci(ByVal prg As Object, ByVal souborcfg As String, ByVal adresarvar As String)
        If Not File.Exists(souborcfg) Then Throw New Exception("Konfigurační soubor " & souborcfg & " nebyl nalezen!")
        For Each radek As String In File.ReadAllLines(souborcfg, System.Text.Encoding.Default)
            Dim pole() As String = Split(radek, "#")
            If UBound(pole) < 1 Then Continue For
            If InStr(radek, "SEPARATOR#", CompareMethod.Text) = 1 Then
                Dim odd As String = pole(1)
                If odd = "" Then odd = "#"
                If UCase(odd) = "TAB" Then odd = vbTab
                nastavitPole(prg, "odd", odd)
            ElseIf UBound(pole) < 2 Then
                Continue For
            ElseIf InStr(radek, "FILE#@LOG#", CompareMethod.Text) = 1 Then
                nastavitPole(prg, "souborlog", adresarvar & "\" & pole(2))
            ElseIf InStr(radek, "FILE#@ERR#", CompareMethod.Text) = 1 Then
                nastavitPole(prg, "souborerr", adresarvar & "\" & pole(2))
            ElseIf InStr(radek, "FILE#@MSG#", CompareMethod.Text) = 1 Then
                nastavitPole(prg, "soubormsg", adresarvar & "\" & pole(2))
            ElseIf InStr(radek, "FILE#", CompareMethod.Text) = 1 Then
                If UBound(pole) >= 4 Then nastavitPole(prg, "soubor" & Replace(pole(1), "_", ""), New Object() {adresarvar & "\" & pole(2), pole(3), pole(4), pole(1)})
            ElseIf InStr(radek, "CODE#", CompareMethod.Text) = 1 And UBound(pole) >= 3 Then
                nastavitPole(prg, pole(1) & pole(2), pole(3))
            ElseIf InStr(radek, "GRAF#", CompareMethod.Text) = 1 Then
                nastavitPole(prg, "graf" & pole(1), pole(2))
            ElseIf InStr(radek, "STAT#", CompareMethod.Text) = 1 Then
                nastavitPole(prg, "stat" & pole(1), pole(2))
            ElseIf InStr(radek, "STATCODE#", CompareMethod.Text) = 1 And UBound(pole) >= 3 Then
                nastavitPole(prg, "statcode" & pole(1) & pole(2), pole(3))
            ElseIf InStr(radek, "GRAFCODE#", CompareMethod.Text) = 1 And UBound(pole) >= 3 Then
                nastavitPole(prg, "gruk" & pole(2), pole(3))
            End If
        Next
    End Sub

    Private Shared Sub nastavitPole(ByVal prg As Object, ByVal nazev As String, ByVal hodnota As Object)
        Dim pole As FieldInfo = prg.GetType().GetField(nazev, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
        ' A name that meets a field of another kind (a code row meeting an array) is passed over.
        If pole IsNot Nothing AndAlso pole.FieldType.IsInstanceOfType(hodnota) Then pole.SetValue(prg, hodnota)
    End Sub

    ''' <summary>
    ''' Loads the table that soubor describes ({path, header, types, code}, as nacistKonfiguraci
    ''' sets it), with sirkapole as ClassIO.nacistSoubor takes it (room for columns the program adds
    ''' after the header). A table that is not povinna is an empty array (-1, -1) without its prg.cfg
    ''' row or its file. Throws when prg.cfg has no row for it, when its file is missing, or when it
    ''' cannot be read.
    ''' </summary>
    Public Shared Function nacistTabulku(ByVal soubor() As Object, ByVal odd As String, ByRef ukazatel As Object, Optional ByVal filtr As String = "", Optional ByVal sirkapole As Integer = -1, Optional ByVal povinna As Boolean = True) As Object
        If Not povinna AndAlso (soubor(0) & "" = "" OrElse Not File.Exists(soubor(0))) Then Return New Object(-1, -1) {}
        If soubor Is Nothing OrElse CStr(soubor(0)) = "" Then Throw New Exception("V konfiguračním souboru chybí definice tabulky " & soubor(3) & "!")
        If Not File.Exists(soubor(0)) Then Throw New Exception("Tabulka " & soubor(3) & " (soubor " & soubor(0) & ") nebyla nalezena!")
        Dim tabulka As Object = ClassIO.nacistSouborF(soubor(0), soubor(1), soubor(2), odd, sirkapole, filtr, "", ukazatel)
        If UBound(tabulka, 1) = -1 Then Throw New Exception("Chyba při načítání tabulky " & soubor(3) & " (soubor " & soubor(0) & ")!")
        Return tabulka
    End Function

    ''' <summary>
    ''' Writes pole into the table that soubor describes (as nacistTabulku takes it), afresh or
    ''' appended to its file (pripojit); Nothing writes the header alone. Throws when prg.cfg has no
    ''' row for it or when it cannot be written.
    ''' </summary>
    Public Shared Sub zapsatTabulku(ByVal pole As Object, ByVal soubor() As Object, ByVal odd As String, ByVal ukazatel As Object, Optional ByVal pripojit As Boolean = False)
        If soubor(0) & "" = "" Then Throw New Exception("V konfiguračním souboru chybí definice tabulky " & soubor(3) & "!")
        If pole Is Nothing Then pole = New Object(0, -1) {}
        If ClassIO.zapsatSoubor(pole, soubor(0), pripojit, odd, "ALL", soubor(1), soubor(2), ukazatel) = -1 Then Throw New Exception("Chyba při zápisu tabulky " & soubor(3) & " (soubor " & soubor(0) & ")!")
    End Sub

    ''' <summary>
    ''' The key of a row: its values, each followed by "|".
    ''' </summary>
    Public Shared Function klic(ByVal ParamArray hodnoty() As Object) As String
        Dim vysledek As String = ""
        For Each hodnota In hodnoty
            vysledek &= CStr(hodnota) & "|"
        Next
        Return vysledek
    End Function

    ''' <summary>
    ''' The rows of a table by the key (klic) of their values in the given columns, each key with its
    ''' rows in the order of the table.
    ''' </summary>
    Public Shared Function rejstrik(ByVal pole As Object, ByVal ParamArray sloupce() As Integer) As Dictionary(Of String, List(Of Integer))
        Dim rej As New Dictionary(Of String, List(Of Integer))
        Dim hodnoty(UBound(sloupce)) As Object
        For r As Integer = 0 To UBound(pole, 2)
            For s As Integer = 0 To UBound(sloupce)
                hodnoty(s) = pole(sloupce(s), r)
            Next
            Dim k As String = klic(hodnoty)
            If Not rej.ContainsKey(k) Then rej.Add(k, New List(Of Integer))
            rej(k).Add(r)
        Next
        Return rej
    End Function

    ''' <summary>
    ''' The rows of the key of the values in a rejstrik; an empty list when there are none.
    ''' </summary>
    Public Shared Function radky(ByVal rej As Dictionary(Of String, List(Of Integer)), ByVal ParamArray hodnoty() As Object) As List(Of Integer)
        Dim nalezene As List(Of Integer) = Nothing
        If rej.TryGetValue(klic(hodnoty), nalezene) Then Return nalezene
        Return New List(Of Integer)
    End Function

    ''' <summary>
    ''' The first row of the key of the values in a rejstrik, -1 when there is none.
    ''' </summary>
    Public Shared Function radek(ByVal rej As Dictionary(Of String, List(Of Integer)), ByVal ParamArray hodnoty() As Object) As Integer
        Dim nalezene As List(Of Integer) = radky(rej, hodnoty)
        Return If(nalezene.Count > 0, nalezene(0), -1)
    End Function

    ''' <summary>
    ''' A step of the run: chosen and not stopped by the user, its text goes to the progress and the
    ''' log (as zpracProgress takes them). False when it is not chosen or the run is stopped, also
    ''' while its progress was shown.
    ''' </summary>
    Public Shared Function krok(ByVal zvoleno As Boolean, ByRef ukoncit As Boolean, ByVal startproc As String, ByVal procenta As Double, ByVal text As String,
                                ByVal ukprogressbar As Object, ByVal uklabel As Object, ByVal uklabelt As Object,
                                ByVal souborlog As String, ByVal starttime As DateTime, ByVal prgname As String) As Boolean
        If Not zvoleno Or ukoncit Then Return False
        ClassProgress.zpracProgress(startproc, procenta, text, ukprogressbar, uklabel, uklabelt, souborlog, starttime, prgname)
        Return Not ukoncit
    End Function

    ''' <summary>
    ''' A warning: logged as "! upozornění: text" (the progress stays as it is) and varovani set, so
    ''' that the run ends with soubormsg.
    ''' </summary>
    Public Shared Sub upozorneni(ByRef varovani As Boolean, ByVal text As String, ByVal souborlog As String, ByVal prgname As String)
        ClassProgress.zpracProgress("", 0, "! upozornění: " & text, Nothing, Nothing, Nothing, souborlog, , prgname)
        varovani = True
    End Sub

    ''' <summary>
    ''' Ends the run as the UI expects: tables are no longer rewritten (paramlock "N"), an error
    ''' (vyjimka, the exception that ended the work, else Nothing) or a stop by the user is logged and
    ''' written into souborerr, warnings into soubormsg. Neither file is deleted here.
    ''' </summary>
    Public Shared Sub ukoncitVypocet(ByVal vyjimka As Exception, ByVal ukoncit As Boolean, ByVal varovani As Boolean, ByRef paramlock As Object,
                                     ByVal souborerr As String, ByVal soubormsg As String, ByVal souborlog As String,
                                     ByVal startproc As String, ByVal starttime As DateTime, ByVal prgname As String,
                                     ByRef ukprogressbar As Object, ByRef uklabel As Object, ByRef uklabelt As Object)
        paramlock = "N"
        Dim chyba As String = If(vyjimka Is Nothing, "", vyjimka.Message)
        If chyba = "" And ukoncit Then chyba = "Výpočet byl ukončen na žádost uživatele."
        If chyba <> "" Then
            ClassProgress.zpracProgress(startproc, 100, "! chyba: " & chyba, ukprogressbar, uklabel, uklabelt, souborlog, starttime, prgname)
            If souborerr <> "" Then File.WriteAllText(souborerr, chyba & vbCrLf)
        ElseIf souborlog <> "" Then
            ClassProgress.zpracProgress(startproc, 100, "Výpočet dokončen.", ukprogressbar, uklabel, uklabelt, souborlog, starttime, prgname)
        End If
        ' A stop request disables the window (FormClosing); enabled again, it can close (Mono does
        ' not close a disabled form).
        If TypeOf ukprogressbar Is Control AndAlso CType(ukprogressbar, Control).FindForm() IsNot Nothing Then CType(ukprogressbar, Control).FindForm().Enabled = True
        If varovani And soubormsg <> "" Then
            File.WriteAllText(soubormsg, "Výpočet byl dokončen s upozorněním, podrobnosti jsou v protokolu o řešení úlohy." & vbCrLf)
        End If
    End Sub

End Class
