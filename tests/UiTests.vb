Imports System.IO
Imports Xunit
Imports UI

''' <summary>
''' A prepared exe folder for the UI: the configuration and sample tables that ship with the
''' program, an empty task folder and a user folder of its own, set into the module's paths before
''' the main form loads.
''' </summary>
Public Module UiSlozka

    Private pripraveno As String = ""

    Public Function pripravit() As String
        If pripraveno <> "" Then Return pripraveno
        Dim exe As String = Path.Combine(Path.GetTempPath(), "testy-ui-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(exe, "data"))
        For Each soubor In {"prg.cfg", "ui.cfg"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, soubor), Path.Combine(exe, soubor))
        Next
        My.Computer.FileSystem.CopyDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample"), Path.Combine(exe, "sample"))
        adresarexe = exe
        adresardata = exe & "\data"
        adresarsample = exe & "\sample"
        souboruicfg = exe & "\ui.cfg"
        souborprgcfg = exe & "\prg.cfg"
        adresarusr = exe & "\usr"
        adresartmp = adresarusr & "\temp"
        souborset = adresarusr & "\ui.set"
        pripraveno = exe
        Return exe
    End Function

    Public Function hlavniOkno() As FrmMain
        pripravit()
        Dim okno As FrmMain = Global.UI.My.MyProject.Forms.FrmMain
        If Not okno.Visible Then
            okno.Show()
            ' The test host's own arguments stand where the UI reads its list of builds, so the
            ' configuration is loaded once more as a plain start would.
            params = {"UI.exe"}
            uimode = ""
            konfiguraceNacist(False, False, "")
        End If
        Application.DoEvents()
        Return okno
    End Function

End Module

Public Class UiStartTests

    <Fact>
    Public Sub MainWindowComesUpWithItsBuildTaskFolderAndMenus()
        Dim exe As String = pripravit()
        Dim okno As FrmMain = hlavniOkno()
        Assert.EndsWith(".UI (sestavení VHB)", okno.Text)
        Assert.Equal(exe & "\data", okno.LstUloziste.Items(0).Text)
        Assert.True(okno.LstUloziste.Items(0).Selected)
        Assert.True(okno.MenuUloha.Visible)
        Assert.Equal("Nápověda", okno.MenuNap.Text)
        ' the two help items every user gets
        Assert.Equal("HELP#ABOUT", okno.MenuNap.DropDownItems(okno.MenuNap.DropDownItems.Count - 1).Tag)
        ' the start remembers the default task folder
        Assert.Contains("FOLDER#" & exe & "\data", File.ReadAllText(souborset))
    End Sub

End Class
