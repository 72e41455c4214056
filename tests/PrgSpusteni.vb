Imports System.IO
Imports System.Reflection

''' <summary>
''' Runs a computation program as the UI starts it (PROGRAM.exe ~U ~T ~X ~Y * OPTIONS...) on a task
''' folder that a test prepares; the program reads prg.cfg beside it, as shipped with the UI.
''' </summary>
Public Module PrgSpusteni

    Public Function novaUloha() As String
        Dim slozka As String = Path.Combine(Path.GetTempPath(), "testy-uloha-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(slozka)
        Return slozka
    End Function

    ''' <summary>A new task folder with the sample tables of a build (sample/&lt;build&gt;).</summary>
    Public Function ulohaZeVzoru(ByVal sestaveni As String) As String
        Dim slozka As String = novaUloha()
        For Each soubor In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample", sestaveni))
            File.Copy(soubor, Path.Combine(slozka, Path.GetFileName(soubor)))
        Next
        Return slozka
    End Function

    ''' <summary>Starts the program on the folder with the options and waits for its end.</summary>
    Public Sub spustit(ByVal program As String, ByVal slozka As String, ByVal ParamArray volby() As String)
        Dim info As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, program & ".exe"),
                                         "1/1 0 500 400 " & slozka & " " & String.Join(" ", volby)) With {.UseShellExecute = False}
        Using beh As Process = Process.Start(info)
            If Not beh.WaitForExit(180000) Then
                beh.Kill()
                Throw New TimeoutException(program & " did not end")
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Starts a program's main form in this process, as a user starting the program by hand (the
    ''' test host passes fewer arguments than the program needs): in FrmParams, TxtData gets the
    ''' folder, the options their values ("ChkQV=N", "GroupAgr=I", as ClassPrg.nastavitVolbu sets
    ''' them), and Spustit is pressed (Konec with the option "Konec"). With zastavit the main form is
    ''' asked to close at the run's first progress text, and the question is answered Yes.
    ''' </summary>
    Public Sub spustitRucne(ByVal okno As Form, ByVal slozka As String, ByVal zastavit As Boolean, ByVal ParamArray volby() As String)
        ' the program's prg.cfg is the one beside the tests
        okno.GetType().GetField("souborcfg", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(okno, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "prg.cfg"))
        Dim pozadano As Boolean = False
        If zastavit Then AddHandler okno.Controls.Find("LblUk", True)(0).TextChanged, Sub()
                                                                                         If pozadano Then Exit Sub
                                                                                         pozadano = True
                                                                                         okno.Close()
                                                                                     End Sub
        Using casovac As New Timer With {.Interval = 20}
            AddHandler casovac.Tick, Sub()
                                         For Each f As Form In Application.OpenForms
                                             If Not f.Visible OrElse Not f.Modal Then Continue For
                                             If TypeOf f Is DLLTOOLS.FrmMsgBox Then
                                                 CType(f.Controls.Find("BtnYes", True)(0), Button).PerformClick()
                                                 Exit For
                                             End If
                                             f.Controls.Find("TxtData", True)(0).Text = slozka
                                             Dim polozka As String = "SpustitToolStripMenuItem"
                                             For Each volba In volby
                                                 If volba = "Konec" Then polozka = "KonecToolStripMenuItem" Else DLLTOOLS.ClassPrg.nastavitVolbu(f.Controls.Find(Split(volba, "=")(0), True)(0), Split(volba, "=")(1))
                                             Next
                                             CType(f.Controls.Find("MenuL", True)(0), MenuStrip).Items(polozka).PerformClick()
                                             Exit For
                                         Next
                                     End Sub
            casovac.Start()
            okno.Show()
        End Using
        okno.Dispose()
    End Sub

End Module
