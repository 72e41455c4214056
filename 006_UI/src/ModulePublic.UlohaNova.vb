' Creates a new task folder inside a chosen storage folder, fills it from templates, and then
' offers to create that storage folder's shared-data subfolder. ulohaNova takes its parameters
' from the dialog opened by ulohaKopieDialog and refuses a name that already exists. It then fills
' the folder in stages: data files chosen through the ulohacopycompare and ulohasoubory tables,
' system files chosen by the sestaveni column for uimode, leftover top-level files of adresarvzor,
' and the web map step. sdilenaSlozkaVytvorit creates the shared subfolder and is called when the
' user accepts the offer.
Imports DLLTOOLS.ClassIO
Imports DLLTOOLS.ClassENV
Imports DLLTOOLS.ClassXLS
Imports DLLTOOLS.ClassProgress
Imports DLLTOOLS.ClassStrings
Imports DLLTOOLS.FrmMsgBox

Partial Module ModulePublic

    ''' <summary>
    ''' Untyped module-level names (Object), combined with a task folder or storage folder to form
    ''' paths; fslozkashared names the shared subfolder directly under the storage folder, a sibling
    ''' of the task folders.
    ''' </summary>
    Public fsouborinfo
    Public fsouborxls
    Public fsouborxlsm
    Public fsouborwm3
    Public fslozkashared

    'cesty k referenčním souborům a složkám úloh


    'Vytvoříme novou úlohu
    Public Sub ulohaNova()
        ' Any runtime error, including a File.Copy whose target already exists, jumps to ERR1;
        ' whatever was created before the error stays on disk.
        On Error GoTo ERR1
        Dim i As Object
        Dim j As Object
        Dim slozkaUloh As Object
        Dim nazevUlohy As Object
        Dim adrUloheNov, adrUloheSdilNova As Object
        Dim strCas, iul As Object
        Dim mezeWebmap As Object

        ' starttime is passed to every zpracProgress call so each progress update is measured from
        ' the same start.
        starttime = Now
        zpracProgress("1/1", 0, "", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, FrmMain.Text)

        'následuje dialog pro zadání parametrů nové úlohy
        ulohaKopieDialog("NEW")

        'uživatel zadal parametry
        slozkaUloh = FrmKopieUlohy.CmbUloziste.Text
        nazevUlohy = FrmKopieUlohy.TextUloha.Text
        mezeWebmap = FrmKopieUlohy.CmbWebmap.Text

        ' The check runs before anything is written, so an empty name or folder returns without
        ' creating a folder or a log.
        If nazevUlohy = "" Or slozkaUloh = "" Then Exit Sub
        adrUloheNov = slozkaUloh & "\" & nazevUlohy
        ' This path is only used to test whether a file already lives in the shared subfolder;
        ' nothing is written there here.
        adrUloheSdilNova = slozkaUloh & "\" & fslozkashared

        strCas = Now
        iul = FrmMain.LstUloziste.SelectedItems(0).Index

        If IO.Directory.Exists(adrUloheNov) Then
            zprava(FrmMain.Text, "Úlohu " & nazevUlohy & " nelze vytvořit, protože úloha s tímto označením již existuje!", False, False, "CRITICAL", "", "", "")
            Exit Sub
        End If

        zpracProgress("1/1", 10, "složka úlohy", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, FrmMain.Text)
        IO.Directory.CreateDirectory(adrUloheNov)
        log(adrUloheNov & "\" & fsouborlog, False, False, "Nová úloha")
        log(adrUloheNov & "\" & fsouborlog, True, True, "Úloha vytvořena: " & strCas)

        'stane se: pouze kopie vzorových souborů, odkazy na ostatní, co se nesdílí

        'Soubory úlohy
        zpracProgress("1/1", 30, "datové soubory úlohy", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, FrmMain.Text)
        For i = 0 To UBound(ulohacopycompare, 2)
            ' Only columns for the current uimode are used, and a "Y" in row 8 excludes the
            ' column.
            If ulohacopycompare(1, i) = uimode And ulohacopycompare(8, i) <> "Y" Then
                For j = 0 To UBound(ulohasoubory, 2)
                    ' Row 3 of the compare column containing "G" in any letter case skips the
                    ' file, so it is neither copied nor given a header.
                    If ulohasoubory(1, j) = ulohacopycompare(2, i) And InStr(ulohacopycompare(3, i), "G", CompareMethod.Text) = 0 Then
                        Dim adrUlohaNovySoubor = adrUloheNov & "\" & ulohasoubory(2, j)
                        Dim adrUlohaNovySoubSdil = adrUloheSdilNova & "\" & ulohasoubory(2, j)
                        Dim adrUlohaStaryVzor = adresarvzor & "\" & ulohasoubory(2, j)
                        'pokud je vzor na místě a cíle není a nemá se kopírovat, vezme se index od vzoru
                        'pokud se má kopírovat, vezme se index z ulohasoubory - ten zajistí jeho převzetí po reload
                        If IO.File.Exists(adrUlohaStaryVzor) And (Not IO.File.Exists(adrUlohaNovySoubSdil) Or ulohacopycompare(7, i) <> "Y") Then
                            Dim mdat As Object = nacistSoubor(adrUlohaStaryVzor, ulohasoubory(3, j), ulohasoubory(4, j), odd, -1, Nothing)
                            zapsatSoubor(mdat, adrUlohaNovySoubor, False, odd, "ALL", ulohasoubory(3, j), ulohasoubory(4, j), Nothing)
                        Else
                            If Not IO.File.Exists(adrUlohaNovySoubSdil) Or ulohacopycompare(7, i) <> "Y" Then zapsatHlavicku(adrUlohaNovySoubor, odd, ulohasoubory(3, j))
                            'přidání info hlavičky do nové kopie souboru
                        End If
                    End If
                Next j
            End If
        Next i

        'Systémové soubory úlohy
        zpracProgress("1/1", 50, "systémové soubory úlohy", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, FrmMain.Text)
        ' zmenyinfo is raised only for the infoUlozit call and reset right after it.
        zmenyinfo = True
        infoUlozit(False, adrUloheNov & "\" & fsouborinfo, False, False, nazevUlohy, strCas, "NOVAULOHA", "", "", "", "", "", "")
        zmenyinfo = False
        Dim usestav
        Dim l
        ' Picks the first sestaveni column whose row 1 equals uimode; rows 6 to 8 of that column
        ' control the copies below.
        For l = 0 To UBound(sestaveni, 2)
            If sestaveni(1, l) = uimode Then
                usestav = l
                Exit For
            End If
        Next
        ' The map file is copied only with its companion: ".wm3" is replaced case-insensitively,
        ' e.g. "a.wm3" becomes "a.cf3", and both must exist.
        If sestaveni(6, usestav) <> "N" And IO.File.Exists(souborwm3src) And IO.File.Exists(Replace(souborwm3src, ".wm3", ".cf3", , , CompareMethod.Text)) Then
            IO.File.Copy(souborwm3src, adrUloheNov & "\" & fsouborwm3, False)
            IO.File.Copy(Replace(souborwm3src, ".wm3", ".cf3", , , CompareMethod.Text), adrUloheNov & "\" & Replace(fsouborwm3, ".wm3", ".cf3", , , CompareMethod.Text), True)
        End If
        If sestaveni(7, usestav) = "Y" And IO.File.Exists(souborxlssrc) Then
            IO.File.Copy(souborxlssrc, adrUloheNov & "\" & fsouborxls, False)
        End If
        If sestaveni(8, usestav) = "Y" And IO.File.Exists(souborxlsmsrc) Then
            IO.File.Copy(souborxlsmsrc, adrUloheNov & "\" & fsouborxlsm, False)
        End If

        'Reference data úlohy
        zpracProgress("1/1", 70, "referenční data úlohy", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, FrmMain.Text)
        If IO.Directory.Exists(adresarvzor) Then
            'pouze nezbytná data, která nemají kopie v systému, nejsou to soubory úlohy
            Dim file As Object
            ' Only top-level files of the template folder are taken.
            file = IO.Directory.GetFiles(adresarvzor, "*.*", IO.SearchOption.TopDirectoryOnly)
            For l = 0 To UBound(file)
                Dim adrUlohaNovaRef As Object = Replace(file(l), adresarvzor, adrUloheNov)
                Dim adrUlohaNovaRefSdil As Object = Replace(file(l), adresarvzor, adrUloheSdilNova)
                ' Files already created by the data-file stage exist by now and are left as they
                ' are, as are files present in the shared subfolder.
                If Not IO.File.Exists(adrUlohaNovaRef) And Not IO.File.Exists(adrUlohaNovaRefSdil) Then IO.File.Copy(file(l), adrUlohaNovaRef, False)
            Next
        End If

        'do složky úlohy webAPP WebMap
        webmapMezeMap(adrUloheNov, mezeWebmap)
        'Refresh listu uloh
        ulohyRefresh(nazevUlohy)
        zpracProgress("1/1", 100, "úloha vytvořena", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, FrmMain.Text)

        'zajištění toho, že existuje složka pro sdílenou úp a v případě, že neexistuje, je nabídnuto ji vytvořit
        If IO.Directory.Exists(IO.Path.Combine(slozkaUloh, fslozkashared)) Then
            zprava(FrmMain.Text, "Úloha """ & nazevUlohy & """ byla vytvořena.", False, False, "OK", "", "", "")
        Else
            Dim rz As Object = zprava(FrmMain.Text, "Úloha """ & nazevUlohy & """ byla vytvořena." & vbNewLine & vbNewLine &
                   "Chcete ve složce úloh """ & slozkaUloh & """" & vbNewLine &
                        "založit také složku pro sdílená data?" & vbNewLine & vbNewLine &
                        "Do sdílené složky budete následně moci přesunout" & vbNewLine &
                        "soubory úloh s možností sdílení.", True, False, "OK", "", "", "")
            ' zprava is shown with its first flag True here, and the folder is created only when
            ' it returns "YES".
            If rz = "YES" Then
                sdilenaSlozkaVytvorit(slozkaUloh)
            End If
        End If
        FrmMain.LstVarianta.Focus()
        zpracProgress("1/1", 0, "", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, FrmMain.Text)
        Exit Sub
ERR1:
        zprava(FrmMain.Text, "Chyba při pokusu o vytvoření nové úlohy!", False, False, "CRITICAL", "", "", "")
        zpracProgress("1/1", 0, "", FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, FrmMain.Text)
    End Sub

    Public Sub sdilenaSlozkaVytvorit(ByVal slozkauloh As String)
        Try
            ' CreateDirectory does nothing if the folder already exists; any failure is reported
            ' through the Catch instead of being raised.
            IO.Directory.CreateDirectory(IO.Path.Combine(slozkauloh, fslozkashared))
            zprava(FrmMain.Text, "Složka pro sdílená data úloh """ & fslozkashared & """ byla vytvořena." &
                                 vbNewLine & vbNewLine &
                                 "Vybraná referenční data společná pro všechny úlohy ve zvolené složce úloh" & vbNewLine &
                                  "lze nyní místo do jednotlivých úloh ukládat/přesunout do této sdílené složky." & vbNewLine &
                                  "Rozsah možností sdílení dat mezi úlohami je podmíněn konfigurací daného sestavení aplikace.", False, False, "OK", "", "", "")
        Catch ex As Exception
            zprava(FrmMain.Text, "Chyba při pokusu o vytvoření složky pro sdílená data úloh !", False, False, "CRITICAL", "", "", "")
        End Try
        ' The list is refreshed whether creation succeeded or failed.
        ulohyRefresh("")
    End Sub

End Module
