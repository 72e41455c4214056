' Rebuilds the task list from the subfolders of the selected storage folder and saves or reads
' task info files made of KEY#value lines. ulohyRefresh lists each subfolder that holds an info
' file and reads its SESTAVENI and DATUM values. It greys out tasks whose SESTAVENI differs from
' uimode, sets the shared-data label, restores the selection, scrolls, and then calls infoNacist.
' infoUlozit writes the same line format, closing the fslock streams before the write and
' reopening them afterwards. popisRadek keeps each value on one line, ulohaStav maps a state code
' to its text, and log appends timestamped lines.
Imports System.IO
Imports System.IO.Compression
Imports UI.modulsoubory
Imports DLLTOOLS.FrmMsgBox

Partial Module ModulePublic
                          '2. rozmer = od 0 do X

    Public Sub ulohyRefresh(vyber)

        ' With an Object parameter, a passed 0 or empty string also equals Nothing, so index 0 is
        ' treated the same as no choice and the current selection index is kept instead.
        If vyber = Nothing And FrmMain.LstVarianta.SelectedItems.Count > 0 Then vyber = FrmMain.LstVarianta.SelectedItems(0).Index
        FrmMain.LstVarianta.Items.Clear()
        ' These defaults mean no shared data; they are replaced below only when the shared folder
        ' exists under the storage folder.
        FrmMain.LblVarianta.Image = FrmMain.ImageListLblVarianta.Images(0)
        FrmMain.ToolTip.SetToolTip(FrmMain.LblVarianta, "Informace:" & vbNewLine & "Úlohy ve složce nesdílejí žádná společná data." & vbNewLine & "S každou úlohou lze pracovat bez omezení zcela samostatně.")

        Dim adresare
        Dim i
        Dim ulohaX
        Dim line
        Dim ulohadatum, ulohatyp
        Dim ulohapolozka As ListViewItem

        If FrmMain.LstUloziste.SelectedItems.Count > 0 Then
            If IO.Directory.Exists(FrmMain.LstUloziste.SelectedItems(0).Text) Then

                FrmMain.LstVarianta.Enabled = False
                adresare = IO.Directory.GetDirectories(FrmMain.LstUloziste.SelectedItems(0).Text)

                For i = 0 To UBound(adresare)
                    ' Dir called on a full folder path with the Directory attribute returns only
                    ' its last name component, which becomes the item text.
                    ulohaX = Dir(adresare(i), FileAttribute.Directory)
                    If File.Exists(adresare(i) & "\" & fsouborinfo) Then
                        ulohapolozka = FrmMain.LstVarianta.Items.Add(ulohaX)
                        ulohapolozka.ForeColor = Color.Black
                        ' An empty Tag marks a task built by the current build; otherwise Tag
                        ' holds the other build's name, as set below.
                        ulohapolozka.Tag = ""

                        ulohadatum = "----"
                        ulohatyp = "----"
                        ' File number 1 is fixed here and in infoUlozit, so the two must never
                        ' have a file open at the same time.
                        FileOpen(1, adresare(i) & "\" & fsouborinfo, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                        Do Until EOF(1)
                            ' "SESTAVENI#X" splits into line(0)="SESTAVENI" and line(1)="X"; a
                            ' line without "#" gives one element, but line(1) is read only after a
                            ' key matches.
                            line = Split(LineInput(1), "#")

                            If line(0) = "SESTAVENI" Then
                                ' For example, when uimode is "A" and the file says "SESTAVENI#B",
                                ' the item turns gray and its Tag becomes "B".
                                If line(1) <> uimode Then
                                    ulohapolozka.ForeColor = Color.Gray
                                    ulohapolozka.Tag = line(1)
                                End If
                                ulohatyp = line(1)
                            End If

                            If line(0) = "DATUM" Then ulohadatum = line(1)

                        Loop
                        FileClose(1) 'fsouborinfo

                        ulohapolozka.ToolTipText = "Úloha: " & ulohapolozka.Text & vbNewLine & "Typ úlohy/sestavení: " & ulohatyp & vbNewLine & "Datum řešení: " & ulohadatum

                    End If
                Next i
                FrmMain.LstVarianta.Enabled = True

                Dim dir_sdilena
                dir_sdilena = Path.Combine(FrmMain.LstUloziste.SelectedItems(0).Text, fslozkashared)
                If IO.Directory.Exists(dir_sdilena) Then

                    ' Image index 2 means the shared folder holds files, 1 means it exists but is
                    ' empty, and 0 (set above) means it does not exist.
                    If IO.Directory.GetFiles(dir_sdilena).Length > 0 Then
                        FrmMain.LblVarianta.Image = FrmMain.ImageListLblVarianta.Images(2)
                        FrmMain.ToolTip.SetToolTip(FrmMain.LblVarianta, "Informace:" & vbNewLine & "Úlohy ve složce sdílejí společná data (celkem " & IO.Directory.GetFiles(dir_sdilena).Length & " souborů)." & vbNewLine & "Sdílená data jsou uložena ve složce """ & fslozkashared & """:" & vbNewLine & Join(IO.Directory.GetFiles(dir_sdilena), vbNewLine))
                    Else
                        FrmMain.LblVarianta.Image = FrmMain.ImageListLblVarianta.Images(1)
                        FrmMain.ToolTip.SetToolTip(FrmMain.LblVarianta, "Informace:" & vbNewLine & "Úlohy ve složce mohou sdílet společná data (žádná data ale aktuálně nesdílejí)." & vbNewLine & "Sdílená data lze vložit do složky """ & fslozkashared & """.")
                    End If

                End If


            Else
                ' If the user answers YES, the folder is removed and the Sub exits, so infoNacist
                ' is not called on that path.
                ulohaX = zprava(FrmMain.Text, "Složka úloh """ & FrmMain.LstUloziste.SelectedItems(0).Text & """ nebyla nalezena!" & vbNewLine & "Odstranit složku ze seznamu?", True, False, "EXCLAMATION", "", "", "")
                If ulohaX = "YES" Then
                    ulozisteDel()
                    Exit Sub
                End If
            End If

            FrmMain.LstVarianta.SelectedItems.Clear()
            ' A numeric vyber is taken as an index; any other value is matched against item texts,
            ' which are folder names.
            If vyber = Nothing Then vyber = 0
            If IsNumeric(vyber) AndAlso vyber < FrmMain.LstVarianta.Items.Count Then
                FrmMain.LstVarianta.Items.Item(vyber).Selected = True
            Else
                For i = 0 To FrmMain.LstVarianta.Items.Count - 1
                    If FrmMain.LstVarianta.Items.Item(i).Text = vyber.ToString Then
                        FrmMain.LstVarianta.Items.Item(i).Selected = True
                        Exit For
                    End If
                Next i
            End If
            ' If the stored index is out of range or the name is no longer listed, the first task
            ' is selected.
            If FrmMain.LstVarianta.SelectedItems.Count = 0 And FrmMain.LstVarianta.Items.Count > 0 Then FrmMain.LstVarianta.Items(0).Selected = True

            ulohyScroll()

        End If

        ' This runs even when no storage folder is selected, which leaves the task list empty.
        infoNacist(True)

    End Sub

    Public Sub ulohyScroll()
        If FrmMain.LstVarianta.SelectedItems.Count > 0 Then
            Dim x
            ' Scrolls to three items below the selection so the next tasks stay visible; selected
            ' index 5 of 7 items gives 8, clamped to 6.
            x = FrmMain.LstVarianta.SelectedItems(0).Index + 3
            If x > FrmMain.LstVarianta.Items.Count - 1 Then x = FrmMain.LstVarianta.Items.Count - 1
            FrmMain.LstVarianta.Items(x).EnsureVisible()
        End If

    End Sub

    Public Sub infoUlozit(zdialogu As Boolean, Optional souborinfo As String = "", Optional msgstart As Boolean = False, Optional msgend As Boolean = False, Optional ulohaid As String = "", Optional datum As String = "", Optional kodstavu As String = "", Optional text1 As String = "", Optional text2 As String = "", Optional text3 As String = "", Optional text4 As String = "", Optional text5 As String = "", Optional text6 As String = "")
        Dim vystup
        Dim radek
        Dim j 'pomocna pro pocitadlo

        On Error GoTo chyba


        ' Without pending changes nothing is written, so callers may call this unconditionally.
        If zmenyinfo = False Then Exit Sub


        If FrmMain.LstVarianta.SelectedItems.Count > 1 Then
            zprava(FrmMain.Text, "Při výběru více úloh najednou nelze editovat a ukládat změny v informacích o úloze!", False, False, "CRITICAL", "", "", "")
            Exit Sub
        End If

        If msgstart Then
            vystup = zprava(FrmMain.Text, "Uložit změny provedené v informacích o úloze?", True, False, "QUESTION", "", "", "")
            If vystup = "NO" Then
                zmenyinfo = False
                Exit Sub
            End If
        End If


        'nazev-------------------------
        If souborinfo = "" Then souborinfo = zmenydat(10)

        ' For dialog saves, empty arguments are filled from zmenydat slots 1, 2, 11 and 4–9, with
        ' slot 10 holding the file path; every value except the ID passes through popisRadek.
        If zdialogu Then

            If ulohaid = "" Then ulohaid = zmenydat(1)
            If datum = "" Then datum = popisRadek(zmenydat(2))
            If kodstavu = "" Then kodstavu = popisRadek(zmenydat(11))
            If text1 = "" Then text1 = popisRadek(zmenydat(4))
            If text2 = "" Then text2 = popisRadek(zmenydat(5))
            If text3 = "" Then text3 = popisRadek(zmenydat(6))
            If text4 = "" Then text4 = popisRadek(zmenydat(7))
            If text5 = "" Then text5 = popisRadek(zmenydat(8))
            If text6 = "" Then text6 = popisRadek(zmenydat(9))

        End If

        ' The held streams are closed first so that the info file can be opened for output; they
        ' are reopened read-only with FileShare.Read after the write.
        For j = 0 To UBound(fslock)
            fslock(j).Close()
        Next j

        ' Output mode truncates the file, and SESTAVENI is always written as the current uimode,
        ' so after saving, ulohyRefresh shows the task in black.
        FileOpen(1, souborinfo, OpenMode.Output)

        PrintLine(1, "ULOHA_ID#" & ulohaid)
        PrintLine(1, "SESTAVENI#" & uimode)
        PrintLine(1, "DATUM#" & datum)
        PrintLine(1, "STAV#" & kodstavu)
        PrintLine(1, "TEXT1#" & text1)
        PrintLine(1, "TEXT2#" & text2)
        PrintLine(1, "TEXT3#" & text3)
        PrintLine(1, "TEXT4#" & text4)
        PrintLine(1, "TEXT5#" & text5)
        PrintLine(1, "TEXT6#" & text6)

        FileClose(1)

        For j = 0 To UBound(fslock)
            fslock(j) = File.Open(fslock(j).Name, FileMode.Open, FileAccess.Read, FileShare.Read)
        Next j

        ' The change flag is cleared only for dialog saves; direct calls with arguments leave it
        ' unchanged.
        If zdialogu Then
            zmenyinfo = False
        End If
        If msgend Then
            zprava(FrmMain.Text, "Změny v informacích o úloze byly uloženy.", False, False, "OK", "", "", "")
        End If

        Exit Sub


chyba:
        zprava(FrmMain.Text, "Chyba při pokusu o uložení informací o úloze!", False, False, "CRITICAL", "", "", "")
        Resume uvolnit

uvolnit:
        ' After a failed write the info file is closed and every released stream is held again.
        On Error Resume Next
        FileClose(1)
        For j = 0 To UBound(fslock)
            ' A closed FileStream reports CanRead as False, so only the streams closed before the
            ' failure are opened again.
            If Not fslock(j).CanRead Then fslock(j) = File.Open(fslock(j).Name, FileMode.Open, FileAccess.Read, FileShare.Read)
        Next j


    End Sub


    ''' <summary>
    ''' Line breaks become "~" and "#" becomes a space, so a value cannot split its KEY#value line;
    ''' for example, "a" &amp; vbCrLf &amp; "b#c" gives "a~b c". CRLF is replaced first so that it
    ''' yields a single "~" rather than two.
    ''' </summary>
    Public Function popisRadek(text)

        text = Replace(text, vbNewLine, "~")
        text = Replace(text, Chr(13), "~")
        text = Replace(text, vbLf, "~")
        text = Replace(text, "#", " ")

        popisRadek = text

    End Function

    ''' <summary>
    ''' Tag keeps the raw code, while the text shows row 2 of the first ulohy column whose row 1
    ''' equals the code; an unmatched code is shown as is, and an empty code leaves the box
    ''' unchanged.
    ''' </summary>
    Public Sub ulohaStav(kod)
        Dim i

        If kod <> "" Then
            FrmMain.TxtUlohaStav.Tag = kod
            FrmMain.TxtUlohaStav.Text = kod

            For i = 0 To UBound(ulohy, 2)
                If ulohy(1, i) = kod Then
                    FrmMain.TxtUlohaStav.Text = ulohy(2, i)
                    Exit For
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Any error, such as an unwritable path, is ignored, so a logging failure never interrupts the
    ''' caller; an empty path means the default log file in adresarvar.
    ''' </summary>
    Public Sub log(souborlog As String, append As Boolean, uiinfo As Boolean, informace As String)

        On Error Resume Next

        Dim fslog

        If souborlog = "" Then souborlog = adresarvar & "\" & fsouborlog

        ' FreeFile picks an unused number instead of the fixed 1, so logging can happen while an
        ' info file is open.
        fslog = FreeFile()
        If append Then
            FileOpen(fslog, souborlog, OpenMode.Append)
        Else
            FileOpen(fslog, souborlog, OpenMode.Output)
        End If


        ' The header block starts with a "..." separator line, followed by the program, the build
        ' and the user/machine lines, each with the same timestamp format.
        If uiinfo Then
            PrintLine(fslog, "...")
            PrintLine(fslog, Format(Now(), "dd.MM.yyyy HH:mm:ss") & " UI: " & prgfullname & " " & prgverze)
            PrintLine(fslog, Format(Now(), "dd.MM.yyyy HH:mm:ss") & " UI: Sestavení:        " & uimode & " " & uimodev)
            PrintLine(fslog, Format(Now(), "dd.MM.yyyy HH:mm:ss") & " UI: Uživatel/počítač: " & Environment.UserName & "/" & Environment.MachineName)
        End If

        If informace <> "" Then PrintLine(fslog, Format(Now(), "dd.MM.yyyy HH:mm:ss") & " UI: " & informace)

        FileClose(fslog)

    End Sub

End Module
