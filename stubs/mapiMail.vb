' Stand-in for the Simple MAPI mail helper, which hands a message to the system's mail client
' through MAPI32.dll; this machine has neither. It keeps the two members the UI calls and does the
' work a user can check: each message goes, with copies of its attachments, into a folder of its
' own under the outbox that the environment variable MAPIMAIL_OUTBOX names (by default the folder
' "outbox" beside the program). sendMail returns "ERR" when the message cannot be written.
Public Class mapiMail

    Private ReadOnly prilohy As New List(Of String)

    Public Sub addAttachment(ByVal soubor As String)
        prilohy.Add(soubor)
    End Sub

    Public Function sendMail(ByVal predmet As String, ByVal text As String) As String
        Try
            Dim outbox As String = Environment.GetEnvironmentVariable("MAPIMAIL_OUTBOX")
            If String.IsNullOrEmpty(outbox) Then outbox = IO.Path.Combine(Application.StartupPath, "outbox")
            Dim zprava As String = IO.Path.Combine(outbox, Format(Now, "yyyyMMdd-HHmmss-fff"))
            IO.Directory.CreateDirectory(zprava)
            IO.File.WriteAllText(IO.Path.Combine(zprava, "message.txt"), "Subject: " & predmet & vbCrLf & vbCrLf & text, System.Text.Encoding.UTF8)
            For Each soubor As String In prilohy
                IO.File.Copy(soubor, IO.Path.Combine(zprava, IO.Path.GetFileName(soubor)))
            Next
            Return "OK"
        Catch
            Return "ERR"
        End Try
    End Function

End Class
