' Picks the editor or application configured for the current task state, prepares WebMap project
' files when needed, launches the program and reports the result. Parallel semicolon lists choose
' the program. Before launch, a WebMap project (.wm3 with its .cf3 companion) may be copied
' between the system copy in souborwm3src and the task's copy, keeping map bounds. After launch,
' result files, and for webmap.exe the project timestamps, decide the message shown and whether
' edits are copied back to the system project. It relies on module-level paths, the projektwebmap
' and sestaveni tables and FrmMain, and clears old result files before launching so the ones read
' afterwards belong to this run.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports DLLTOOLS
Imports DLLTOOLS.FrmMsgBox
Imports DLLTOOLS.FrmFileView

Partial Module ModulePublic

    ''' <summary>
    ''' Entry n of the editor list is used only when entry n of the state list is empty or equals
    ''' FrmMain.TxtUlohaStav.Tag, and the first such entry wins. zpravakonec is the closing message,
    ''' and nothing is shown when it is empty.
    ''' </summary>
    Sub editor(editor As String, stavulohy As String, zpravakonec As String)


        ' Any runtime error goes to the handler at the end, which logs a failure only while a
        ' logged copy sequence is running, then names the program.
        On Error GoTo Error_Renamed

        Dim Values = Split(editor, ";")
        ' Example: editor "a.exe x;b.exe y", stavulohy "3;" and task state "5" give n=0 skipped
        ' ("3"≠"5") and n=1 taken (empty matches). A state list shorter than the editor list
        ' raises an index error and ends in the handler.
        Dim ValuesStavUlohy = Split(stavulohy, ";")
        Dim program As Object
        Dim parametry As Object
        Dim j, n

        Dim mapadata As String = ""


        'vypočtení a uložení pozice okna, aby pozice sousedních editorů a aplikací na sobě nezávisela
        Dim polohax = Format(FrmMain.Left + FrmMain.Width / 2, "#")
        ' Rounded centre of the main window, passed with its screen to paramString so the launched
        ' program's position follows the main window.
        Dim polohay = Format(FrmMain.Top + FrmMain.Height / 2, "#")
        Dim obrazovka = Screen.FromControl(FrmMain)

        ' True only between the start log entry of a copy sequence and its completion entry, so
        ' the error handler can record that the sequence broke off.
        Dim dokonceno As Boolean
        dokonceno = False


        For n = 0 To UBound(Values)

            If ValuesStavUlohy(n) = "" Or ValuesStavUlohy(n) = FrmMain.TxtUlohaStav.Tag Then

                ' runString and paramString signal failure with "ERR". If no entry matches,
                ' program stays unset and the later empty check sends control to the "no editor
                ' defined" message.
                program = runString(Values(n))
                If program = "ERR" Then GoTo Error_Renamed
                parametry = paramString(Values(n), "", "", polohax, polohay, obrazovka)
                If parametry = "ERR" Then GoTo Error_Renamed

                Exit For

            End If

        Next


        ' Stale result files are removed so that any found after launch come from this run.
        If File.Exists(souborerr) Then File.Delete(souborerr)
        If File.Exists(soubormsg) Then File.Delete(soubormsg)


        If program <> "" Then

            'Specifické operace
            '-------------------

            Dim webmapdaty

            'zjištění, zda se jde spustit s daty webového mapového prohlížeče
            Dim webmapmode As Object = False
            ' Web map mode applies only to vhbeditor.exe with uicheckwm3 "Y", and only when the
            ' sestaveni column whose row 1 equals uimode has "Y" in row 6.
            If InStr(editor, "vhbeditor.exe", CompareMethod.Text) > 0 And uicheckwm3 = "Y" Then
                For j = 0 To UBound(sestaveni, 2)
                    If sestaveni(1, j) = uimode And sestaveni(6, j) = "Y" Then
                        webmapmode = True
                        Exit For
                    End If
                Next
            End If

            'v ICC2 je neukládán mapový výřez v databázovém projektu, v mapovém projektu WM3
            'nahrazen mapovým výřezem jako v GPL2, který ale obsahuje také datum poslední modifikace,
            'které se po otevření v ICC2 automaticky mění a podmiňuje kroky, které rozhodují o tom, zda kopírovat tento projekt
            'do WebMap prohlížeče, nebo projekt prohlížeče do projektu úlohy

            If Mid(program, 1, 3) = "WM3" Or webmapmode = True Then


                ' Task copy of the WebMap project, built from adresarvar and the project file
                ' name.
                Dim souborwm3 = Path.Combine(adresarvar, fsouborwm3)

                webmapdaty = ""
                For j = 0 To UBound(projektwebmap, 2)
                    ' Each projektwebmap column becomes one list item with a leading semicolon, so
                    ' a default option can be prepended as the first item. Example: name "A" with
                    ' values 10, 20, 30, 40 in rows 2–5 gives ";A [X: 10/30, Y: 20/40]".
                    webmapdaty = webmapdaty & ";" & projektwebmap(1, j) & " [X: " & projektwebmap(2, j) & "/" & projektwebmap(4, j) & ", Y: " & projektwebmap(3, j) & "/" & projektwebmap(5, j) & "]"
                Next

                If Not File.Exists(souborwm3) Then
                    ' The bracketed default goes first. Because it starts with "[", picking it
                    ' later leaves the system copy's bounds untouched.
                    webmapdaty = "[Použít výchozí systémové nastavení]" & webmapdaty

                    Dim odpoved = zpravaInputList(FrmMain.Text, "Soubor projektu WebMap v datech úlohy nebyl nalezen a bude doplněn." & vbNewLine & vbNewLine & vbNewLine & "Nastavení mezí mapy pro zobrazení v editoru dat:" _
                    , webmapdaty, False, True, "INFORMATION")

                    ' Answers start with the button code, and CANCEL leaves without copying
                    ' anything.
                    If Mid(odpoved, 1, 6) = "CANCEL" Then
                        Exit Sub
                    End If

                    dokonceno = True
                    log("", True, True, "Požadavek uživatele na doplnění souborů projektu WebMap do dat úlohy")

                    File.Copy(souborwm3src, souborwm3, True)
                    log("", True, False, "doplnění souboru " & fsouborwm3)

                    ' The .cf3 path comes from the .wm3 path by a case-insensitive extension
                    ' replace, and both files are always copied together.
                    File.Copy(Replace(souborwm3src, ".wm3", ".cf3", , , CompareMethod.Text), Replace(souborwm3, ".wm3", ".cf3", , , CompareMethod.Text), True)
                    log("", True, False, "doplnění souboru " & Replace(fsouborwm3, ".wm3", ".cf3"))

                    Dim webmapexdata = ""

                    ' From the fourth character on, the answer holds the chosen list item. An item
                    ' starting with "[" is the bracketed default, so no bounds are written.
                    If Mid(odpoved, 4, 1) <> "[" Then
                        webmapexdata = Mid(odpoved, 4)
                        webmapMezeMap(souborwm3, webmapexdata)
                        log("", True, False, "nastavení rozashu souřadnic vymezení zájmové oblasti mapy: " & Replace(Replace(webmapexdata, "wm  [", ""), "]", ""))
                    End If

                    zprava(FrmMain.Text, "Soubory projektu WebMap byly doplněny do dat úlohy." & vbNewLine & vbNewLine &
                    "Ověřte existenci relevantních dat ve složce úlohy nebo ve sdílené složce" & vbNewLine &
                "a případně chybějící data doplňte.", False, False, "OK")

                    log("", True, False, "Doplnění souborů projektu WebMap do dat úlohy dokončeno.")

                    dokonceno = False

                Else

                    'stav: existuje proj. mapy, který byl v projektu úlohy doplněn (v ICC2 bylo uloženo modifikovaná hodnota data)

                    webmapdaty = "[Ponechat nastavení definovaná v úloze]" & webmapdaty

                    Dim odpoved
                    ' WM3 programs always get the dialog. Other programs get it only when the
                    ' system copy is more than 2 seconds newer than the task copy. Otherwise
                    ' odpoved stays unset and neither branch below runs.
                    If Mid(program, 1, 3) = "WM3" Then
                        odpoved = zpravaInputList(FrmMain.Text, "Soubor projektu WebMap v datech úlohy bude aktualizován systémovým projektem modelu." & vbNewLine & vbNewLine & "Poslední změna systémového souboru projektu: " & File.GetLastWriteTime(souborwm3src).ToString _
                        & vbNewLine & "Poslední změna souboru projektu aktuální úlohy: " & File.GetLastWriteTime(souborwm3).ToString & vbNewLine & vbNewLine & "Změnit meze mapy pro zobrazení v editoru dat:" _
                        , webmapdaty, False, True, "INFORMATION", , , , 0)
                    Else

                        If DateTime.Compare(File.GetLastWriteTime(souborwm3src), File.GetLastWriteTime(souborwm3).AddSeconds(2)) > 0 Then
                            odpoved = zpravaInputList(FrmMain.Text, "Soubor projektu WebMap v datech úlohy, není aktuální" & vbNewLine & "(soubor zajišťuje zobrazení mapových podkladů v editoru)." & vbNewLine & vbNewLine & "Chcete soubor projektu aktualizovat systémovým souborem projektu modelu?" & vbNewLine & vbNewLine & "Poslední změna systémového souboru projektu: " & File.GetLastWriteTime(souborwm3src).ToString _
                        & vbNewLine & "Poslední změna souboru projektu aktuální úlohy: " & File.GetLastWriteTime(souborwm3).ToString & vbNewLine & vbNewLine & "Změnit meze mapy pro zobrazení v editoru dat:" _
                        , webmapdaty, True, True, "QUESTION", , , , 0)

                        End If

                    End If

                    If Mid(odpoved, 1, 6) = "CANCEL" Then
                        Exit Sub
                    ElseIf Mid(odpoved, 1, 3) = "YES" Then

                        Dim webmapexdata = ""

                        ' With the "keep" option, the current bounds are read from the task copy
                        ' before it is overwritten, then written back after the copy. Reversing
                        ' this order would read the system copy's bounds instead.
                        If Mid(odpoved, 4, 1) = "[" Then
                            webmapexdata = webmapMezeMapOdecist(souborwm3)
                        Else
                            webmapexdata = Mid(odpoved, 4)
                        End If

                        dokonceno = True
                        log("", True, True, "Požadavek uživatele na aktualizaci souborů projektu WebMap v datech úlohy systémovými soubory modelu")

                        File.Copy(souborwm3src, souborwm3, True)
                        log("", True, False, "aktualizace souboru " & fsouborwm3)

                        File.Copy(Replace(souborwm3src, ".wm3", ".cf3", , , CompareMethod.Text), Replace(souborwm3, ".wm3", ".cf3", , , CompareMethod.Text), True)
                        log("", True, False, "aktualizace souboru " & Replace(fsouborwm3, ".wm3", ".cf3"))

                        webmapMezeMap(souborwm3, webmapexdata)
                        log("", True, False, "nastavení rozashu souřadnic vymezení zájmové oblasti mapy: " & Replace(Replace(webmapexdata, "wm  [", ""), "]", ""))

                        log("", True, False, "Aktualizace souborů projektu WebMap v datech úlohy dokončena.")

                        dokonceno = False

                        zprava(FrmMain.Text, "Soubor projektu WebMap v datech úlohy byl aktualizován systémovým projektem modelu." & vbNewLine &
                        "Vymezení zájmové oblasti bylo nastaveno podle původního projektu úlohy.", False, False, "OK")

                    End If


                End If


            End If


            ' DAT programs go to napoveda and nothing is launched.
            If Mid(program, 1, 3) = "DAT" Then

                napoveda(program)

            ElseIf Mid(program, 1, 3) <> "WM3" Then   'editor, který není editorem DAT ani WM3

                '--- vyřešení souboru projektu ve složce úlohy

                Dim webmapprocess = False
                Dim webmapdatakonec As String = ""
                Dim projektulohy As String

                ' The quoted parameter string, stripped of quotes, serves as the path of the
                ' task's WebMap project.
                projektulohy = Replace(parametry, Chr(34), "")

                'vyřešení chybějícího souboru projektu
                If InStr(editor, "webmap.exe", CompareMethod.Text) = 1 Then

                    ' A missing task project is filled in from the system copy first, so that the
                    ' timestamp comparison in the next dialog has a file to read.
                    If Not File.Exists(projektulohy) Then
                        Dim odpoved = zprava(FrmMain.Text, "Soubor projektu WebMap nebyl v datech úlohy nalezen a bude do ní doplněn.", False, True, "INFORMATION")
                        If odpoved = "CANCEL" Then
                            Exit Sub
                        Else
                            dokonceno = True
                            log("", True, True, "Požadavek uživatele na doplnění souborů projektu WebMap do dat úlohy")

                            File.Copy(souborwm3src, projektulohy, True)
                            log("", True, False, "doplnění souboru " & fsouborwm3)

                            File.Copy(Replace(souborwm3src, ".wm3", ".cf3", , , CompareMethod.Text), Replace(projektulohy, ".wm3", ".cf3", , , CompareMethod.Text), True)
                            log("", True, False, "doplnění souboru " & Replace(fsouborwm3, ".wm3", ".cf3"))

                            log("", True, False, "Doplnění souborů projektu WebMap do dat úlohy dokončeno.")

                            dokonceno = False

                            zprava(FrmMain.Text, "Soubory projektu WebMap byly doplněny do dat úlohy." & vbNewLine & vbNewLine &
                            "Ověřte existenci relevantních dat ve složce úlohy nebo ve sdílené složce" & vbNewLine &
                                        "a případně chybějící data doplňte.", False, False, "OK")
                        End If

                    End If

                    'Webový MapViewer
                    Dim potvrdit As Object
                    ' YES replaces the task project with the system copy and marks it for copying
                    ' back after editing. NO edits only the task copy.
                    potvrdit = zprava(FrmMain.Text, "Upravit systémový projekt WebMap modelu?" & vbNewLine & vbNewLine &
                                      "Projekt v aktuální úloze bude nahrazen systémovým, upraven bude systémový projekt i projekt úlohy." & vbNewLine & "V opačném případě bude upraven pouze projekt v datech aktuální úlohy." _
                                        & vbNewLine & vbNewLine & "Poslední změna systémového souboru projektu: " & File.GetLastWriteTime(souborwm3src).ToString _
                                        & vbNewLine & "Poslední změna souboru projektu úlohy: " & File.GetLastWriteTime(projektulohy).ToString,
                                        True, True, "QUESTION")


                    If potvrdit = "CANCEL" Then
                        Exit Sub
                    ElseIf potvrdit = "YES" Then

                        ' The task project's bounds are saved before it is overwritten, then
                        ' applied to the fresh copy.
                        webmapdatakonec = webmapMezeMapOdecist(projektulohy)

                        dokonceno = True
                        log("", True, True, "Požadavek uživatele na aktualizaci souborů projektu WebMap v datech úlohy systémovými soubory modelu")

                        File.Copy(souborwm3src, projektulohy, True)
                        log("", True, False, "aktualizace souboru " & fsouborwm3)

                        File.Copy(Replace(souborwm3src, ".wm3", ".cf3", , , CompareMethod.Text), Replace(projektulohy, ".wm3", ".cf3", , , CompareMethod.Text), True)
                        log("", True, False, "aktualizace souboru " & Replace(fsouborwm3, ".wm3", ".cf3"))

                        webmapMezeMap(projektulohy, webmapdatakonec)
                        log("", True, False, "nastavení vymezení zájmové oblasti podle původního projektu úlohy: " & Replace(Replace(webmapdatakonec, "wm  [", ""), "]", ""))

                        log("", True, False, "Aktualizace souborů projektu WebMap v datech úlohy dokončena.")

                        dokonceno = False

                        ' Enables the copy-back check after the program returns.
                        webmapprocess = True

                    End If

                End If

                ' Launch happens only after all project file preparation, and the result files are
                ' inspected right after this call returns.
                spustitAplikaci(program, parametry, True, True, True)

                ' In check mode, only the data check log is handled, not the error or message
                ' files.
                If InStr(editor, "vhbeditor.exe", CompareMethod.Text) > 0 And InStr(editor, "mode=check", CompareMethod.Text) > 0 Then

                    Dim chk = adresarexe & "\kontrola.log"
                    If File.Exists(chk) Then
                        fileView("Protokol o kontrole dat", souborchk, True, FrmMain)
                    Else
                        zprava(FrmMain.Text, "Soubor výsledků kontroly nebylo možné zapsat !", False, False, "CRITICAL")
                    End If

                Else

                    'vyhodnocení exit statusu a zpracování souboru .errs
                    If File.Exists(souborerr) Then
                        Dim errchain = File.ReadAllText(souborerr)
                        If InStr(errchain, vbNewLine) Then
                            ' The first line of the error file is dropped and the rest is
                            ' appended. Example: "E1" + newline + "bad row" becomes newline,
                            ' newline, "bad row". A single-line file adds nothing.
                            errchain = vbNewLine & Mid(errchain, InStr(errchain, vbNewLine))
                        Else
                            errchain = ""
                        End If

                        zprava(FrmMain.Text, "Zpracování skončilo chybou." & errchain, False, False, "CRITICAL")
                        ' Result files are deleted once reported, so a later run does not show
                        ' them again.
                        File.Delete(souborerr)

                    ElseIf File.Exists(soubormsg) Then
                        zprava(FrmMain.Text, "Zpracování proběhlo s varovnými zprávami.", False, False, "EXCLAMATION")
                        File.Delete(soubormsg)


                    ElseIf InStr(editor, "webmap.exe", CompareMethod.Text) = 1 AndAlso webmapprocess = True AndAlso DateTime.Compare(File.GetLastWriteTime(souborwm3src).AddSeconds(2), File.GetLastWriteTime(projektulohy)) < 0 Then 'kopírování proj. úlohy do proj. webmapu

                        ' Copy-back happens only when the task project ended up more than 2
                        ' seconds newer than the system copy, meaning the program saved it. The
                        ' .cf3 is copied before the .wm3.
                        File.Copy(Replace(projektulohy, ".wm3", ".cf3", , , CompareMethod.Text), Replace(souborwm3src, ".wm3", ".cf3", , , CompareMethod.Text), True)
                        File.Copy(projektulohy, souborwm3src, True)

                        'zopakování pro ICC7
                        Dim wmmeze
                        ' Bounds are the union over all projektwebmap columns: the smallest rows
                        ' 2/3 and the largest rows 4/5. Example: X 10/30 and 5/25 give X 5/30.
                        ' Each Double starts at 0, which equals Nothing, so the first column sets
                        ' every bound.
                        If UBound(projektwebmap, 2) > -1 Then

                            Dim maxx As Double
                            Dim maxy As Double
                            Dim miny As Double
                            Dim minx As Double

                            For j = 0 To UBound(projektwebmap, 2)

                                If minx = Nothing OrElse CDbl(projektwebmap(2, j)) < minx Then
                                    minx = projektwebmap(2, j)
                                End If
                                If miny = Nothing OrElse CDbl(projektwebmap(3, j)) < miny Then
                                    miny = projektwebmap(3, j)
                                End If
                                If maxx = Nothing OrElse CDbl(projektwebmap(4, j)) > maxx Then
                                    maxx = projektwebmap(4, j)
                                End If
                                If maxy = Nothing OrElse CDbl(projektwebmap(5, j)) > maxy Then
                                    maxy = projektwebmap(5, j)
                                End If

                            Next

                            wmmeze = "wm [X: " & minx & "/" & maxx & ", Y: " & miny & "/" & maxy & "]"
                        Else
                            ' With no projektwebmap entries, an empty bound string is passed to
                            ' webmapMezeMap.
                            wmmeze = ""
                        End If


                        webmapMezeMap(souborwm3src, wmmeze)

                        zprava(FrmMain.Text, "Systémový projekt WebMap byl upraven, zároveň byl upraven také projekt v aktuální úloze." & vbNewLine & vbNewLine & "Poslední změna systémového souboru projektu: " & File.GetLastWriteTime(souborwm3src).ToString _
                               & vbNewLine & "Poslední změna souboru projektu aktuální úlohy: " & File.GetLastWriteTime(Replace(parametry, Chr(34), "")).ToString, False, False, "OK")

                    Else
                        'oznámení o dokončení
                        If zpravakonec <> "" Then zprava(FrmMain.Text, zpravakonec, False, False, "OK")
                    End If

                End If

            End If

        Else
            zprava(FrmMain.Text, "Editor/aplikaci nelze spustit!" & vbNewLine & "Pro daný stav řešení úlohy není definován žádný editor/aplikace.", False, False, "CRITICAL")
        End If

        ' Brings the selected variant back into view and returns focus to the list after the
        ' launched program finishes.
        If FrmMain.LstVarianta.SelectedItems.Count > 0 Then
            FrmMain.LstVarianta.SelectedItems.Item(0).EnsureVisible()
            FrmMain.LstVarianta.Focus()
        End If

        Exit Sub


Error_Renamed:

        ' The failure entry is written only if a logged copy sequence had started and not
        ' finished.
        If dokonceno = True Then log("", True, False, "Zpracování skončilo chybou.")

        zprava(FrmMain.Text, "Chyba při pokusu o spuštění editoru " & program & " !", False, False, "CRITICAL")


    End Sub

End Module
