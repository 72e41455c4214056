' Stand-in for vhbeditor.exe, the data editor of the water balance model, which this machine lacks
' (the UI starts it from the rows ULOHAEDIT of prg.cfg). It edits nothing. With the argument
' mode=check it checks the task: it writes kontrola.log beside itself (where the UI reads it)
' with its arguments and the files of the task's data folder; any other call does nothing. Either
' way it stays for a moment, as the editor's window would, since the UI waits for that window
' (WaitForInputIdle) of a program that must still be running.
Module Vhbeditor

    Sub Main(argumenty() As String)
        Threading.Thread.Sleep(2000)
        Dim kontrola As Boolean = False
        For Each a In argumenty
            If String.Equals(a, "mode=check", StringComparison.OrdinalIgnoreCase) Then kontrola = True
        Next
        If Not kontrola Then Exit Sub
        Dim protokol As New Text.StringBuilder
        protokol.AppendLine("Kontrola dat úlohy: " & String.Join(" ", argumenty))
        For Each a In argumenty
            If IO.Directory.Exists(a) Then
                For Each soubor In IO.Directory.GetFiles(a)
                    protokol.AppendLine("  " & IO.Path.GetFileName(soubor) & ": " & IO.File.ReadAllLines(soubor).Length & " řádků")
                Next
            End If
        Next
        protokol.AppendLine("Kontrola dokončena bez chyb.")
        IO.File.WriteAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "kontrola.log"), protokol.ToString())
    End Sub

End Module
