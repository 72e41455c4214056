' Stand-in for webmap.exe, the web map viewer, which this machine lacks (the UI starts it from a
' row ULOHAEDIT of prg.cfg on the task's WebMap project, the .wm3 file). It shows no map: as a user
' saving the project would, it appends a comment line with the time to the .wm3 it was given, so
' that the file is changed and newer. It stays for a moment, as the viewer's window would, since the
' UI waits for that window (WaitForInputIdle) of a program that must still be running.
Module Webmap

    Sub Main(argumenty() As String)
        Threading.Thread.Sleep(2000)
        ' The project path is the whole argument text; it may hold spaces.
        Dim projekt As String = String.Join(" ", argumenty).Trim(""""c)
        If IO.File.Exists(projekt) Then IO.File.AppendAllText(projekt, "// uloženo " & Now.ToString("s") & vbCrLf)
    End Sub

End Module
