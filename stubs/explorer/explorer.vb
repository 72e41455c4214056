' Stand-in for explorer.exe, the file manager of Windows, which this machine lacks (the UI opens a
' folder in it: zobrazitSlozku, for the task folders and the program, user and temp folders). It
' shows nothing: it appends the folder it was given, a line a call, to explorer.log beside itself.
' Mono finds it in the current folder, so the UI is started from bin/ (see README).
Module Explorer

    Sub Main(argumenty() As String)
        IO.File.AppendAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "explorer.log"), {String.Join(" ", argumenty)})
    End Sub

End Module
