' Stand-in for caspol.exe, the code access security tool of the .NET Framework, which this machine
' lacks (the UI runs it from Správa aplikace > Nastavení systému). It changes no policy: it writes
' the arguments it was given, one to a line, to caspol.log beside itself.
Module Caspol

    Sub Main(argumenty() As String)
        IO.File.WriteAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "caspol.log"), argumenty)
    End Sub

End Module
