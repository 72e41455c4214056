' Deletes the selected task folders from the selected storage after the user confirms. It tells
' the user which task folders could not be removed, then refreshes the lists and reselects an item
' near the old position. It also opens the current task's solution log in a viewer. ulohaDel
' treats only a "YES" answer from zprava as consent to delete.
Imports System.IO
Imports DLLTOOLS.FrmMsgBox
Imports DLLTOOLS.FrmFileView

Partial Module ModulePublic


    ''' <summary>
    ''' Holds only the file name; ulohaShowLog puts adresarvar and a backslash in front of it.
    ''' </summary>
    Public fsouborlog As Object 'jméno souboru protokolu o řešení

    Sub ulohaDel()
        Dim About, Otazka, Pocet As Object
        Dim a, u, i As Object
        Dim s2 As Object
        If Not FrmMain.LstVarianta.SelectedItems.Count >= 1 Then Exit Sub
        'ptám se, jestli smazat
        If FrmMain.LstVarianta.SelectedItems.Count = 1 Then
            Otazka = zprava(FrmMain.Text, "Opravdu chcete odstranit úlohu """ & FrmMain.LstVarianta.SelectedItems(0).Text & """?" & vbCrLf & "Tato operace nenávratně odstraní všechna vstupní i výstupní data vybrané úlohy.", True, False, "QUESTION", "", "", "")
            About = "Úloha """ & FrmMain.LstVarianta.SelectedItems(0).Text & """ byla odstraněna."
            ' Pocet starts as the failure message, and the loop appends the name of each task
            ' whose folder still exists.
            Pocet = "Některé části úlohy nelze odstranit!" & vbCrLf & "Zavřete všechny aplikace a úlohu odstraňte smazáním její složky." & vbCrLf
        Else
            Otazka = zprava(FrmMain.Text, "Opravdu chcete odstranit " & FrmMain.LstVarianta.SelectedItems.Count & " úloh?" & vbCrLf & "Tato operace nenávratně odstraní všechna vstupní i výstupní data vybraných úloh.", True, False, "QUESTION", "", "", "")
            About = "Vybrané úlohy byly odstraněny." & vbCrLf & "Počet odstraněných úloh: " & FrmMain.LstVarianta.SelectedItems.Count
            Pocet = "Některé úlohy nebo jejich části nelze odstranit!" & vbCrLf & "Zavřete všechny aplikace a úlohy odstraňte smazáním jejich složek." & vbCrLf
        End If

        ' Errors from Kill and RmDir, such as locked files or subfolders, are passed over
        ' silently; the Directory.Exists check afterwards finds each folder that survived.
        On Error Resume Next
        FrmMain.Cursor = Cursors.WaitCursor

        Dim Pokracuj As Object = False
        If Otazka = "YES" Then
            ' Both indexes are saved before ulohyRefresh rebuilds the lists, so that the selection
            ' can be restored afterwards.
            u = FrmMain.LstUloziste.SelectedItems.Item(0).Index
            a = FrmMain.LstVarianta.SelectedItems.Item(0).Index
            ulohaAktivace("D", True)
            For i = 0 To FrmMain.LstVarianta.SelectedItems.Count - 1
                If FrmMain.LstVarianta.SelectedItems.Item(i).Text <> "" Then
                    s2 = FrmMain.LstUloziste.SelectedItems.Item(0).Text & "\" & FrmMain.LstVarianta.SelectedItems.Item(i).Text
                    ' Kill removes only the files directly inside the folder, so a folder that has
                    ' subfolders makes RmDir fail and gets reported.
                    Kill(s2 & "\*.*")
                    RmDir(s2)
                    If IO.Directory.Exists(s2) Then
                        Pokracuj = True
                        Pocet = Pocet & vbCrLf & "Úloha: " & FrmMain.LstVarianta.SelectedItems.Item(i).Text
                    End If
                End If
            Next
            If Pokracuj = True Then
                Call zprava(FrmMain.Text, Pocet, False, False, "CRITICAL", "", "", "")
            Else
                Call zprava(FrmMain.Text, About, False, False, "OK", "", "", "")
            End If

            Call ulohyRefresh("")
            FrmMain.LstUloziste.Items.Item(u).Selected = True
            FrmMain.LstVarianta.SelectedItems.Clear()
            ' Clamps to the last item: if the first selected task had index 5 and four tasks
            ' remain, a becomes 3.
            If a > FrmMain.LstVarianta.Items.Count - 1 Then a = FrmMain.LstVarianta.Items.Count - 1
            FrmMain.LstVarianta.Items.Item(a).Selected = True
            FrmMain.LstVarianta.SelectedItems.Item(0).EnsureVisible()
            FrmMain.LstVarianta.Focus()
        End If
        FrmMain.Cursor = Cursors.Default
    End Sub


    Sub ulohaShowLog()
        Dim fn As Object
        fn = adresarvar & "\" & fsouborlog
        ' When the log is missing, the message shows the full path that was tried.
        If File.Exists(fn) Then
            fileView("Protokol o řešení", fn, True, FrmMain)
        Else
            Call zprava(FrmMain.Text, "Soubor protokolu o řešení " & vbCrLf & fn & vbCrLf & "nebyl nalezen!", False, False, "CRITICAL", "", "", "")
        End If
    End Sub


End Module
