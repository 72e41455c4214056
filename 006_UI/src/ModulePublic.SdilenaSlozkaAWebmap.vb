' Manages a shared-data subfolder inside a tasks folder, and reads and writes map bounds in a
' web-map text file. Removal can first copy each shared file into every task subfolder that lacks
' it. Optimisation moves flagged files into the shared folder, then deletes task-folder copies
' that match a shared file by name, size and timestamp. sdilenaSlozkaKopirovat copies shared files
' to another tasks folder or into one task and returns its report as text, while removal and
' optimisation report through FrmMsgBox.zprava and finish with ulohyRefresh("").
' webmapMezeMapOdecist returns the extreme node bounds as "wm  [X: minx/maxx, Y: miny/maxy]", the
' format that webmapMezeMap parses and writes into every node.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports DLLTOOLS
Imports DLLTOOLS.SQLdotaz

Partial Module ModulePublic


    ''' <summary>
    ''' Deletes the shared subfolder of slozkauloh and everything in it. If the user answers YES,
    ''' each shared file is first copied into task subfolders that lack it. CANCEL, or any failed
    ''' copy, leaves the shared folder in place.
    ''' </summary>
    Public Sub sdilenaSlozkaOdstranit(slozkauloh As String)
        Dim slozkasdileneho = Path.Combine(slozkauloh, fslozkashared)
        ' Without a shared subfolder there is nothing to delete, so the user is told and the
        ' refresh at the end is skipped.
        If Directory.Exists(slozkasdileneho) = False Then
            FrmMsgBox.zprava(FrmMain.Text,
                             "Složka úloh složku pro sdílená data neobsahuje.",
                             0, 0, "INFORMATION", "", "", "")
            Exit Sub
        End If
        Dim odpoved As String
        Dim soub As String
        Dim slozka As String
        Dim soubslozka As String
        Dim okopirovano As Integer = 0
        Dim sdilenych As Integer = 0
        Dim existujicich As Integer = 0
        ' The question is asked only when the shared folder holds files directly. Subfolders alone
        ' go straight to the recursive delete.
        If Directory.GetFiles(slozkasdileneho).Length > 0 Then
            odpoved = FrmMsgBox.zprava(FrmMain.Text, "Složka pro sdílená data obsahuje soubory (" & Directory.GetFiles(slozkasdileneho).Length & ")." & vbNewLine &
                                       "Všechny soubory v této složce budou nenávratně odstraněny." & vbNewLine &
                                       "Chcete nejprve odstraňované sdílené soubory doplnit do složek jednotlivých úloh?",
                                       1, 1, "QUESTION", "", "", "")
            If odpoved = "CANCEL" Then
                Exit Sub
            ElseIf odpoved = "YES" Then
                For Each soub In Directory.GetFiles(slozkasdileneho)
                    sdilenych += 1
                    ' The shared folder is itself a subdirectory of slozkauloh, so it is visited
                    ' here too. There the target path equals the source, the file exists, and
                    ' nothing is copied.
                    For Each slozka In Directory.GetDirectories(slozkauloh)
                        soubslozka = Path.Combine(slozka, Path.GetFileName(soub))
                        ' Existing files in a task are never overwritten, so a task's own newer or
                        ' different version survives.
                        If File.Exists(soubslozka) = False Then
                            Try
                                File.Copy(soub, soubslozka)
                                okopirovano += 1
                            Catch ex As Exception
                                FrmMsgBox.zprava(FrmMain.Text,
                                                 "Některé sdílené soubory nelze zkopírovat do dat úloh!" & vbNewLine &
                                                 "Odstraňte ochranu proti zápisu nebo uvolněte místo na disku a operaci opakujte." & vbNewLine & vbNewLine &
                                                 "Soubor:" & vbNewLine &
                                                 soub & vbNewLine &
                                                 soubslozka,
                                                 0, 0, "CRITICAL", "", "", "")
                                ' Leaving here skips the delete below, so shared files are not
                                ' lost when the copy into tasks fails part way. Copies already
                                ' made stay in place.
                                Exit Sub
                            End Try
                        Else
                            ' This keeps the shared folder's own visit from counting the file as
                            ' already existing in a task.
                            If soubslozka <> soub Then existujicich += 1
                        End If
                    Next
                Next
                FrmMsgBox.zprava(FrmMain.Text,
                                 "Soubory ze sdílené složky (" & sdilenych & " sdílených souborů) byly doplněny do jednotlivých úloh (vytvořeno " & okopirovano & " souborů)." & vbNewLine &
                                 "Již existující soubory ve složkách úloh nebyly přepsány (" & existujicich & " existujících souborů).",
                                 0, 0, "INFORMATION", "", "", "")
            End If
        End If
        Try
            ' Recursive delete removes files and any nested folders. It runs after the optional
            ' copy-out, or directly if the user answered NO.
            Directory.Delete(slozkasdileneho, True)
            FrmMsgBox.zprava(FrmMain.Text,
                                 "Složka pro sdílení dat byla ze složky úloh odstraněna.",
                                 0, 0, "OK", "", "", "")
        Catch ex As Exception
            FrmMsgBox.zprava(FrmMain.Text,
                             "Chyba při pokusu o odstranění složky pro sdílená data úloh !",
                             0, 0, "CRITICAL", "", "", "")
        End Try

        ' Reached whether or not the delete succeeded, but not after either early exit above.
        ulohyRefresh("")
    End Sub

    ''' <summary>
    ''' Moves files flagged in ulohacopycompare from a task folder into the shared folder. It then
    ''' deletes every task copy of a shared file whose name and length match and whose timestamp is
    ''' within two seconds. The shared folder is created first if missing, unless the user cancels.
    ''' </summary>
    Public Sub sdilenaSlozkaOptimalizovat(slozkauloh As String)
        Dim j
        Dim slozkasdileneho = Path.Combine(slozkauloh, fslozkashared)
        Dim soub As String
        Dim slozka As String
        Dim soubslozka As String
        Dim odpoved As String
        If Directory.Exists(slozkasdileneho) = False Then
            odpoved = FrmMsgBox.zprava(FrmMain.Text,
                                       "Ve složce úloh nebyla nalezena složka pro sdílená data, složka bude vytvořena.",
                                       0, 1, "INFORMATION", "", "", "")
            If odpoved = "CANCEL" Then Exit Sub
            sdilenaSlozkaVytvorit(slozkauloh)
        End If
        odpoved = FrmMsgBox.zprava(FrmMain.Text,
                                   "Bude zahájena optimalizace obsahu vybrané složky úloh." & vbNewLine & vbNewLine &
                                   "V průběhu optimalizace budou data, která mohou být sdílena mezi úlohami, přenesena do sdílené složky." & vbNewLine &
                                   "Z dat úloh budou následně odstraněny všechny kopie souborů dostupných se ve sdílené složce," & vbNewLine &
                                   "u nichž se shoduje název, velikost a datum poslední změny souboru.",
                                   0, 1, "EXCLAMATION", "", "", "")
        If odpoved = "CANCEL" Then Exit Sub
        Dim odstranenych As Integer = 0
        Dim okopirovano As Integer
        Dim nepresunutych As Integer = 0
        okopirovano = 0
        Dim coll As Integer
        Dim uspora As Double = 0
        Dim soubor As String
        Dim jesoubor As Boolean
        ' Only entries whose row 7 is "Y" are moved. Row 2 is looked up against row 1 of
        ' ulohasoubory, and the first match supplies the file name from its row 2.
        For coll = 0 To UBound(ulohacopycompare, 2)
            If ulohacopycompare(7, coll) = "Y" Then
                soubor = ""
                For j = 0 To UBound(ulohasoubory, 2)
                    If ulohasoubory(1, j) = ulohacopycompare(2, coll) Then
                        soubor = Path.Combine(slozkasdileneho, ulohasoubory(2, j))
                        Exit For
                    End If
                Next
                If soubor <> "" Then
                    ' A file already in the shared folder is not moved again. Phase two then
                    ' removes any task duplicates of it.
                    If File.Exists(soubor) = False Then
                        For Each slozka In Directory.GetDirectories(slozkauloh)
                            soubslozka = Path.Combine(slozka, Path.GetFileName(soubor))
                            If File.Exists(soubslozka) Then
                                Try
                                    ' The move takes the file out of that task, so it counts both
                                    ' as added to the shared folder and as removed from task data.
                                    File.Move(soubslozka, soubor)
                                    okopirovano += 1
                                    odstranenych += 1
                                Catch ex As Exception
                                    ' A failed move skips the Exit For, so the next task folder
                                    ' that has the file is tried.
                                    Continue For
                                End Try
                                Exit For 'only one place of folders could be
                            End If
                        Next
                    End If
                End If
            End If
        Next

        ' Phase two compares every shared file, including those just moved in, with the same-named
        ' file in each task subfolder.
        For Each soub In Directory.GetFiles(slozkasdileneho)
            Dim vobj As New FileInfo(soub)
            For Each slozka In Directory.GetDirectories(slozkauloh)
                soubslozka = Path.Combine(slozka, Path.GetFileName(soub))
                ' Case-insensitive path comparison skips the shared folder itself, whose file
                ' would otherwise be compared with itself and deleted.
                If LCase(slozka) <> LCase(slozkasdileneho) Then
                    If File.Exists(soubslozka) Then
                        jesoubor = False
                        If Path.GetFileName(soubslozka) = Path.GetFileName(soub) Then jesoubor = True
                        If jesoubor Then
                            Dim vobjs As New FileInfo(soubslozka)
                            ' Length must match exactly, and timestamps may differ by up to two
                            ' seconds either way. For a shared file written at 10:00:00, a
                            ' same-size task copy dated 10:00:01 is deleted, while one dated
                            ' 10:00:03 is kept.
                            If vobjs.Length = vobj.Length And vobjs.LastWriteTime <= vobj.LastWriteTime.AddSeconds(2) And vobjs.LastWriteTime >= vobj.LastWriteTime.AddSeconds(-2) Then
                                Try
                                    File.Delete(soubslozka)
                                    odstranenych += 1
                                    ' The length is read from FileInfo before deletion, so the
                                    ' saved-space total reflects the removed copy. Failed deletes
                                    ' are only counted, and the loop continues.
                                    uspora += CDbl(vobjs.Length)
                                Catch ex As Exception
                                    nepresunutych += 1
                                End Try
                            End If
                        End If
                    End If
                End If
            Next
        Next

        FrmMsgBox.zprava(FrmMain.Text,
                         "Optimalizace složky úloh byla dokončena." & vbNewLine &
                         "Do sdílené složky bylo doplněno " & okopirovano & " souborů." & vbNewLine &
                         "Z dat úloh bylo odstraněno celkem " & odstranenych & " souborů (" & nepresunutych & " souborů se nepodařilo odstranit)." & vbNewLine &
                         "Dosažená úspora místa je " & ClassProgress.formatovatVelikost(uspora) & ".",
                         0, 0, "OK", "", "", "")

        ulohyRefresh("")
    End Sub

    ''' <summary>
    ''' Copies files from the shared folder under cestazdroj into a target and returns a report
    ''' text. The text is empty when the source folder is missing or equals the target. When
    ''' ciljeuloha is True the target is the task folder cestacil itself; otherwise it is the shared
    ''' subfolder under cestacil, which is created if missing.
    ''' </summary>
    Public Function sdilenaSlozkaKopirovat(cestazdroj As String,
                                           cestacil As String,
                                           ciljeuloha As Boolean,
                                           zpravaodsadit As Boolean) As String
        Dim vystup As String
        Dim z
        Dim sourcefold As String
        Dim targetfold As String
        Dim soubor As String
        Dim zkopirovano As Integer
        Dim errcopy As Integer
        Dim nezkopirovano As Integer
        Dim start As String = ""
        ' With zpravaodsadit the report starts with two blank lines, so the caller can append it
        ' to another message.
        If zpravaodsadit Then start = vbNewLine & vbNewLine
        sourcefold = Path.Combine(cestazdroj, fslozkashared)
        ' A missing task folder is reported only in task mode. In folder mode the target is simply
        ' created below.
        If ciljeuloha And Not Directory.Exists(cestacil) Then
            vystup = start & "Složka cílové úlohy pro vložení sdílených dat nebyla nalezena!" & vbNewLine & cestacil
            Return vystup
        End If
        If ciljeuloha Then
            targetfold = cestacil
        Else
            targetfold = Path.Combine(cestacil, fslozkashared)
        End If
        zkopirovano = 0
        nezkopirovano = 0
        errcopy = 0
        ' Paths are compared case-insensitively. Copying a shared folder onto itself, or from a
        ' tasks folder without one, yields an empty report and touches nothing.
        If LCase(sourcefold) <> LCase(targetfold) And Directory.Exists(sourcefold) Then
            If Not Directory.Exists(targetfold) Then
                Try
                    Directory.CreateDirectory(targetfold)
                Catch ex As Exception
                    vystup = start & "Chyba při pokusu o vytvoření složky pro sdílená data úloh """ & fslozkashared & """!"
                    Return vystup
                End Try
            End If
            For Each soubor In Directory.GetFiles(sourcefold)
                z = Path.Combine(targetfold, Path.GetFileName(soubor))
                ' Existing target files are never overwritten. They are counted in nezkopirovano, and
                ' copy errors do not stop the loop.
                If Not File.Exists(z) Then
                    Try
                        File.Copy(soubor, z)
                        zkopirovano += 1
                    Catch ex As Exception
                        errcopy += 1
                    End Try
                Else
                    nezkopirovano += 1
                End If
            Next
            ' Both reports give the same three counts: copied, skipped because the name exists,
            ' and failed.
            If ciljeuloha = True Then
                vystup = start & "Do dat úlohy byla doplněna data ze složky sdílených dat """ & fslozkashared & """." & vbNewLine &
                                       zkopirovano & " souborů zkopírováno (soubory doplněné do dat úlohy)" & vbNewLine &
                                       nezkopirovano & " souborů nezkopírováno (soubory se stejným názvem již v úloze existují)" & vbNewLine &
                                       errcopy & " chyb kopírování souborů"
            Else
                vystup = start & "Upozornění:" & vbNewLine &
                                    "Původní umístění úlohy obsahuje složku sdílených dat """ & fslozkashared & """." & vbNewLine &
                                    "Sdílená data byla přenesena do cílové složky úloh:" & vbNewLine &
                                    zkopirovano & " souborů zkopírováno (nové sdílené soubory v cílové složce)" & vbNewLine &
                                    nezkopirovano & " souborů nezkopírováno (sdílené soubory se stejným názvem již existují)" & vbNewLine &
                                    errcopy & " chyb kopírování souborů"
            End If
        Else
            vystup = ""
        End If
        Return vystup
    End Function

    ''' <summary>
    ''' Writes the four bounds from kod into the x_min, x_max, y_min and y_max lines of every node
    ''' block in the file. Empty kod, a non-file path without the file inside it, or a kod that does
    ''' not give four numbers leaves the file untouched.
    ''' </summary>
    Public Sub webmapMezeMap(soubor, kod)
        If kod = "" Then Exit Sub
        ' A path that is not an existing file is treated as a folder, and the file fsouborwm3
        ' inside it is used instead.
        If Not File.Exists(soubor) Then soubor = soubor & "\" & fsouborwm3
        ' The text between the first "[" and the last "]" is reduced to four slash-separated
        ' numbers. "wm  [X: 1/2, Y: 3/4]" becomes "X: 1/2, Y: 3/4", then "X: 1/2/Y: 3/4", then
        ' "1/2/3/4". So mez holds xmin, xmax, ymin, ymax in that order.
        kod = Mid(kod, InStr(kod, "[") + 1, InStrRev(kod, "]") - InStr(kod, "[") - 1)
        kod = Replace(kod, ", ", "/")
        kod = Replace(kod, "X: ", "")
        kod = Replace(kod, "Y: ", "")
        Dim i
        Dim mez() As Object = Split(kod, "/")
        Dim vuzlu
        Dim typmez
        Dim puvmez
        If File.Exists(soubor) AndAlso UBound(mez) = 3 Then
            If IsNumeric(mez(0)) AndAlso IsNumeric(mez(1)) AndAlso IsNumeric(mez(2)) AndAlso IsNumeric(mez(3)) Then
                ' The last-write time is saved so it can be restored after the rewrite, leaving
                ' the file's timestamp unchanged.
                Dim pos As Date = File.GetLastWriteTime(soubor)
                Dim lines() As String = File.ReadAllLines(soubor, System.Text.Encoding.Default)
                vuzlu = False
                For i = 0 To UBound(lines)
                    ' The "node {" line switches editing on and "} // node" switches it off before
                    ' the check below. Neither marker line is itself altered, and lines outside
                    ' nodes are never edited.
                    If Mid(Trim(lines(i)), 1, 6) = "node {" Then
                        vuzlu = True
                    ElseIf Mid(Trim(lines(i)), 1, 9) = "} // node" Then
                        vuzlu = False
                    End If
                    If vuzlu = True Then
                        typmez = Mid(Trim(lines(i)), 1, 6)
                        ' The prefix is everything up to and including the six-character key with
                        ' its trailing space, so indentation is kept and only the value is
                        ' replaced. For "   x_min 5", "x_min " is found at position 4, the prefix
                        ' is "   x_min " (9 characters), and the new value follows it.
                        puvmez = Mid(lines(i), 1, InStr(lines(i), typmez) + 5)
                        If typmez = "x_min " Then
                            lines(i) = puvmez & mez(0)
                        ElseIf typmez = "y_min " Then
                            lines(i) = puvmez & mez(2)
                        ElseIf typmez = "x_max " Then
                            lines(i) = puvmez & mez(1)
                        ElseIf typmez = "y_max " Then
                            lines(i) = puvmez & mez(3)
                        End If
                    End If
                Next
                ' The lines are written back with the same encoding used to read them.
                IO.File.WriteAllLines(soubor, lines, System.Text.Encoding.Default)
                File.SetLastWriteTime(soubor, pos)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans every node block for the smallest x_min and y_min and the largest x_max and y_max. It
    ''' returns them in the text form webmapMezeMap accepts, or an empty string when the file is not
    ''' found.
    ''' </summary>
    Public Function webmapMezeMapOdecist(soubor As String) As String
        If Not File.Exists(soubor) Then soubor = soubor & "\" & fsouborwm3
        Dim i
        If File.Exists(soubor) Then
            Dim lines() As String = File.ReadAllLines(soubor, System.Text.Encoding.Default)
            Dim vuzlu As Boolean = False
            Dim typmez As String
            Dim hodnota As String
            Dim minx As Double
            Dim miny As Double
            Dim maxx As Double
            Dim maxy As Double
            Dim fminx, fminy, fmaxx, fmaxy As Boolean
            For i = 0 To UBound(lines)
                If Mid(Trim(lines(i)), 1, 6) = "node {" Then
                    vuzlu = True
                ElseIf Mid(Trim(lines(i)), 1, 9) = "} // node" Then
                    vuzlu = False
                End If
                If vuzlu = True Then
                    typmez = Mid(Trim(lines(i)), 1, 6)
                    If typmez = "x_min " Or typmez = "y_min " Or typmez = "x_max " Or typmez = "y_max " Then
                        ' The value is what remains after removing the key and trimming.
                        ' Non-numeric values are ignored, so they cannot affect any bound.
                        hodnota = Trim(Replace(lines(i), typmez, ""))
                        If IsNumeric(hodnota) Then
                            ' A bound counts as not yet found until its first value is read. The
                            ' first value of each kind is therefore always taken.
                            If typmez = "x_min " And (Not fminx OrElse CDbl(hodnota) < minx) Then
                                minx = CDbl(hodnota)
                                fminx = True
                            ElseIf typmez = "y_min " And (Not fminy OrElse CDbl(hodnota) < miny) Then
                                miny = CDbl(hodnota)
                                fminy = True
                            ElseIf typmez = "x_max " And (Not fmaxx OrElse CDbl(hodnota) > maxx) Then
                                maxx = CDbl(hodnota)
                                fmaxx = True
                            ElseIf typmez = "y_max " And (Not fmaxy OrElse CDbl(hodnota) > maxy) Then
                                maxy = CDbl(hodnota)
                                fmaxy = True
                            End If
                        End If
                    End If
                End If
            Next
            ' A bound never found stays at the Double default of 0. Numbers are concatenated as
            ' text in the current culture's format.
            Return "wm  [X: " & minx & "/" & maxx & ", Y: " & miny & "/" & maxy & "]"
        Else
            Return ""
        End If

    End Function


End Module
