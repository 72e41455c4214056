Imports System.Windows.Forms

Public Class ClassProgress
    Public Shared Function progressPositionX(ByVal pozicex, ByVal sirkaoknaukazatele, ByVal obrazovka)
        'vrací pozici x okna ukazatele progressu programu
        Dim pozicex0 = obrazovka.WorkingArea.Left
        ' The first letter picks the anchor and an optional number may follow; a plain number puts
        ' the window's centre on that pixel, e.g. "500" with width 200 gives 400.
        If Mid(pozicex, 1, 1) = "L" Then
            'vlevo
            If IsNumeric(Mid(pozicex, 2)) Then
                'konkretni cisclo v desitkach pixelu zleva pracovni plochy
                pozicex0 = CInt(Mid(pozicex, 2))
            Else
                'pouze vlevo
                pozicex0 = obrazovka.WorkingArea.Left
            End If
        ElseIf Mid(pozicex, 1, 1) = "R" Then
            'vpravo
            If IsNumeric(Mid(pozicex, 2)) Then
                'konkretni cisclo v desitkach pixelu zprava pracovni plochy
                pozicex0 = CInt(Mid(pozicex, 2)) - sirkaoknaukazatele
            Else
                'pouze vpravo
                pozicex0 = obrazovka.WorkingArea.Width + obrazovka.WorkingArea.Left - sirkaoknaukazatele
            End If
        ElseIf Mid(pozicex, 1, 1) = "C" Then
            'stred
            If IsNumeric(Mid(pozicex, 2)) Then
                'konkretni cisclo v desitkach pixelu zleva pracovni plochy od stredu
                pozicex0 = (CInt(Mid(pozicex, 2)) / 2) + sirkaoknaukazatele / 2
            Else
                'pouze stred
                pozicex0 = obrazovka.WorkingArea.Left + obrazovka.WorkingArea.Width / 2 - sirkaoknaukazatele / 2
            End If
        ElseIf IsNumeric(pozicex) Then
            'cisclo - pozice v pixelech
            pozicex0 = pozicex - sirkaoknaukazatele / 2
        End If
        Return pozicex0
    End Function
    Public Shared Function progressPositionY(ByVal pozicey, ByVal vyskaoknaukazatele, ByVal obrazovka)
        'vrací pozici y okna ukazatele progressu programu
        Dim pozicey0 As Object = 1
        If Mid(pozicey, 1, 1) = "T" Then
            'vrchu
            If IsNumeric(Mid(pozicey, 2)) Then
                'konkretni cisclo v desitkach pixelu shora pracovni plochy
                pozicey0 = CInt(Mid(pozicey, 2))
            Else
                'pouze nahore
                pozicey0 = obrazovka.WorkingArea.Top
            End If
        ElseIf Mid(pozicey, 1, 1) = "B" Then
            'spodu
            If IsNumeric(Mid(pozicey, 2)) Then
                'konkretni cisclo v desitkach pixelu od dolu pracovni plochy
                pozicey0 = CInt(Mid(pozicey, 2)) - vyskaoknaukazatele
            Else
                'pouze zespodu
                pozicey0 = obrazovka.WorkingArea.Height + obrazovka.WorkingArea.Top - vyskaoknaukazatele
            End If
        ElseIf Mid(pozicey, 1, 1) = "C" Then
            'stred
            If IsNumeric(Mid(pozicey, 2)) Then
                'konkretni cisclo v desitkach pixelu od stredu pracovni plochy
                pozicey0 = (CInt(Mid(pozicey, 2)) / 2) + vyskaoknaukazatele / 2
            Else
                'pouze stred
                pozicey0 = obrazovka.WorkingArea.Top + obrazovka.WorkingArea.Height / 2 - vyskaoknaukazatele / 2
            End If
        ElseIf IsNumeric(pozicey) Then
            'cisclo - pozice v pixelech
            pozicey0 = pozicey - vyskaoknaukazatele / 2
        End If
        Return pozicey0
    End Function
    Public Shared Function zpracProgress(ByVal fazevypoctu As String, ByVal procenta As Double, ByVal text As String,
                                         ByRef ukprogressbar As Object, ByRef uklabel As Object, ByRef uklabelt As Object,
                                         Optional ByVal logfile As String = "", Optional ByVal starttime As DateTime = Nothing,
                                         Optional ByVal prglognm As String = "") As String
        'zpracuje prubeh zobrazeni progressu
        '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
        'vypocet procenta vyslednych procent
        'fazevypoctu = aktualni faze vypoctu - musi byt oddeleno lomitkem
        'procenta = procenta zpracovani faze
        'text = text status
        'ukprogressbar = ukazatel stavu zpracovani - progresbar
        'uklabel = ukazatel stavu zpracovani - label - pouze jedna radka
        'uklabelt = ukazatel stavu zpracovani - label pro zobrazeni velkeho textu
        'logfile = soubor log nebo prazdny = pokud prazdny pak nebude probihat logovani
        'starttime - cas startu operace
        'prglognm - nazev programu pro logovani
        On Error Resume Next

        ' A phase without a slash counts as the whole job, so the phase share is 100 %.
        If InStr(fazevypoctu, "/") = 0 Then
            fazevypoctu = "1/1"
        End If
        ' Only the first two parts of the split are read, so "2/4/9" acts as "2/4".
        Dim castifaze = Split(fazevypoctu, "/")
        If Not (IsNumeric(castifaze(0)) And IsNumeric(castifaze(1))) Then
            fazevypoctu = "1/1"
            castifaze = Split(fazevypoctu, "/")
        ElseIf castifaze(0) = 0 Or castifaze(1) = 0 Then
            ' A zero phase or phase count would give a negative share or a division by zero, so it
            ' falls back to one phase.
            fazevypoctu = "1/1"
            castifaze = Split(fazevypoctu, "/")
        ElseIf CDbl(castifaze(0)) > CDbl(castifaze(1)) Then
            ' A phase past the count is clamped to the last phase, e.g. "5/3" becomes "3/3", which
            ' keeps the total at or below 100 %.
            fazevypoctu = castifaze(1) & "/" & castifaze(1)
            castifaze = Split(fazevypoctu, "/")
        End If
        ' Example: phase "2/4" at 50 % gives (2-1)/4*100 = 25 for finished phases plus 50*(1/4) =
        ' 12.5, so the bar shows 37.5 %.
        Dim procentafazi = ((castifaze(0) - 1) / castifaze(1)) * 100
        Dim procentacelkem = procentafazi + (procenta * (1 / castifaze(1)))
        If Not IsNothing(ukprogressbar) Then
            If ukprogressbar.ToString <> "" Then
                ukprogressbar.Value = procentacelkem
            End If
        End If
        'zapis do ukazatele v labelu uklabel
        If Not IsNothing(uklabel) Then
            If uklabel.ToString <> "" Then
                Dim textukazatele = prglognm
                Dim zkraceno = False
                If text <> "" Then
                    textukazatele = textukazatele & " - probíhá: " & text
                End If
                'v labelu nevejde cely text progressu
                Do While TextRenderer.MeasureText(textukazatele, uklabel.Font).Width > uklabel.Width - 5
                    ' Drops one character at a time until the text fits the label width less a 5
                    ' px margin.
                    textukazatele = Mid(textukazatele, 1, Len(textukazatele) - 1)
                    zkraceno = True
                Loop
                If zkraceno = True Then
                    ' The last three kept characters are swapped for "..." to show the text was
                    ' cut.
                    textukazatele = Mid(textukazatele, 1, Len(textukazatele) - 3) & "..."
                End If
                uklabel.text = textukazatele
            End If
        End If
        'logovani
        If logfile <> "" Then
            ' The file is opened and closed on every call, so each line is written before the job
            ' goes on.
            Dim fl = FreeFile()
            FileOpen(fl, logfile, OpenMode.Append)
            ' CRLF is replaced before LF so each pair gives one space and one status always stays
            ' on one log line.
            Dim textlogu = Replace(text, vbCrLf, " ")
            textlogu = Replace(textlogu, vbLf, " ")
            PrintLine(fl, Format(Now(), "dd.MM.yyyy HH:mm:ss") & " " & prglognm & ": " & textlogu)
            FileClose(fl)
        End If
        'formatovat cas
        Dim casprogress = DateDiff(DateInterval.Second, starttime, Now)
        Dim texttime = formatovatCas(casprogress)
        Dim textzbyva = "?"
        If procentacelkem > 0 Then
            'odhad zpracovaneho casu
            Dim zbzpracas = (casprogress * (100 - procentacelkem)) / procentacelkem
            textzbyva = formatovatCas(zbzpracas)
        End If
        'zapis do ukazatele v labelu uklabelt
        Dim procentaZaokr = Math.Round(procentacelkem)
        If Not IsNothing(uklabelt) Then
            If uklabelt.ToString <> "" Then
                If text <> "" Then
                    uklabelt.Text = "čas zpracování: " & texttime & ", zpracováno: " & procentaZaokr & " %, probíhá fáze výpočtu: " & fazevypoctu
                Else
                    ' Empty status text clears the detail label.
                    uklabelt.Text = ""
                End If
            End If
        End If
        Return text
    End Function
    Public Shared Function formatovatCas(ByVal timesec As Double) As String
        'formatovat cas
        Const minuta = 60
        Const hodina = 3600
        Dim texttime
        ' Minutes are truncated: 119 s gives "1 min"; 5460 s gives "1:31 hod".
        If timesec < minuta Then
            'vraceni sekund
            texttime = Int(timesec) & " s"
        ElseIf timesec < hodina Then
            'cas ve formatu min
            texttime = Int(timesec / minuta) & " min"
        Else
            'cas ve formatu 00:00 hod
            texttime = Int(timesec / hodina) & ":" &
                        Format(Int((timesec Mod hodina) / minuta), "00") & " hod"
        End If
        Return texttime
    End Function
    Public Shared Function formatovatVelikost(ByVal velikostsouboru As Double) As String
        'formatovat velikost souboru - parametr v bytech
        Const kb = 1024
        Const mb = 1024 * kb
        Const gb = 1024 * mb
        Dim texttxt
        ' Thresholds pick the unit and decimals: 5000 B gives 4.9 kB, 500000 B gives 488 kB; the
        ' decimal separator follows the current culture.
        If velikostsouboru < kb Then
            texttxt = Format(velikostsouboru, "##0") & " B"
        ElseIf velikostsouboru < (mb / 10) Then
            texttxt = Format(velikostsouboru / kb, "##0.0") & " kB"
        ElseIf velikostsouboru < (kb * kb) Then
            texttxt = Format(velikostsouboru / kb, "##0") & " kB"
        ElseIf velikostsouboru < (gb / 10) Then
            texttxt = Format(velikostsouboru / mb, "##0.0") & " MB"
        ElseIf velikostsouboru < gb Then
            texttxt = Format(velikostsouboru / mb, "##0") & " MB"
        Else
            texttxt = Format(velikostsouboru / gb, "##0.0") & " GB"
        End If
        Return texttxt
    End Function
End Class
