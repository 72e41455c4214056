' Extracts a zip archive into a working folder, and packs a folder into a zip archive. Each step
' reports progress on the main form at the midpoint and at the end of the ukod–ukdo range. unZip
' empties the working folder first, requires exactly one top-level subfolder, and returns that
' subfolder's path. doZip removes any existing target file and returns the zip path. Both delete
' partial output and return "ERR" on a runtime error, but return Nothing after showing a
' validation message.
Imports System.IO
Imports System.IO.Compression
Imports DLLTOOLS

Module ModuleZip
#Region "Práce se zip"
    Public Function unZip(zipfile As String, unzipfolder As String, ukod As Integer, ukdo As Integer, starttime As Date, uktext As String) As String

        ' Deletion errors, such as the folder not existing, are ignored; the Directory.Exists
        ' check below shows whether removal actually worked.
        On Error Resume Next
        My.Computer.FileSystem.DeleteDirectory(unzipfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)

        On Error GoTo ERRHAND
        If Directory.Exists(unzipfolder) Then
            FrmMsgBox.zprava(FrmMain.Text, "Operaci nelze provést, protože pracovní složka obsahuje neplatné soubory, které se nepodařilo odstranit." & vbCrLf & "Odstraňte složku """ & unzipfolder & """ a operaci opakujte.", False, False, "CRITICAL", "", "", "")
            Exit Function
        End If

        'pro kopirovani vytvorim adresar
        My.Computer.FileSystem.CreateDirectory(unzipfolder)

        ' The midpoint is ukod + (ukdo - ukod) * 0.5; for example, ukod 20 and ukdo 60 give 40.
        ClassProgress.zpracProgress("0", (ukod + ((ukdo - ukod) * 0.5)), "analýza archivu zip",
                      FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, uktext)

        IO.Compression.ZipFile.ExtractToDirectory(zipfile, unzipfolder)

        ClassProgress.zpracProgress("0", (ukdo), "analýza archivu zip",
                      FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, uktext)

        'načtu všechny podadresáře z vybraného adresáře
        Dim listaresaru As String() = Directory.GetDirectories(unzipfolder)
        'pokud je adresářů více než 1, je zrejme soubor zip špatně připravený
        If listaresaru.Length > 1 Then
            FrmMsgBox.zprava(FrmMain.Text, "Data uložená v zip souboru nelze načíst." & vbCrLf &
                           "Soubor zip musí obsahovat pouze jednu úlohu (složku)!", False, False, "CRITICAL", "", "", "")
            Exit Function
        End If
        If listaresaru.Length = 0 Then
            FrmMsgBox.zprava(FrmMain.Text, "Data uložená v zip souboru nelze načíst." & vbCrLf &
                           "Soubor zip musí obsahovat data úlohy uložená ve složce!", False, False, "CRITICAL", "", "", "")
            Exit Function
        End If
        ' Only subdirectories are counted, so loose files at the archive root neither cause
        ' rejection nor get returned.
        unZip = listaresaru(0)
        Exit Function

ERRHAND:
        ' Errors are suppressed again so that cleanup cannot jump back into this handler.
        On Error Resume Next
        My.Computer.FileSystem.DeleteDirectory(unzipfolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
        unZip = "ERR"
    End Function

    Public Function doZip(filefolder As String, zipfile As String, ukod As Integer, ukdo As Integer, starttime As Date, uktext As String) As String

        On Error Resume Next
        My.Computer.FileSystem.DeleteFile(zipfile)

        On Error GoTo ERRHAND
        If File.Exists(zipfile) Then
            FrmMsgBox.zprava(FrmMain.Text, "Operaci nelze provést, cílový soubor již existuje a nelze jej přepsat." & vbCrLf &
                           "Odstraňte soubor """ & zipfile & """ a operaci opakujte.", False, False, "CRITICAL", "", "", "")
            Exit Function
        End If

        ClassProgress.zpracProgress("0", (ukod + ((ukdo - ukod) * 0.5)), "ukládání do archivu zip",
                      FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, uktext)

        ' The True argument keeps filefolder itself as the archive's single root folder, which is
        ' the layout unZip requires.
        IO.Compression.ZipFile.CreateFromDirectory(filefolder, zipfile, CompressionLevel.Optimal, True)

        ClassProgress.zpracProgress("0", (ukdo), "ukládání do archivu zip",
                      FrmMain.ProgressUk, FrmMain.LblUk, FrmMain.LblUkT, "", starttime, uktext)
        doZip = zipfile
        Exit Function
ERRHAND:
        On Error Resume Next
        ' Removes any partially written archive before "ERR" is returned.
        My.Computer.FileSystem.DeleteFile(zipfile)
        doZip = "ERR"
    End Function
#End Region

End Module
