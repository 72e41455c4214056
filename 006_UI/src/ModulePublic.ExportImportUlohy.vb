' Runs one of nine task operations chosen by typ: import (IMP), update import (IMPUPD), export
' (EXP), update export (EXPUPD), copy (COPY), e-mail (MAIL), build change (SESTAV), structure
' check (CHECK) and standardization (STD). Every mode passes through the same stages in order.
' Dialogs fix a source and a target folder, and files are copied or attached. The target log is
' written and table headers are compared with the data model. Info, mail, shared-folder and zip
' steps follow. Cancels jump to konec and errors to err_; both remove temporary zip folders and
' reset the cursor and progress bar.
Imports System.IO
Imports System.IO.Compression
Imports DLLTOOLS

Partial Module ModulePublic


    Public Sub ulohaExpImpCopy(typ)
        ' From here on, every runtime error jumps to err_, which shows chyba or a generic message.
        ' Examples are File.Copy meeting an existing file or a missing array element. Explicit
        ' failures set chyba first and then jump there too.
        On Error GoTo err_

        ' The wait cursor is set back to the default at both konec and err_.
        FrmMain.Cursor = Cursors.WaitCursor

        ' Created for every mode but used only by MAIL. MAIL adds attachments in the copy loop and
        ' sends them at the end.
        Dim mail As New mapiMail
        Dim parSubject As Object = ""
        Dim parBody As Object = ""
        ' exportzip and importzip record that a zip was chosen. They rescale copy-phase progress
        ' and tell konec and err_ to delete the temporary folders under adresartmp.
        Dim exportzip As Object = False
        Dim importzip As Object = False
        ' starttime is not declared in this method. It is set here and passed to every progress
        ' update and to unZip and doZip, so elapsed time counts from the start of this call.
        starttime = Now
        ' Fixed once at the start. It is later written as the creation time in the log and as
        ' DATUM in the update info file, so all of them show the same moment.
        Dim finaltime As Object = Now
        ' Progress percentage carried between phases. Copying fills up to 100, or up to 25 for
        ' COPY and EXPUPD. The table check fills 25 to 85, then fixed steps of 87, 90 and 100
        ' follow.
        Dim timepp As Object = 1
        ' Message that err_ shows, replaced there by a generic text when empty. It also briefly
        ' holds the doZip result.
        Dim chyba As Object = ""
        ' Set by any warning in the table phase. It turns the final icon into EXCLAMATION and
        ' appends a note pointing to the log.
        Dim varovani As Object = False
        Dim volanifunkce As Object
        Dim zdrojslozka As Object
        Dim ulohanazev As Object
        Dim ulozisteorigin As Object
        Dim ulozistetarget As Object
        Dim ulohaname As Object
        Dim adrfiletarget As Object
        Dim mapa As Object
        Dim temp As Object
        Dim ss As Object
        Dim t As Object
        Dim i As Object
        Dim filescmp As Object
        Dim fajl As Object
        Dim jjtab As Object
        Dim jjsloupec As Object
        Dim jjodst As Object
        Dim ulohasoubory_i As Object
        Dim ikon As Object
        Dim oprava As Object

        ' Resets the progress bar (timepp is 1) before any dialog appears.
        ClassProgress.zpracProgress("1/1", timepp, "", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, (FrmMain.Text))

        ' Folder dialogs open at the root of the drive that holds adresarexe.
        FrmMain.FolderBrowserDialog.SelectedPath = System.IO.Directory.GetDirectoryRoot(adresarexe)

        'úloha IMPORT / IMPORT_UPDATE
        If typ = "IMP" Or typ = "IMPUPD" Then

            volanifunkce = "import úlohy"
            ' Import needs a selected entry in LstUloziste, because its text becomes the folder
            ' the task is imported into.
            If FrmMain.LstUloziste.SelectedItems.Count = 0 Then
                FrmMsgBox.zprava((FrmMain.Text), "Není vybrána složka úloh, do níž má být úloha importována!", False, False, "EXCLAMATION", "", "", "")
                GoTo konec
            End If

            'kontrola nastavení stavu aktualizačních dat pro IMPORT_UDDATE a nastavení stavu úlohy pro IMPORT
            If typ = "IMPUPD" Then
                ' ulohy is indexed (field, row). A row whose field 1 equals the state in
                ' TxtUlohaStav.Tag must have "Y" in field 4, otherwise the update is refused and
                ' field 2 names the state. Rows for other states are not checked.
                For i = 0 To UBound(ulohy, 2)
                    If ulohy(1, i) = FrmMain.TxtUlohaStav.Tag And ulohy(4, i) <> "Y" Then
                        FrmMsgBox.zprava((FrmMain.Text), "Pro stav řešení úlohy """ & ulohy(2, i) & """ není aktualizace/doplnění dat úlohy povoleno!", False, False, "CRITICAL", "", "", "")
                        GoTo konec
                    End If
                Next
            End If

            If typ = "IMP" Then
                ' Called only for a plain import, before the source format is chosen.
                ulohaAktivace("D", False)
            End If

            'výběr původu importovaných dat (složka / zip)
            Dim odp As Object = FrmMsgBox.zpravaInputList((FrmMain.Text), "Zvolte formát importovaných dat." & vbCrLf & "Data mohou být importována ze složky nebo z komprimovaného souboru zip." & vbCrLf & vbCrLf & "Import bude proveden z:", "Složka;Soubor zip", False, True, "INPUT", "", "", "", 0)
            ' The list dialog answers with "YES" followed by the chosen item, e.g. "YESSoubor zip"
            ' selects the zip branch. Any other answer cancels.
            If Mid(odp, 1, 3) = "YES" Then
                If Mid(odp, 4) = "Složka" Then
                    FrmMain.FolderBrowserDialog.ShowNewFolderButton = False
                    FrmMain.FolderBrowserDialog.Description = "Importovaná úloha (složka):"
                    Dim odpoved As Object = FrmMain.FolderBrowserDialog.ShowDialog
                    If odpoved <> MsgBoxResult.Ok Then GoTo konec
                    zdrojslozka = FrmMain.FolderBrowserDialog.SelectedPath
                Else
                    importzip = True
                    FrmMain.OpenFileDialog.DefaultExt = "zip"
                    FrmMain.OpenFileDialog.Filter = "soubory zip|*.zip"
                    FrmMain.OpenFileDialog.FileName = ""
                    Dim odpoved As Object = FrmMain.OpenFileDialog.ShowDialog
                    If odpoved <> MsgBoxResult.Ok Then GoTo konec
                    ' The zip is extracted into ~impzip under adresartmp, with progress running up
                    ' to 65. The returned folder becomes the import source and is deleted by konec
                    ' or err_. A result of "ERR" is treated as a failure.
                    zdrojslozka = unZip(FrmMain.OpenFileDialog.FileName, adresartmp & "\~impzip", timepp, 65, starttime, volanifunkce)
                    If zdrojslozka = "ERR" Then
                        chyba = "Chyba při pokusu o načtení souboru ZIP:" & vbCrLf & FrmMain.OpenFileDialog.FileName
                        GoTo err_
                    End If
                End If
            Else
                GoTo konec
            End If

            'kontrola data
            If typ = "IMP" And Not File.Exists(zdrojslozka & "\" & fsouborinfo) Then
                ' A plain import requires fsouborinfo at the top of the source folder. An update
                ' import requires fsouborinfoupd there instead.
                FrmMsgBox.zprava((FrmMain.Text), "Zadaná složka úlohy pro import" & vbCrLf & """" & zdrojslozka & """" & vbCrLf & "neobsahuje platnou úlohu.", False, False, "CRITICAL", "", "", "")
                GoTo konec
            End If
            If typ = "IMPUPD" And Not File.Exists(zdrojslozka & "\" & fsouborinfoupd) Then
                FrmMsgBox.zprava((FrmMain.Text), "Zadaná složka úlohy pro import" & vbCrLf & """" & zdrojslozka & """" & vbCrLf & "neobsahuje platná data pro aktualizaci/doplnění úlohy.", False, False, "CRITICAL", "", "", "")
                GoTo konec
            End If

            'název importované úlohy
            ulohanazev = Dir(zdrojslozka, FileAttribute.Directory)
            'adresář importované úlohy
            ulozisteorigin = zdrojslozka
            ' The imported task's default name is the last folder name of the source path,
            ' obtained with Dir and FileAttribute.Directory. The target is the selected folder of
            ' tasks.
            ulozistetarget = FrmMain.LstUloziste.SelectedItems.Item(0).Text

            'nazev importovane slozky ulohy
            If typ = "IMP" Then
                ' The name dialog answers with "YES" plus the entered text, so "YESUloha2" imports
                ' the task as "Uloha2". The offered default is the source folder name.
                odp = FrmMsgBox.zpravaInput("Import úlohy", "Importovat úlohu """ & ulohanazev & """ jako:", ulohanazev, False, True, "INPUT", "", "", "")
                If Mid(odp, 1, 3) = "YES" Then
                    ulohaname = Mid(odp, 4)
                Else
                    GoTo konec
                End If
            ElseIf typ = "IMPUPD" Then
                ' An update import writes into the task currently selected in LstVarianta instead
                ' of creating a new folder.
                ulohaname = FrmMain.LstVarianta.SelectedItems.Item(0).Text
            End If

            'cil umisteni importovane ulohy
            adrfiletarget = Path.Combine(ulozistetarget, ulohaname)

        ElseIf typ = "EXP" Or typ = "EXPUPD" Then
            'úloha EXPORT / EXPORT_UPDATE

            volanifunkce = "export úlohy"
            If FrmMain.LstVarianta.SelectedItems.Count = 0 Then
                FrmMsgBox.zprava((FrmMain.Text), "Není vybrána úloha pro export!", False, False, "EXCLAMATION", "", "", "")
                GoTo konec
            End If

            'název exportované úlohy a úložiště
            ulohanazev = FrmMain.LstVarianta.SelectedItems.Item(0).Text
            ulozisteorigin = FrmMain.LstUloziste.SelectedItems.Item(0).Text

            'nazev exportovane slozky ulohy
            Dim odp As Object = FrmMsgBox.zpravaInput("Export úlohy", "Exportovat úlohu """ & ulohanazev & """ jako:", ulohanazev, False, True, "INPUT", "", "", "")
            ' Export first asks for the name of the exported folder, defaulting to the task name,
            ' in the same "YES" plus text form.
            If Mid(odp, 1, 3) = "YES" Then
                ulohaname = Mid(odp, 4)
            Else
                GoTo konec
            End If

            'výběr formátu exportu (složka, zip)
            Dim odp2 As Object = FrmMsgBox.zpravaInputList((FrmMain.Text), "Zvolte formát exportu dat." & vbCrLf & "Data mohou být exportována do složky nebo do komprimovaného souboru zip." & vbCrLf & vbCrLf & "Export provést do:", "Složka;Soubor zip", False, True, "INPUT", "", "", "", 0)
            If Mid(odp2, 1, 3) = "YES" Then
                If Mid(odp2, 4) = "Složka" Then
                    FrmMain.FolderBrowserDialog.ShowNewFolderButton = True
                    FrmMain.FolderBrowserDialog.Description = "Cíl exportu (složka):"
                    Dim odpoved As Object = FrmMain.FolderBrowserDialog.ShowDialog
                    If odpoved <> MsgBoxResult.Ok Then GoTo konec
                    zdrojslozka = FrmMain.FolderBrowserDialog.SelectedPath
                    ulozistetarget = FrmMain.FolderBrowserDialog.SelectedPath
                Else
                    exportzip = True
                    FrmMain.SaveFileDialog.DefaultExt = "zip"
                    FrmMain.SaveFileDialog.Filter = "soubory zip|*.zip"
                    ' The suggested zip name is the export name, an underscore, today's date as
                    ' yyyyMMdd, and ".zip".
                    FrmMain.SaveFileDialog.FileName = ulohaname & "_" & Format(Now, "yyyyMMdd") & ".zip"
                    Dim odpoved As Object = FrmMain.SaveFileDialog.ShowDialog
                    If odpoved <> MsgBoxResult.Ok Then GoTo konec
                    ' For a zip export, the task is first copied into ~expzip under adresartmp.
                    ' doZip packs that copy into the chosen file, and konec deletes the temporary
                    ' folder.
                    ulozistetarget = adresartmp & "\~expzip"
                End If
            Else
                GoTo konec
            End If

            'odkazy na zdroj a cil exportu
            zdrojslozka = Path.Combine(ulozisteorigin, ulohanazev)
            ' Whatever format was picked, the source is the selected task inside the selected
            ' folder of tasks. The target is the export name inside the chosen folder or inside
            ' the temporary zip folder.
            adrfiletarget = Path.Combine(ulozistetarget, ulohaname)

        ElseIf typ = "COPY" Then
            'úloha KOPIE

            'kontrola zadání zdrojové úlohy a cíle kopie
            If FrmMain.LstVarianta.SelectedItems.Count = 0 Then
                FrmMsgBox.zprava((FrmMain.Text), "Není vybrána úloha, na jejímž základě by bylo možné novou úlohu vytvořit!", False, False, "EXCLAMATION", "", "", "")
                GoTo konec
            End If
            ' After ulohaKopieDialog returns, the name, folder of tasks and map are read from
            ' FrmKopieUlohy. An empty name or folder is treated as a cancel.
            ulohaKopieDialog("COPY")
            ulohanazev = FrmMain.LstVarianta.SelectedItems.Item(0).Text
            ulozisteorigin = FrmMain.LstUloziste.SelectedItems.Item(0).Text
            ulozistetarget = FrmKopieUlohy.CmbUloziste.Text
            ulohaname = FrmKopieUlohy.TextUloha.Text
            ' mapa is used only by COPY, for webmapMezeMap after the table phase.
            mapa = FrmKopieUlohy.CmbWebmap.Text
            If ulohaname = "" Or ulozistetarget = "" Then GoTo konec

            'odkazy na zdroj a cíl kopie
            zdrojslozka = Path.Combine(ulozisteorigin, ulohanazev)
            adrfiletarget = Path.Combine(ulozistetarget, ulohaname)

            volanifunkce = "kopie úlohy"

        ElseIf typ = "MAIL" Then
            'úloha MAIL

            volanifunkce = "odesílání e-mailem"
            If FrmMain.LstVarianta.SelectedItems.Count = 0 Then
                FrmMsgBox.zprava((FrmMain.Text), "Není vybrána úloha pro odeslání souborů e-mailem!", False, False, "EXCLAMATION", "", "", "")
                GoTo konec
            End If

            'odkazy na zdroj zabalení
            ulohanazev = FrmMain.LstVarianta.SelectedItems.Item(0).Text
            ulozisteorigin = FrmMain.LstUloziste.SelectedItems.Item(0).Text
            ' MAIL has no target folder; files are attached straight from the source.
            zdrojslozka = Path.Combine(ulozisteorigin, ulohanazev)

        ElseIf typ = "SESTAV" Then
            'úloha ZMĚNA SESTAVENÍ

            If FrmMain.LstVarianta.SelectedItems.Count = 0 Then
                FrmMsgBox.zprava((FrmMain.Text), "Není vybrána úloha pro změnu sestavení!", False, False, "EXCLAMATION", "", "", "")
                GoTo konec
            End If
            Dim odp As Object
            ' zmenydat(0) is shown as the build being changed from and uimode as the new one. Two
            ' answers are needed: "CANCEL" to the question or "NO" to the explicit confirmation
            ' stops the change.
            odp = FrmMsgBox.zprava((FrmMain.Text), "Opravdu chcete změnit typ úlohy/sestavení z " & zmenydat(0) & " na " & uimode & " ?" & vbCrLf & "Pozor: Struktura dat úlohy nebo datový obsah nemusí splňovat podmínky nového sestavení!" & vbCrLf & vbCrLf & "Jestliže se pro převod rozhodnete, aplikace provede doplnění případných chybějících datových souborů prázdnými tabulkami," & vbCrLf & "doplní případné chybějící sloupce do struktury existujících tabulkek a odstraní případné nedefinované sloupce (včetně dat)" & vbCrLf & "a zároveň změní stav řešení úlohy na novou úlohu." & vbCrLf & "Stávající výstupní data nebudou při převodu odstraněna.", False, True, "QUESTION", "", "", "")
            If odp = "CANCEL" Then GoTo konec
            odp = FrmMsgBox.zprava((FrmMain.Text), "Potvrzení změny typu úlohy/sestavení z " & zmenydat(0) & " na " & uimode & "." & vbCrLf & vbCrLf & "Ano, opravdu chci provést změnu typu úlohy/sestavení.", True, False, "EXCLAMATION", "", "", "")
            If odp = "NO" Then GoTo konec

            ' SESTAV, CHECK and STD work in place. The selected task is the target and no source
            ' folder is used.
            ulohaname = FrmMain.LstVarianta.SelectedItems.Item(0).Text
            ulozistetarget = FrmMain.LstUloziste.SelectedItems.Item(0).Text
            adrfiletarget = Path.Combine(ulozistetarget, ulohaname)

        ElseIf typ = "CHECK" Then
            'úloha KONTROLA

            If FrmMain.LstVarianta.SelectedItems.Count = 0 Then
                FrmMsgBox.zprava((FrmMain.Text), "Není vybrána úloha pro kontrolu struktury tabulek!", False, False, "EXCLAMATION", "", "", "")
                GoTo konec
            End If

            'cil kontroly
            ulohaname = FrmMain.LstVarianta.SelectedItems.Item(0).Text
            ulozistetarget = FrmMain.LstUloziste.SelectedItems.Item(0).Text
            adrfiletarget = Path.Combine(ulozistetarget, ulohaname)

        ElseIf typ = "STD" Then
            'úloha STANDARDIZACE

            If FrmMain.LstVarianta.SelectedItems.Count = 0 Then
                FrmMsgBox.zprava((FrmMain.Text), "Není vybrána úloha pro standardizaci struktury tabulek!", False, False, "EXCLAMATION", "", "", "")
                GoTo konec
            End If
            Dim odp As Object
            ' STD asks twice like SESTAV. Unlike SESTAV, it does not rewrite the info file
            ' afterwards, so the task state is kept.
            odp = FrmMsgBox.zprava((FrmMain.Text), "Opravdu chcete provést standardizaci tabulek úlohy?" & vbCrLf & "Pozor: Struktura dat úlohy nebo datový obsah mohou být změněny!" & vbCrLf & vbCrLf & "Jestliže se pro standardizaci rozhodnete, aplikace provede doplnění případných chybějících datových souborů prázdnými tabulkami," & vbCrLf & "doplní případné chybějící sloupce do struktury existujících tabulkek a odstraní případné nedefinované sloupce (včetně dat)." & vbCrLf & "Stávající výstupní data nebudou při převodu odstraněna ani nebude změněn údaj o stavu řešení úlohy.", False, True, "QUESTION", "", "", "")
            If odp = "CANCEL" Then GoTo konec
            odp = FrmMsgBox.zprava((FrmMain.Text), "Potvrzení provedení standardizace tabulek." & vbCrLf & vbCrLf & "Ano, opravdu chci provést standardizaci struktury tabulek vybrané úlohy.", True, False, "EXCLAMATION", "", "", "")
            If odp = "NO" Then GoTo konec

            'cil kontroly
            ulohaname = FrmMain.LstVarianta.SelectedItems.Item(0).Text
            ulozistetarget = FrmMain.LstUloziste.SelectedItems.Item(0).Text
            adrfiletarget = Path.Combine(ulozistetarget, ulohaname)

        Else
            Exit Sub
        End If

        'kontrola existence adr souborů
        If Not Directory.Exists(zdrojslozka) And typ <> "SESTAV" And typ <> "CHECK" And typ <> "STD" Then
            ' The source must exist except for SESTAV, CHECK and STD, which have none. For EXP,
            ' IMP, COPY and EXPUPD the target must not exist yet, so these modes never write into
            ' an existing folder.
            FrmMsgBox.zprava((FrmMain.Text), "Zdrojová složka dat" & vbCrLf & """" & zdrojslozka & """" & vbCrLf & "nebyla nalezena. ", False, False, "CRITICAL", "", "", "")
            GoTo konec
        ElseIf Directory.Exists(adrfiletarget) And (typ = "EXP" Or typ = "IMP" Or typ = "COPY" Or typ = "EXPUPD") Then
            FrmMsgBox.zprava((FrmMain.Text), "Cílová složka úlohy" & vbCrLf & """" & adrfiletarget & """" & vbCrLf & "již existuje. " & vbCrLf & vbCrLf & "Zvolte jiné umístění nebo jiné označení úlohy.", False, False, "EXCKLAMATION", "", "", "")
            GoTo konec
        Else
            If typ <> "MAIL" And typ <> "SESTAV" And typ <> "CHECK" And typ <> "STD" Then
                ' The target is created for every mode except MAIL, SESTAV, CHECK and STD. For
                ' IMPUPD the folder already exists and CreateDirectory leaves it as it is.
                Directory.CreateDirectory(adrfiletarget)
            End If
        End If

        'kontrola aktualizačních dat a nastavení lokální proměnné pro aktualizaci dat
        If typ = "IMPUPD" Then
            If Not Directory.Exists(adrfiletarget) Then
                FrmMsgBox.zprava((FrmMain.Text), "Cílová složka úlohy" & vbCrLf & """" & adrfiletarget & """" & vbCrLf & "nebyla nalezena. ", False, False, "CRITICAL", "", "", "")
                GoTo konec
            End If

            Dim text As Object


            'kontrola stavu aktualiuačních dat
            FileOpen(1, zdrojslozka & "\" & fsouborinfoupd, OpenMode.Input)
            ' The update info file holds lines "KEY#VALUE". A SESTAVENI key must match the running
            ' build, and any STAV key requires the target task state zmenydat(11) to be NOVAULOHA,
            ' the state written by COPY and SESTAV. File number 1 is closed before every early
            ' exit.
            Do While Not EOF(1)
                ' Every line must contain "#". And does not short-circuit, so text(1) is read for
                ' each line, and a line without "#" raises an error that ends in err_. Only the
                ' part between the first and second "#" is used as the value.
                text = Split(LineInput(1), "#")
                If text(0) = "SESTAVENI" And text(1) <> uimode Then
                    FrmMsgBox.zprava((FrmMain.Text), "Aktualizaci/doplnění dat nelze provést, protože aktualizační data nejsou určena pro aktuální sestavení aplikace." & vbCrLf & "Aktuální sestavení aplikace: " & uimode & vbCrLf & "Aktualizační data: " & text(1), False, False, "CRITICAL", "", "", "")
                    FileClose(1)
                    GoTo konec
                End If
                If text(0) = "STAV" And zmenydat(11) <> "NOVAULOHA" Then
                    FrmMsgBox.zprava((FrmMain.Text), "Aktualizaci/doplnění dat lze provést pouze do úlohy neobsahující výstupní data." & vbCrLf & vbCrLf & "Vytvořte kopii vybrané úlohy a aktualizaci/doplnění dat proveďte do této kopie.", False, False, "EXCLAMATION", "", "", "")
                    FileClose(1)
                    GoTo konec
                End If
                If text(0) = "TEXT1" Or text(0) = "NAZ_ULOHA" Then
                    If Mid(text(1), 1, 1) = "@" Then
                        ' TEXT1 to TEXT6, or their alternative keys, map to zmenydat(4) to
                        ' zmenydat(9). A value starting with "@" replaces the field; one starting
                        ' with "+" appends after " + ". For example, field "Povodi" and line
                        ' "TEXT1#+Doplneni" give "Povodi + Doplneni". "+" alone, or any other
                        ' first character, changes nothing.
                        zmenydat(4) = Mid(text(1), 2)
                    ElseIf Mid(text(1), 1, 1) = "+" And Mid(text(1), 2) <> "" Then
                        zmenydat(4) = zmenydat(4) & " + " & Mid(text(1), 2)
                    End If
                ElseIf text(0) = "TEXT2" Or text(0) = "OBLAST" Then
                    If Mid(text(1), 1, 1) = "@" Then
                        zmenydat(5) = Mid(text(1), 2)
                    ElseIf Mid(text(1), 1, 1) = "+" And Mid(text(1), 2) <> "" Then
                        zmenydat(5) = zmenydat(5) & " + " & Mid(text(1), 2)
                    End If
                ElseIf text(0) = "TEXT3" Or text(0) = "HYDROL" Then
                    If Mid(text(1), 1, 1) = "@" Then
                        zmenydat(6) = Mid(text(1), 2)
                    ElseIf Mid(text(1), 1, 1) = "+" And Mid(text(1), 2) <> "" Then
                        zmenydat(6) = zmenydat(6) & " + " & Mid(text(1), 2)
                    End If
                ElseIf text(0) = "TEXT4" Or text(0) = "POZ" Then
                    If Mid(text(1), 1, 1) = "@" Then
                        zmenydat(7) = Mid(text(1), 2)
                    ElseIf Mid(text(1), 1, 1) = "+" And Mid(text(1), 2) <> "" Then
                        zmenydat(7) = zmenydat(7) & " + " & Mid(text(1), 2)
                    End If
                ElseIf text(0) = "TEXT5" Or text(0) = "PARM" Then
                    If Mid(text(1), 1, 1) = "@" Then
                        zmenydat(8) = Mid(text(1), 2)
                    ElseIf Mid(text(1), 1, 1) = "+" And Mid(text(1), 2) <> "" Then
                        zmenydat(8) = zmenydat(8) & " + " & Mid(text(1), 2)
                    End If
                ElseIf text(0) = "TEXT6" Or text(0) = "POPIS" Then
                    If Mid(text(1), 1, 1) = "@" Then
                        zmenydat(9) = Mid(text(1), 2)
                    ElseIf Mid(text(1), 1, 1) = "+" And Mid(text(1), 2) <> "" Then
                        ' The description field appends after "~+ " instead, using the "~" that
                        ' the update export writes in place of line breaks.
                        zmenydat(9) = zmenydat(9) & "~+ " & Mid(text(1), 2)
                    End If
                End If
            Loop
            FileClose(1)
        ElseIf typ = "EXPUPD" Then
            'doplníní dat pouze pro aktualizaci dat
            FrmFiles.LblText.Visible = True
            ' The update export shows the six text fields in LstBoxText together with the file
            ' list. FrmFiles.Tag reads "CANCEL" when the dialog is aborted.
            FrmFiles.LstBoxText.Visible = True
            FrmFiles.LstBoxText.Items.Clear()
            For i = 4 To 9
                ' i runs over zmenydat(4) to zmenydat(9), so the keys are TEXT1 to TEXT6. A
                ' uilabels row with uimode in field 1 and the key in field 2 adds its caption,
                ' giving items like "TEXT1 [caption] +value".
                ss = "TEXT" & i - 3
                For t = 0 To UBound(uilabels, 2)
                    If uilabels(1, t) = uimode And uilabels(2, t) = ss Then
                        ss = ss & " [" & uilabels(3, t) & "]"
                        Exit For
                    End If
                Next
                temp = zmenydat(i)
                ' "#" becomes a space and line breaks become "~", so each value stays a single
                ' KEY#VALUE line in the update info file.
                temp = Replace(temp, "#", " ")
                temp = Replace(temp, vbCrLf, "~")
                temp = Replace(temp, vbLf, "~")
                ' Because of this "+", importing the set appends each non-empty value to the
                ' target's field. An empty value leaves "+" alone, which the import ignores.
                ss = ss & " +" & temp
                FrmFiles.LstBoxText.Items.Add(ss)
            Next
            ' ChkLstBoxFiles.Tag carries the source folder to FrmFiles.
            FrmFiles.ChkLstBoxFiles.Tag = zdrojslozka
            FrmFiles.ChkLstBoxFiles.Items.Clear()
            Dim list As Object = Directory.GetFiles(zdrojslozka, "*.*", SearchOption.AllDirectories)
            For i = 0 To UBound(list)
                ' Only file names are listed, without subfolders. The log, info, update info and
                ' xls files are left out; the update set receives its own log and update info file
                ' later.
                If LCase(Dir(list(i))) <> LCase(fsouborlog) And LCase(Dir(list(i))) <> LCase(fsouborinfoupd) And LCase(Dir(list(i))) <> LCase(fsouborinfo) And LCase(Dir(list(i))) <> LCase(fsouborxls) Then
                    FrmFiles.ChkLstBoxFiles.Items.Add(Dir(list(i)))
                End If
            Next
            FrmFiles.ShowDialog()
            If FrmFiles.Tag = "CANCEL" Then GoTo konec
        ElseIf typ = "COPY" Then 'Do úlohy kopie se zkopírují všechny soubory
        ElseIf typ = "MAIL" Then
            'příprava pro komprimaci pro odeslání
            FrmFiles.LblText.Visible = False
            FrmFiles.LstBoxText.Visible = False
            FrmFiles.ChkLstBoxFiles.Tag = zdrojslozka
            FrmFiles.ChkLstBoxFiles.Items.Clear()
            Dim list As Object = Directory.GetFiles(zdrojslozka, "*.*", SearchOption.AllDirectories)
            For i = 0 To UBound(list)
                If LCase(Dir(list(i))) <> LCase(fsouborxls) Then
                    ' For mail, the xls file is never offered. The log and info files start ticked
                    ' and all others start unticked.
                    If LCase(Dir(list(i))) = LCase(fsouborlog) Or LCase(Dir(list(i))) = LCase(fsouborinfo) Then
                        FrmFiles.ChkLstBoxFiles.Items.Add(Dir(list(i)), True)
                    Else
                        FrmFiles.ChkLstBoxFiles.Items.Add(Dir(list(i)), False)
                    End If
                End If
            Next
            FrmFiles.ShowDialog()
            If FrmFiles.Tag = "CANCEL" Then GoTo konec

            ' The subject is uimode plus the task name. The body lists the non-empty fields
            ' zmenydat(0) to zmenydat(9), each after "# ", and the copy loop later appends the
            ' attached file names.
            parSubject = uimode & " - úloha: " & ulohanazev
            parBody = ""

            parBody = parBody & vbCrLf & "--------------------------------------------------------------------------------------"
            parBody = parBody & vbCrLf & "Informace pro příjemce zprávy: "
            parBody = parBody & vbCrLf & vbCrLf & "Úloha """ & ulohanazev & """:"

            For i = 0 To UBound(zmenydat)
                ' Only indexes 0 to 9 go into the mail, even if zmenydat is longer.
                If zmenydat(i) <> "" And i <= 9 Then
                    parBody = parBody & vbCrLf & "# " & zmenydat(i)
                End If
            Next

            parBody = parBody & vbCrLf & vbCrLf & "Odesílaná data (soubory): "

        ElseIf typ = "SESTAV" Then

        ElseIf typ = "CHECK" Then

        ElseIf typ = "STD" Then

        End If

        FrmMain.Refresh()
        Dim textinfologu As Object = ""
        Dim velikostsouboru As Object = -1

        'kopírování do cíle

        If typ <> "SESTAV" And typ <> "CHECK" And typ <> "STD" Then

            Dim soubory As Object = Directory.GetFiles(zdrojslozka, "*.*", SearchOption.AllDirectories)
            velikostsouboru = 0
            For i = 0 To UBound(soubory)
                ' The source prefix is replaced once, case-insensitively, by the target. Source
                ' "D:\U\A", target "D:\U\B" and file "D:\U\A\sub\x.csv" give "D:\U\B\sub\x.csv".
                filescmp = Replace(soubory(i), zdrojslozka, adrfiletarget, 1, 1, vbTextCompare)
                Dim info As New FileInfo(soubory(i))
                ' Running total of source bytes, shown in LblUkN during copying. It also turns the
                ' -1 marker into 0, so the final size is recomputed later.
                velikostsouboru = velikostsouboru + info.Length
                FrmMain.LblUkN.Text = ClassProgress.formatovatVelikost(velikostsouboru)

                ' IMPUPD never overwrites the log, info or update info file at the top level of
                ' the target; those are kept and updated below. Both paths are compared with "\"
                ' separators, as GetFiles gives "/" under Mono.
                If typ = "IMPUPD" And _
                (LCase(Replace(filescmp, "/", "\")) = LCase(Replace(adrfiletarget & "\" & fsouborlog, "/", "\")) Or _
                LCase(Replace(filescmp, "/", "\")) = LCase(Replace(adrfiletarget & "\" & fsouborinfoupd, "/", "\")) Or _
                LCase(Replace(filescmp, "/", "\")) = LCase(Replace(adrfiletarget & "\" & fsouborinfo, "/", "\"))) Then
                Else
                    If typ = "EXPUPD" Or typ = "MAIL" Then
                        Dim ok As Object = False
                        For ss = 0 To FrmFiles.ChkLstBoxFiles.CheckedItems.Count - 1
                            ' Files are matched by name only, so ticking one name selects every
                            ' file with that name in any subfolder.
                            If LCase(FrmFiles.ChkLstBoxFiles.CheckedItems(ss)) = LCase(Dir(soubory(i))) Then
                                ok = True
                                Exit For
                            End If
                        Next
                        If ok = False Then GoTo dalsisoubor
                    End If

                    If typ = "IMPUPD" And File.Exists(filescmp) Then
                        ' File.Copy does not overwrite, so an existing target file is deleted
                        ' first. Without this step the copy would raise an error and end in err_.
                        File.Delete(filescmp)
                    End If
                    If typ = "MAIL" Then
                        mail.addAttachment(soubory(i))
                        ' Each attached file name is appended to the mail body under the heading
                        ' for sent files.
                        parBody = parBody & vbCrLf & "# " & Dir(soubory(i))
                    Else
                        ' A file of a subfolder goes into the same subfolder of the target.
                        Directory.CreateDirectory(Path.GetDirectoryName(filescmp))
                        File.Copy(soubory(i), filescmp)
                    End If
                    If typ = "IMPUPD" Then
                        ' The collected list of updated files is written into the log after
                        ' copying.
                        textinfologu = textinfologu & vbCrLf & "aktualizován obsah souboru: " & soubory(i)
                    End If
                End If
' Also reached for skipped files, so progress still advances once per source file.
dalsisoubor:
                'odhad procentuálního čísela pro fázi kopírování
                If typ = "COPY" Or typ = "EXPUPD" Then
                    ' For COPY and EXPUPD, copy progress runs from 5 to 25, leaving room for the
                    ' table phase; otherwise it runs from 5 to 100. With 4 files, the second gives
                    ' 5 + 2/4*20 = 15, or 5 + 2/4*95 = 52.5.
                    timepp = 5 + (i + 1) / (UBound(soubory) + 1) * 20
                Else
                    timepp = 5 + (i + 1) / (UBound(soubory) + 1) * 95
                End If
                If exportzip = True Then
                    ' A zip export squeezes copying into 0 to 35, and zipping later uses 90 to
                    ' 100. A zip import maps copying after extraction, which took up to 65: 52.5
                    ' becomes 52.5*0.35 + 65 = 83.375.
                    timepp = timepp * 0.35
                ElseIf importzip = True Then
                    timepp = (timepp * 0.35) + 65
                End If
                ClassProgress.zpracProgress("1/1", timepp, "kopírování souborů", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, volanifunkce)
            Next

        End If

        'zápis info do logu
        If typ = "IMPUPD" Then
            ' IMPUPD keeps the target's own log, which the copy loop never overwrites. It records
            ' the update source: the zip file name when a zip was used, otherwise the source
            ' folder.
            log(adrfiletarget & "\" & fsouborlog, True, True, "Aktualizace/doplnění dat úlohy.")
            If importzip = True Then
                log(adrfiletarget & "\" & fsouborlog, True, False, "Zdrojová data pro aktualizaci: " & FrmMain.OpenFileDialog.FileName)
            Else
                log(adrfiletarget & "\" & fsouborlog, True, False, "Zdrojová data pro aktualizaci: " & zdrojslozka)
            End If
            log(adrfiletarget & "\" & fsouborlog, True, False, "zahájení aktualizace")
            log(adrfiletarget & "\" & fsouborlog, True, False, "provedena aktualizace dat v souborech" & textinfologu)
        ElseIf typ = "EXPUPD" Then
            ' EXPUPD and COPY log the creation time and the name of the task selected in
            ' LstVarianta as the basis.
            log(adrfiletarget & "\" & fsouborlog, False, False, "Aktualizační datová sada")
            log(adrfiletarget & "\" & fsouborlog, False, False, "Nová úloha")
            log(adrfiletarget & "\" & fsouborlog, True, True, "Úloha vytvořena:  " & finaltime)
            log(adrfiletarget & "\" & fsouborlog, True, False, "Založeno na úloze: " & FrmMain.LstVarianta.SelectedItems.Item(0).Text)
            log(adrfiletarget & "\" & fsouborlog, True, False, "kopírování dat")
        ElseIf typ = "COPY" Then
            log(adrfiletarget & "\" & fsouborlog, False, False, "Nová úloha")
            log(adrfiletarget & "\" & fsouborlog, True, True, "Úloha vytvořena:  " & finaltime)
            log(adrfiletarget & "\" & fsouborlog, True, False, "Založeno na úloze: " & FrmMain.LstVarianta.SelectedItems.Item(0).Text)
            log(adrfiletarget & "\" & fsouborlog, True, False, "kopírování dat")
        ElseIf typ = "MAIL" Then

        ElseIf typ = "SESTAV" Then
            ' SESTAV, CHECK and STD log the request here. Each finding is logged later in the
            ' table phase.
            log(adrfiletarget & "\" & fsouborlog, True, True, "Požadavek uživatele na měnu typu úlohy/sestavení z " & zmenydat(0) & " na " & uimode)
            log(adrfiletarget & "\" & fsouborlog, True, False, "zahájení změny typu úlohy/sestavení")
        ElseIf typ = "CHECK" Then
            log(adrfiletarget & "\" & fsouborlog, True, True, "Požadavek uživatele na kontrolu struktury tabulek")
            log(adrfiletarget & "\" & fsouborlog, True, False, "zahájení kontroly struktury tabulek pro sestavení " & uimode)
        ElseIf typ = "STD" Then
            log(adrfiletarget & "\" & fsouborlog, True, True, "Požadavek uživatele na standardizaci struktury tabulek")
            log(adrfiletarget & "\" & fsouborlog, True, False, "zahájení kontroly struktury tabulek pro sestavení " & uimode)
        End If

        'kopírování / přidání / odebrání sloupců z tab obsah

        textinfologu = ""
        ' chyb counts missing or undefined columns and missing tables. chybkontroly counts the
        ' tables affected. Both feed the closing log line.
        Dim chyb As Object = 0
        Dim chybkontroly As Object = 0
        If typ = "COPY" Or typ = "EXPUPD" Or typ = "SESTAV" Or typ = "CHECK" Or typ = "STD" Then

            If typ = "COPY" Or typ = "EXPUPD" Then
                log(adrfiletarget & "\" & fsouborlog, True, False, "kontrola struktury tabulek a odstranění výstupních dat úlohy")
            ElseIf typ = "SESTAV" Or typ = "STD" Then
                log(adrfiletarget & "\" & fsouborlog, True, False, "kontrola a úprava struktury tabulek")
            Else
                log(adrfiletarget & "\" & fsouborlog, True, False, "kontrola struktury tabulek")
            End If

            ' Each entry of ulohasoubory is compared with its rows in ulohacopycompare. Field 1 is
            ' the table name, field 2 the file name and field 3 the model header separated by ";".
            ' Field 4 is passed on to the writer.
            For ulohasoubory_i = 0 To UBound(ulohasoubory, 2)
                'progress bar
                ClassProgress.zpracProgress("1/1", timepp, "kontrola tabulky " & ulohasoubory(1, ulohasoubory_i), FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, volanifunkce)

                'kontrola a změna načátaného obsahu souboru porovnáváním se vzorem CSV
                For i = 0 To UBound(ulohacopycompare, 2)
                    ' A compare row applies when its build in field 1 equals uimode, field 8 is
                    ' not "Y", its table name matches, and its marker list in field 3 contains no
                    ' "G".
                    If ulohacopycompare(1, i) = uimode And ulohacopycompare(8, i) <> "Y" And ulohacopycompare(2, i) = ulohasoubory(1, ulohasoubory_i) And InStr(ulohacopycompare(3, i), "G") = 0 Then
                        'načtení atributu souboru
                        Dim soubortabulky As Object = adrfiletarget & "\" & ulohasoubory(2, ulohasoubory_i)

                        If File.Exists(soubortabulky) Then

                            'načtení soubor obsah.txt obsahu / hlavičky / popisků obsahu
                            Dim sloupcesouboru As Object = Split(ClassIO.nacistHlavicku(soubortabulky), odd)
                            ' The file header is split by odd and the model header by ";". Markers
                            ' in ulohacopycompare field 3 line up with model columns by position,
                            ' so a marker index also indexes sloupcemodelu.
                            Dim sloupcemodelu As Object = Split(ulohasoubory(3, ulohasoubory_i), ";")
                            Dim znackysloupcu As Object = Split(ulohacopycompare(3, i), ";")
                            Dim ok As Object = True
                            'do obsahu tabulky doplnění sloupců z vzoru podle zadaných podmínek
                            For jjsloupec = 0 To UBound(znackysloupcu)
                                ' Columns marked "X" are not required in the file; being in the
                                ' model, they are not reported as undefined either. Model
                                ' "ID;NAZEV;VYSTUP" with file header "ID;STARY" and no "X" reports
                                ' NAZEV and VYSTUP as missing and STARY as undefined. chyb rises
                                ' by 3 and ok becomes False.
                                If znackysloupcu(jjsloupec) <> "X" Then
                                    Dim nalezen As Object = False
                                    For jjtab = 0 To UBound(sloupcesouboru)
                                        If sloupcesouboru(jjtab) = sloupcemodelu(jjsloupec) Then
                                            nalezen = True
                                            Exit For
                                        End If
                                    Next
                                    If nalezen = False Then
                                        log(adrfiletarget & "\" & fsouborlog, True, False, "! upozornění: tabulka: " & ulohasoubory(1, ulohasoubory_i) & ", chybějící sloupec k doplnění: " & sloupcemodelu(jjsloupec) & " !")
                                        ok = False
                                        chyb = chyb + 1
                                        varovani = True
                                    End If
                                End If
                            Next

                            'z obsahu tabulky odebrání sloupců podle zadaných podmínek
                            For jjtab = 0 To UBound(sloupcesouboru)
                                Dim nalezen As Object = False
                                For jjsloupec = 0 To UBound(sloupcemodelu)
                                    If sloupcesouboru(jjtab) = sloupcemodelu(jjsloupec) Then
                                        nalezen = True
                                        Exit For
                                    End If
                                Next
                                If nalezen = False Then
                                    log(adrfiletarget & "\" & fsouborlog, True, False, "! upozornění: tabulka: " & ulohasoubory(1, ulohasoubory_i) & ", nedefinovaný sloupec k odstranění: " & sloupcesouboru(jjtab) & " !")
                                    ok = False
                                    chyb = chyb + 1
                                    varovani = True
                                End If
                            Next

                            Dim odstchar As Object = ""
                            'aktualizace obsahu tabulky
                            If (typ = "COPY" Or typ = "EXPUPD") And InStr(ulohacopycompare(3, i), "O") > 0 Then
                                For jjodst = 0 To UBound(znackysloupcu)
                                    If znackysloupcu(jjodst) = "O" Or znackysloupcu(jjodst) = "X" Then
                                        If odstchar = "" Then
                                            odstchar = CStr(jjodst)
                                        Else
                                            odstchar = odstchar & ";" & CStr(jjodst)
                                        End If
                                    End If
                                Next
                            End If

                            ' The table is read and written back when its structure differs from
                            ' the model or columns are to be cleared. CHECK never writes; it only
                            ' reports.
                            If typ <> "CHECK" And (ok = False Or odstchar <> "") Then
                                'progress bar
                                ClassProgress.zpracProgress("1/1", timepp, "kontrola tabulky " & ulohasoubory(1, ulohasoubory_i), FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, volanifunkce)

                                ' The reader receives the model header. An empty result, with the
                                ' first dimension's UBound at -1, is logged as a read failure.
                                Dim datatabulky As Object = ClassIO.nacistSouborF(soubortabulky, ulohasoubory(3, ulohasoubory_i), "", odd, -1, "", odstchar, FrmMain.LblUkN)
                                If UBound(datatabulky, 1) = -1 Then
                                    log(adrfiletarget & "\" & fsouborlog, True, False, "! chyba při pokusu o načtení tabulky " & ulohasoubory(1, ulohasoubory_i) & " (soubor " & ulohasoubory(2, ulohasoubory_i) & "), obsah tabulky nebylo možné opravit !")
                                    varovani = True
                                End If

                                'progress bar
                                ClassProgress.zpracProgress("1/1", timepp, "zápis změn do tabulky " & ulohasoubory(1, ulohasoubory_i), FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, volanifunkce)

                                ' The file is written back with the model header, and a return of
                                ' -1 is logged as a save failure. Either failure sets varovani,
                                ' and the loop still goes on with the next table.
                                If ClassIO.zapsatSoubor(datatabulky, soubortabulky, False, odd, "ALL", ulohasoubory(3, ulohasoubory_i), ulohasoubory(4, ulohasoubory_i), FrmMain.LblUkN) = -1 Then
                                    log(adrfiletarget & "\" & fsouborlog, True, False, "! chyba při pokusu o uložení tabulky " & ulohasoubory(1, ulohasoubory_i) & " (soubor " & ulohasoubory(2, ulohasoubory_i) & "), opravy tabulky nebylo možné uložit !")
                                    varovani = True
                                End If
                                If ok = False Then
                                    log(adrfiletarget & "\" & fsouborlog, True, False, "! upozornění: struktura tabulky " & ulohasoubory(1, ulohasoubory_i) & " byla upravena podle definice datového modelu !")
                                    ' A rewritten table raises chybkontroly once, however many of
                                    ' its columns were wrong.
                                    chybkontroly = chybkontroly + 1
                                End If
                                If odstchar <> "" Then
                                    log(adrfiletarget & "\" & fsouborlog, True, False, "(i) výstupní data tabulky " & ulohasoubory(1, ulohasoubory_i) & " byla odstraněna")

                                End If

                            ElseIf (typ = "CHECK" Or typ = "STD") And ok = True Then
                                ' For CHECK and STD, a table matching the model gets an explicit
                                ' all-clear line; COPY, EXPUPD and SESTAV log nothing for it.
                                log(adrfiletarget & "\" & fsouborlog, True, False, "(i) struktura tabulky " & ulohasoubory(1, ulohasoubory_i) & " je v pořádku")
                            ElseIf typ = "CHECK" And ok = False Then
                                log(adrfiletarget & "\" & fsouborlog, True, False, "! upozornění: struktura tabulky " & ulohasoubory(1, ulohasoubory_i) & " neodpovídá definici datového modelu !")
                                chybkontroly = chybkontroly + 1
                                varovani = True
                            End If
                            ' The first applicable compare row for an existing file ends the
                            ' search for this table.
                            Exit For
                            'hlavička souboru
                        Else
                            ' When the table file is missing, COPY, SESTAV and STD create a
                            ' header-only file and CHECK logs a warning. EXPUPD leaves the file
                            ' missing.
                            If typ = "COPY" Or typ = "SESTAV" Or typ = "STD" Then
                                ClassIO.zapsatHlavicku(soubortabulky, odd, ulohasoubory(3, ulohasoubory_i))
                                log(adrfiletarget & "\" & fsouborlog, True, False, "! upozornění: doplnění chybějící tabulky - tabulka " & ulohasoubory(1, ulohasoubory_i) & " (soubor " & ulohasoubory(2, ulohasoubory_i) & ") !")
                                chyb = chyb + 1
                                chybkontroly = chybkontroly + 1
                                varovani = True
                            ElseIf typ = "CHECK" Then
                                log(adrfiletarget & "\" & fsouborlog, True, False, "! upozornění: chybějící tabulka " & ulohasoubory(1, ulohasoubory_i) & " (soubor " & ulohasoubory(2, ulohasoubory_i) & ") !")
                                chyb = chyb + 1
                                chybkontroly = chybkontroly + 1
                                varovani = True
                            End If
                        End If
                    End If
                Next

                'postup ukazatele prů
                timepp = 25 + (ulohasoubory_i + 1) / (UBound(ulohasoubory, 2) + 1) * 60
            Next

            ' Clears LblUkN, which was also handed to the reader and the writer.
            FrmMain.LblUkN.Text = 0

            If typ = "COPY" Then
                log(adrfiletarget & "\" & fsouborlog, True, False, "nastavení rozsahu zeměpisných souřadnic pro editor/mapový prohlížeč: " & mapa)
                ' COPY sets the map extent of the new task from the map chosen in the copy dialog.
                Call webmapMezeMap(adrfiletarget, mapa)
            End If

        End If

        'Informace o úloze
        ClassProgress.zpracProgress("1/1", 87, "definice úlohy", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, volanifunkce)
        If typ = "IMPUPD" Then
            log(adrfiletarget & "\" & fsouborlog, True, False, "aktualizace informací o úloze")

            ' zmenyinfo is raised only around infoUlozit and lowered again right after it.
            zmenyinfo = True
            Call infoUlozit(True, adrfiletarget & "\" & fsouborinfo, False, False, "", finaltime, "", "", "", "", "", "", "")
            zmenyinfo = False


        ElseIf typ = "COPY" Or typ = "SESTAV" Then
            log(adrfiletarget & "\" & fsouborlog, True, False, "zápis informací o úloze")

            zmenyinfo = True
            ' COPY and SESTAV store the new name and state NOVAULOHA, the state an update import
            ' later requires. IMPUPD passes empty strings for name and state instead.
            Call infoUlozit(True, adrfiletarget & "\" & fsouborinfo, False, False, ulohaname, finaltime, "NOVAULOHA", "", "", "", "", "", "")
            zmenyinfo = False

        ElseIf typ = "EXPUPD" Then
            log(adrfiletarget & "\" & fsouborlog, True, False, "zápis informací o úloze")
            'uložení informací o aktualizaci dat
            FileOpen(1, adrfiletarget & "\" & fsouborinfoupd, OpenMode.Output)
            ' The update info file is written as KEY#VALUE lines for IMPUPD to read back.
            ' SESTAVENI must match the importing build, and the TEXTn lines carry the field
            ' changes. ULOHA_ID, DATUM and UPDATE are not among the keys the update import checks.
            PrintLine(1, "ULOHA_ID#" & ulohaname)
            PrintLine(1, "SESTAVENI#" & uimode)
            PrintLine(1, "DATUM#" & finaltime)
            PrintLine(1, "UPDATE#REWRITEFILES")
            For i = 0 To FrmFiles.LstBoxText.Items.Count - 1
                ss = "TEXT" & (i + 1) & "#"
                ' TEXTn numbering follows list order. The value is whatever follows the first "]",
                ' trimmed: "TEXT1 [caption] +Povodi" gives "TEXT1#+Povodi". Without a caption,
                ' InStr gives 0 and the whole item follows the key.
                ss = ss & Trim(Mid(FrmFiles.LstBoxText.Items(i), InStr(FrmFiles.LstBoxText.Items(i), "]") + 1))
                PrintLine(1, ss)
            Next

            FileClose(1)
        End If

        'Konec logu
        If typ = "COPY" Or typ = "EXPUPD" Then
            log(adrfiletarget & "\" & fsouborlog, True, False, "Příprava úlohy dokončena.")
        ElseIf typ = "SESTAV" Then
            ' The totals in the closing log line come from chyb and chybkontroly.
            log(adrfiletarget & "\" & fsouborlog, True, False, "Změna sestavení dokončena (celkem provedeno " & chyb & " úprav v " & chybkontroly & " tabulkách).")
        ElseIf typ = "CHECK" Then
            log(adrfiletarget & "\" & fsouborlog, True, False, "Kontrola struktury tabulek úlohy dokončena (celkem nalezeno " & chyb & " chyb v " & chybkontroly & " tabulkách).")
        ElseIf typ = "STD" Then
            log(adrfiletarget & "\" & fsouborlog, True, False, "Standardizace struktury tabulek úlohy dokončena (celkem opraveno " & chyb & " chyb v " & chybkontroly & " tabulkách).")
        End If

        'Odeslání e-mailem
        If typ = "MAIL" Then
            ' A sendMail result of "ERR" is treated as a failure. The message names a missing mail
            ' client or oversized data as likely causes.
            Dim stav As Object = mail.sendMail(parSubject, parBody)
            If stav = "ERR" Then
                chyba = "Chyba při pokusu o odeslání dat e-mailem !" & vbCrLf & "Pravděpodobně nebyl nalezen e-mailový klient nebo je velikost odesílaných dat příliš velká."
                GoTo err_
            End If
        ElseIf typ = "IMPUPD" Then
            log(adrfiletarget & "\" & fsouborlog, True, False, "Aktualizace/doplnění dat úlohy úspěšně dokončeno.")
        End If

        If varovani = True Then
            ikon = "EXCLAMATION"
            oprava = vbCrLf & vbCrLf & "Upozornění:" & vbCrLf & "Zpracování bylo dokončeno s varovnými zprávami." & vbCrLf & "Detaily naleznete v souboru protokolu o řešení úlohy."
        Else
            ikon = "OK"
            oprava = ""
        End If


        ClassProgress.zpracProgress("1/1", 90, "sdílená data", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, (FrmMain.Text))

        'Kopírování shared složky
        If typ = "COPY" AndAlso Directory.Exists(ulozisteorigin) AndAlso Directory.Exists(ulozistetarget) Then
            ' Copying a task into another folder also copies shared data through
            ' sdilenaSlozkaKopirovat, and its returned text joins the final message.
            oprava = oprava & sdilenaSlozkaKopirovat(ulozisteorigin, ulozistetarget, False, True)
        ElseIf typ = "EXP" AndAlso Directory.Exists(Path.Combine(ulozisteorigin, fslozkashared)) Then
            ' Export asks whether shared-folder data the task lacks should be added to the
            ' exported copy. When a shared folder exists, EXP always takes this branch, so the
            ' notice below applies only to IMP and EXPUPD.
            Dim odp = FrmMsgBox.zprava((FrmMain.Text), "Složka úloh obsahuje složku sdílených dat """ & fslozkashared & """." & vbCrLf & "Doplnit do dat úlohy také data ze sdílené složky neobsažená ve vlastní úloze?", True, False, "QUESTION", "", "", "")
            If odp = "YES" Then
                oprava = oprava & sdilenaSlozkaKopirovat(ulozisteorigin, adrfiletarget, True, True)
            End If
        ElseIf (typ = "EXP" Or typ = "IMP" Or typ = "EXPUPD") AndAlso (Directory.Exists(Path.Combine(ulozisteorigin, fslozkashared))) Then
            If LCase(ulozisteorigin) <> LCase(ulozistetarget) Then
                ' For IMP, ulozisteorigin is the import source folder itself. The notice appears
                ' only when origin and target differ.
                oprava = oprava & vbCrLf & vbCrLf & "Upozornění:" & vbCrLf & "Původní umístění úlohy obsahuje složku sdílených dat """ & fslozkashared & """." & vbCrLf & "Sdílená data úloh nejsou součástí exportu/importu úlohy!"
            End If
        End If

        ' velikostsouboru stays -1 for SESTAV, CHECK and STD, which copy nothing, and MAIL has no
        ' target. The final size counts only files at the top level of the target.
        If velikostsouboru <> -1 And typ <> "MAIL" Then
            velikostsouboru = 0
            For Each fajl In Directory.GetFiles(adrfiletarget)
                Dim info As New FileInfo(fajl)
                velikostsouboru = velikostsouboru + info.Length
            Next
            FrmMain.LblUkN.Text = ClassProgress.formatovatVelikost(velikostsouboru)
        End If
        If (typ = "EXP" Or typ = "EXPUPD") And exportzip = True Then
            ' Zipping runs after sizing, with progress 90 to 100. chyba receives the result and is
            ' replaced by a message on "ERR".
            chyba = doZip(adrfiletarget, FrmMain.SaveFileDialog.FileName, 90, 100, starttime, volanifunkce)
            If chyba = "ERR" Then
                chyba = "Chyba při pokusu o zápis do souboru ZIP: " & vbCrLf & adrfiletarget
                GoTo err_
            End If
        End If

        ClassProgress.zpracProgress("1/1", 100, "", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, (FrmMain.Text))

        ' IMP mentions the new name only when the task was renamed. Both IMP cases then call
        ' ulohyRefresh with the name of the imported task.
        If typ = "IMP" And ulohanazev <> ulohaname Then
            FrmMsgBox.zprava((FrmMain.Text), "Úloha """ & ulohanazev & """ byla importována" & vbCrLf & "jako """ & ulohaname & """." & oprava, False, False, ikon, "", "", "")
            ulohyRefresh(ulohaname)
        ElseIf typ = "IMP" Then
            FrmMsgBox.zprava((FrmMain.Text), "Úloha """ & ulohanazev & """ byla importována." & oprava, False, False, ikon, "", "", "")
            ulohyRefresh(ulohaname)
        ElseIf typ = "EXP" Then
            FrmMsgBox.zprava((FrmMain.Text), "Úloha """ & ulohanazev & """ byla exportována" & vbCrLf & "jako """ & ulohaname & """." & oprava, False, False, ikon, "", "", "")
        ElseIf typ = "COPY" And ulozistetarget <> ulozisteorigin Then
            ' A copy into another folder of tasks offers to switch to that folder. If declined,
            ' ulohyRefresh receives Nothing.
            Dim odp = FrmMsgBox.zprava((FrmMain.Text), "Úloha " & ulohaname & " byla vytvořena" & vbCrLf & "(složka úloh """ & ulozistetarget & """)." & oprava & vbCrLf & vbCrLf & "Chcete přejít do cílové složky úloh?", True, False, ikon, "", "", "")
            If odp = "YES" Then
                ulozisteSel(ulozistetarget)
                ulohyRefresh(ulohaname)
            Else
                ulohyRefresh(Nothing)
            End If
        ElseIf typ = "COPY" Then
            FrmMsgBox.zprava((FrmMain.Text), "Úloha " & ulohaname & " byla vytvořena." & oprava, False, False, ikon, "", "", "")
            ulohyRefresh(ulohaname)
        ElseIf typ = "IMPUPD" Then
            FrmMsgBox.zprava((FrmMain.Text), "Data úlohy """ & ulohaname & """ byla aktualizována/doplněna daty." & oprava, False, False, ikon, "", "", "")
            ' After an update import, the task information is reloaded with infoNacist(False).
            infoNacist(False)
        ElseIf typ = "EXPUPD" Then
            FrmMsgBox.zprava((FrmMain.Text), "Aktualizační sada dat """ & ulohaname & """ byla vytvořena." & oprava, False, False, ikon, "", "", "")
        ElseIf typ = "SESTAV" Then
            FrmMsgBox.zprava((FrmMain.Text), "Sestavení úlohy bylo změněno z """ & zmenydat(0) & """ na """ & uimode & """." & oprava, False, False, ikon, "", "", "")
            ulohyRefresh(ulohaname)
        ElseIf typ = "CHECK" Then
            FrmMsgBox.zprava((FrmMain.Text), "Kontrola struktury tabulek byla dokončena." & vbCrLf & "Informace o výsledku kontroly byly zapsány do souboru protokolu o řešení úlohy." & oprava, False, False, ikon, "", "", "")
        ElseIf typ = "STD" Then
            FrmMsgBox.zprava((FrmMain.Text), "Standardizace struktury tabulek byla dokončena." & vbCrLf & "Informace o výsledku zpracování byly zapsány do souboru protokolu o řešení úlohy." & oprava, False, False, ikon, "", "", "")
        ElseIf typ = "MAIL" Then
        End If


' Normal completion and every cancel end here. Errors during cleanup are ignored, so a missing
' temporary folder never reaches err_.
konec:
        On Error Resume Next

        'smazeni adresare komprimovane exportace
        If (typ = "EXP" Or typ = "EXPUPD") And exportzip = True Then
            ' When exportzip is set, adrfiletarget lies in ~expzip, so only the temporary copy is
            ' removed and the zip file stays.
            My.Computer.FileSystem.DeleteDirectory(adrfiletarget, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If

        'smazani adresare komprimovane importace
        If (typ = "IMP" Or typ = "IMPUPD") And importzip = True Then
            ' When importzip is set, zdrojslozka is the folder unZip extracted into.
            My.Computer.FileSystem.DeleteDirectory(zdrojslozka, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If

        FrmMain.Cursor = Cursors.Default
        FrmMain.LblUkN.Text = 0
        ' Progress is reset to zero for the next operation.
        ClassProgress.zpracProgress("1/1", 0, "", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, (FrmMain.Text))

        Exit Sub
' Reached from runtime errors and from explicit jumps that set chyba. It repeats the
' temporary-folder cleanup of konec and ignores its own errors.
err_:
        On Error Resume Next

        'smazeni adresare komprimovane exportace
        If (typ = "EXP" Or typ = "EXPUPD") And exportzip = True Then
            My.Computer.FileSystem.DeleteDirectory(adrfiletarget, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If

        'smazani adresare komprimovane importace
        If (typ = "IMP" Or typ = "IMPUPD") And importzip = True And zdrojslozka IsNot Nothing Then
            My.Computer.FileSystem.DeleteDirectory(zdrojslozka, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If

        ' ulohyRefresh("") runs before the error message is shown.
        ulohyRefresh("")
        FrmMain.Cursor = Cursors.Default
        FrmMain.LblUkN.Text = 0

        If chyba = "" Then
            chyba = "Chyba při pokusu o zpracování dat úlohy!"
        End If
        FrmMsgBox.zprava((FrmMain.Text), chyba, False, False, "CRITICAL", "", "", "")
        ClassProgress.zpracProgress("1/1", 0, "", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, (FrmMain.Text))

    End Sub

End Module
