' Runs a chain of external modules, listed in a semicolon-separated string, one after another as
' one step of a larger multi-step task. For each entry, runString builds the executable path and
' paramString builds its argument string; the path must exist before the module is launched, and a
' module counts as failed if the error file appears. Stale error and message files are deleted
' first, so only files written during this run count. The task state is saved as "ERR" before any
' module runs and is replaced by kodstavu only after every module succeeds.
Imports System.IO
Partial Module ModulePublic

    Public Function provedeniVypoctu(spustit, kodstavu, idxulohy, pocetuloh, polohax, polohay, screen) As String
        On Error GoTo chyba
        Dim i
        Dim j
        If File.Exists(souborerr) Then
            File.Delete(souborerr)
        End If
        If File.Exists(soubormsg) Then
            File.Delete(soubormsg)
        End If
        Dim list As Object = Split(spustit, ";")
        infoUlozit(True, adresarvar & "\" & fsouborinfo, True, False, "", "", "", "", "", "", "", "", "")
        log("", True, True, "Začátek zpracování...")
        FrmMain.Refresh()
        zmenyinfo = True
        FrmMain.TxtUlohaDatum.Text = Format(Now, "dd.MM.yyyy HH:mm:ss")
        ulohaStav("ERR")
        infoUlozit(True, adresarvar & "\" & fsouborinfo, False, False, "", "", "", "", "", "", "", "", "")
        Dim zacatek As Object = Now
        For j = 0 To UBound(list)
            ' Progress pointer "current/total" across all tasks: with 3 modules, idxulohy 1 and
            ' pocetuloh 2, the second module (j=1) gets 1*3+2 & "/" & 3*2 = "5/6".
            Dim kod As Object = idxulohy * (UBound(list) + 1) + (j + 1) & "/" & (UBound(list) + 1) * pocetuloh
            Dim cas As Object
            ' The first module always gets 0 seconds; later ones get whole seconds elapsed since
            ' the loop started.
            If j = 0 Then
                cas = 0
            Else
                cas = DateDiff(DateInterval.Second, CDate(zacatek), Now)
            End If
            Dim cmd As Object = runString(list(j))
            If cmd = "ERR" Then
                GoTo chyba
            End If
            Dim param As Object = paramString(list(j), kod, cas, polohax, polohay, screen)
            If param = "ERR" Then
                GoTo chyba
            End If
            log("", True, False, "Spuštění modulu:  " & list(j))
            ' runString may wrap the path in quotes, so they are stripped before the existence
            ' check.
            If Not File.Exists(Replace(cmd, Chr(34), "")) Then
                log("", True, False, "Chyba! (Spouštěný modul nebyl nalezen: " & cmd & ")")
                GoTo chyba
            End If
            log("", True, False, "Data:             " & adresarvar)
            FrmMain.Refresh()
            spustitAplikaci(cmd, param, False, True, False)
            ' A module signals failure only by leaving souborerr behind, which is why that file is
            ' deleted before the loop.
            If File.Exists(souborerr) Then
                GoTo chyba
            End If
            log("", True, False, "Ukončení modulu:  " & list(j))
        Next
        zmenyinfo = True
        FrmMain.TxtUlohaDatum.Text = Format(Now, "dd.MM.yyyy HH:mm:ss")
        ulohaStav(kodstavu)
        infoUlozit(True, adresarvar & "\" & fsouborinfo, False, False, "", "", "", "", "", "", "", "", "")
        ' The message file marks warnings. It is deleted here so the next run starts without it.
        If File.Exists(soubormsg) Then
            log("", True, False, "Konec zpracování (zpracování proběhlo s varovnými zprávami).")
            File.Delete(soubormsg)
            Return "OKMSG"
        Else
            log("", True, False, "Konec zpracování.")
            Return "OK"
        End If
' Reached by any runtime error or by an explicit jump. The state saved before the loop stays
' "ERR", the error file is removed, and any files opened with FileOpen are closed.
chyba:
        On Error Resume Next
        FrmMain.ShowInTaskbar = True
        FrmMain.WindowState = i
        If File.Exists(souborerr) Then
            File.Delete(souborerr)
        End If
        FileClose()
        log("", True, False, "Zpracování skončilo chybou.")
        Return "ERR"
    End Function

    Public Function runString(runstringcfg)
        On Error GoTo ErrNext
        ' Entries starting with DAT, or exactly WM3, pass through unchanged; paramString gives
        ' them empty parameters.
        If Mid(runstringcfg, 1, 3) = "DAT" Or runstringcfg = "WM3" Then
            Return runstringcfg
        End If
        ' Cuts at the first space after the first dot, so "tool.exe -a *" becomes "tool.exe". An
        ' entry with no dot makes InStr get a start of 0, which raises an error and returns "ERR".
        If InStr(InStr(runstringcfg, ".", CompareMethod.Binary), runstringcfg, " ", CompareMethod.Binary) > 0 Then
            runstringcfg = Mid(runstringcfg, 1, InStr(InStr(runstringcfg, ".", CompareMethod.Binary), runstringcfg, " ", CompareMethod.Binary) - 1)
        End If
        runstringcfg = Replace(runstringcfg, "*", adresarvar, , , CompareMethod.Binary)
        ' A path without a drive colon is treated as relative to adresarexe and quoted.
        If CBool(InStr(runstringcfg, ":")) = False Then
            runstringcfg = "" & Chr(34) & adresarexe & "\" & runstringcfg & Chr(34)
        End If
        Return runstringcfg
ErrNext:
        Return ("ERR")
    End Function

    Public Function paramString(runstringcfg, ukazatel, uplynulycas, polohax, polohay, screen)
        On Error GoTo ErrNext
        If Mid(runstringcfg, 1, 3) = "DAT" Or runstringcfg = "WM3" Then
            Return ""
        End If
        ' Everything after that space is the parameter text. Without such a space the module gets
        ' no parameters.
        If InStr(InStr(runstringcfg, ".", CompareMethod.Binary), runstringcfg, " ", CompareMethod.Binary) > 0 Then
            runstringcfg = Mid(runstringcfg, InStr(InStr(runstringcfg, ".", CompareMethod.Binary), runstringcfg, " ", CompareMethod.Binary) + 1)
        Else
            runstringcfg = ""
        End If
        ' ~U takes the progress pointer, ~T the elapsed seconds, and ~X and ~Y the given window
        ' position.
        If InStr(runstringcfg, "~U", CompareMethod.Binary) > 0 Then
            runstringcfg = Replace(runstringcfg, "~U", ukazatel, , , CompareMethod.Binary)
        End If
        If InStr(runstringcfg, "~T", CompareMethod.Binary) > 0 Then
            runstringcfg = Replace(runstringcfg, "~T", uplynulycas, , , CompareMethod.Binary)
        End If
        If InStr(runstringcfg, "~X", CompareMethod.Binary) > 0 Then
            runstringcfg = Replace(runstringcfg, "~X", polohax, , , CompareMethod.Binary)
        End If
        If InStr(runstringcfg, "~Y", CompareMethod.Binary) > 0 Then
            runstringcfg = Replace(runstringcfg, "~Y", polohay, , , CompareMethod.Binary)
        End If
        ' The ~M tokens give the corners of the screen's working area. For example, Left 0 and
        ' Width 1920 make ~MX2 equal to 1920.
        If InStr(runstringcfg, "~MX1", CompareMethod.Binary) > 0 Then
            runstringcfg = Replace(runstringcfg, "~MX1", screen.WorkingArea.Left, , , CompareMethod.Binary)
        End If
        If InStr(runstringcfg, "~MY1", CompareMethod.Binary) > 0 Then
            runstringcfg = Replace(runstringcfg, "~MY1", screen.WorkingArea.Top, , , CompareMethod.Binary)
        End If
        If InStr(runstringcfg, "~MX2", CompareMethod.Binary) > 0 Then
            runstringcfg = Replace(runstringcfg, "~MX2", screen.WorkingArea.Left + screen.WorkingArea.Width, , , CompareMethod.Binary)
        End If
        If InStr(runstringcfg, "~MY2", CompareMethod.Binary) > 0 Then
            runstringcfg = Replace(runstringcfg, "~MY2", screen.WorkingArea.Top + screen.WorkingArea.Height, , , CompareMethod.Binary)
        End If
        ' The data directory is quoted for * only if it contains a space and the parameters have
        ' no quotes of their own.
        If InStr(adresarvar, " ") > 0 And InStr(runstringcfg, Chr(34)) = 0 Then
            runstringcfg = Replace(runstringcfg, "*", Chr(34) & adresarvar & Chr(34), , , CompareMethod.Binary)
        Else
            runstringcfg = Replace(runstringcfg, "*", adresarvar, , , CompareMethod.Binary)
        End If
        Return runstringcfg
ErrNext:
        Return ("ERR")
    End Function

End Module
