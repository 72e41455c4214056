Imports System.IO

''' <summary>
''' Runs a computation program as the UI starts it (PROGRAM.exe ~U ~T ~X ~Y * OPTIONS...) on a task
''' folder that a test prepares; the program reads prg.cfg beside it, as shipped with the UI.
''' </summary>
Public Module PrgSpusteni

    ''' <summary>A new empty task folder.</summary>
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

End Module
