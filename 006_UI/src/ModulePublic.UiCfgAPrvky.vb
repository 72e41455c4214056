' Rewrites or appends a "key#value" line in the UI config file, and shows or hides a label and its
' control depending on whether a caption is given.
Partial Module ModulePublic



    Sub konfiguraceUiCfgModifikovat(ByVal parametr, ByVal hodnota)
        ' Any error, such as an unreadable file, jumps to err_ and the sub ends without raising
        ' it.
        On Error GoTo err_
        Dim fileReader() As String
        Dim i
        fileReader = IO.File.ReadAllLines(souboruicfg)
        Dim nenalezen
        nenalezen = False
        For i = 0 To UBound(fileReader)
            ' The match is case-insensitive and must start the line, and the trailing "#" keeps a
            ' key from matching a longer key.
            If InStr(fileReader(i), parametr & "#", CompareMethod.Text) = 1 Then
                fileReader(i) = parametr & "#" & hodnota
                nenalezen = True
                Exit For
            End If
        Next
        If nenalezen = False Then
            ' A key that is not found is added as a new last line.
            ReDim Preserve fileReader(UBound(fileReader) + 1)
            fileReader(UBound(fileReader)) = parametr & "#" & hodnota
        End If
        IO.File.WriteAllLines(souboruicfg, fileReader)
err_:

    End Sub

    Function zobrazeniPrvku(ByRef prvekLbl As Object, ByVal prvekTxt As Object, ByVal popis As String)
        prvekLbl.Text = popis

        ' An empty caption hides both controls and returns False.
        If popis = "" Then
            prvekLbl.Visible = False
            prvekTxt.Visible = False
            Return False
        Else
            prvekLbl.Visible = True
            prvekTxt.Visible = True
            Return True
        End If
    End Function


End Module
