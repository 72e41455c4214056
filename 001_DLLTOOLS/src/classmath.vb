Public Class ClassMath
    ' max / min
    Public Shared Function maxHodnota(ByVal hodnota1, ByVal hodnota2)
        If IsNumeric(hodnota1) And IsNumeric(hodnota2) Then
            hodnota1 = CDbl(hodnota1)
            hodnota2 = CDbl(hodnota2)
            If hodnota1 > hodnota2 Then
                Return hodnota1
            Else
                Return hodnota2
            End If
        Else
            ' If either value is not numeric, both are compared as text, so "9" beats "10". An
            ' empty string counts as missing and the other value wins.
            hodnota1 = CStr(hodnota1)
            hodnota2 = CStr(hodnota2)
            If hodnota1 = "" Then
                Return hodnota2
            ElseIf hodnota2 = "" Then
                Return hodnota1
            ElseIf hodnota1 > hodnota2 Then
                Return hodnota1
            Else
                Return hodnota2
            End If
        End If
    End Function
    Public Shared Function minHodnota(ByVal hodnota1, ByVal hodnota2)
        If IsNumeric(hodnota1) And IsNumeric(hodnota2) Then
            hodnota1 = CDbl(hodnota1)
            hodnota2 = CDbl(hodnota2)
            If hodnota1 < hodnota2 Then
                Return hodnota1
            Else
                Return hodnota2
            End If
        Else
            hodnota1 = CStr(hodnota1)
            hodnota2 = CStr(hodnota2)
            If hodnota1 = "" Then
                Return hodnota2
            ElseIf hodnota2 = "" Then
                Return hodnota1
            ElseIf hodnota1 < hodnota2 Then
                Return hodnota1
            Else
                Return hodnota2
            End If
        End If
    End Function
    ' zaokrouhleni s podporou zaokrouhlovani dle rizeni
    Public Shared Function zaokrouhlit(ByVal hodnota, ByVal desmista, Optional ByVal desmistamax = 0, Optional ByVal desmistaplat = 0)
        If desmistamax < desmista Then desmistamax = desmista
        ' A value that rounds to zero at desmistamax places returns 0. Non-numeric input is
        ' returned unchanged.
        If IsNumeric(hodnota) AndAlso Math.Round(hodnota, desmistamax) <> 0 Then
            ' With desmistaplat set, decimals grow with the magnitude of the value. For 0.00123,
            ' Log10 is -2.91, Int gives -3 and Abs 3, so with desmistaplat 2 you get 3+2-1 = 4
            ' places and 0.0012. The result is clamped to 0..desmistamax and never drops below
            ' desmista.
            If desmistaplat > 0 Then
                ' pokud existuje parametr rizeni zaokrouhloavni - dynamicky desetinne mista dle hodnoty, fiktivni desmista_req
                Dim desmistadyn As Integer = CInt(Math.Abs(Int(Math.Log10(Math.Abs(hodnota))))) + desmistaplat - 1
                ' musi splnovat minimum a maximum
                If desmistadyn < 0 Then
                    desmistadyn = 0
                ElseIf desmistadyn > desmistamax Then
                    desmistadyn = desmistamax
                End If
                ' skutecne desmista jsou maximum z vyssiho dynamickeho a uzivatelem definovaneho minima
                If desmista < desmistadyn Then
                    desmista = desmistadyn
                End If
            End If
            ' AwayFromZero makes 2.5 round to 3, not to the even 2.
            Return Math.Round(hodnota, desmista, MidpointRounding.AwayFromZero) ' pouzit vzdy matematicke zaokrouhleni, narozdil od standardnich funkci .net, ktere nesplnuji dle detailnich nisipu excel
        ElseIf IsNumeric(hodnota) Then
            Return 0
        Else
            Return hodnota
        End If
    End Function
    ''' <summary>
    ''' February always has 28 days here, so leap years are ignored.
    ''' </summary>
    Public Shared dnyvmesici = Split("31;28;31;30;31;30;31;31;30;31;30;31", ";")
    Public Shared nazvymesicu = Split("leden;únor;březen;duben;květen;červen;červenec;srpen;září;říjen;listopad;prosinec", ";")
    Public Shared rkodymesicu = Split("I;II;III;IV;V;VI;VII;VIII;IX;X;XI;XII", ";")

    ' interpolace
    ' x : zadana hodnota x z praveho ramene
    ' x1 : nejblize mensi hodnota zadane hodnote x
    ' x2 : nejblize vetsi hodnota zadane hodnote x
    ' y1 : levostranna hodnota, prislusna hodnote x1
    ' y2 : pravostranna hodnota, prislusna hodnote x2
    ' extrapolovatpodx1 : extrapolovat i pro zadane hodnoty menší nez x1
    ' extrapolovat nad x2 : extrapolovat i pro zadane hodnoty vetsi nez x2
    Public Shared Function interpolovat(x1 As Double, x2 As Double, y1 As Double, y2 As Double, x As Double, Optional extrapolovatpodx1 As Boolean = False, Optional extrapolovatnadx2 As Boolean = False)
        Dim y As Object = 0
        '  ošetření krajních splnění rovnosti a hodnot mimo rozsah bez extrapolace
        If x = x1 OrElse (Not extrapolovatpodx1 AndAlso x < x1) Then
            y = y1
        ElseIf x = x2 OrElse (Not extrapolovatnadx2 AndAlso x > x2) Then
            y = y2
        ElseIf x2 = x1 Then
            y = (y1 + y2) / 2
        Else
            y = y1 + (x - x1) * (y2 - y1) / (x2 - x1)
        End If
        Return y
    End Function
    ' interpolovat z tabulky
    Public Shared Function interpolovatt(ByRef tabulka As Array, idxcolx As Integer, idxcoly As Integer, x As Double, extrapolovatpodx1 As Boolean, extrapolovatnadx2 As Boolean)
        ' vysledek
        Dim y As Object = "ERR"
        ' pokud nebyla zadana krajni podminka
        If UBound(tabulka, 2) >= 1 Then
            Dim i
            Dim x1
            Dim y1
            Dim x2
            Dim y2
            ' Rows must be ascending in x. An x below the first row uses the first pair, and an x
            ' beyond the table uses the last pair. Fewer than two rows returns "ERR".
            For i = 0 To UBound(tabulka, 2) - 1
                ' hodnoty x vzestupne
                x1 = tabulka(idxcolx, i)
                y1 = tabulka(idxcoly, i)
                x2 = tabulka(idxcolx, i + 1)
                y2 = tabulka(idxcoly, i + 1)
                ' hledame okolni dvojici
                If (i = 0 AndAlso x < x1) OrElse (x >= x1 AndAlso x <= x2) OrElse i = UBound(tabulka, 2) - 1 Then
                    ' detailni hledani v pripade, ze necitelna hodnota vede na vic data v ramci "x"
                    If x1 = x2 Then
                        Dim j
                        For j = i + 2 To UBound(tabulka, 2)
                            'radek ma stejnou x?
                            If tabulka(idxcolx, j) = x1 AndAlso tabulka(idxcoly, j) < y1 Then
                                y1 = tabulka(idxcoly, j)
                            ElseIf tabulka(idxcolx, j) = x1 AndAlso tabulka(idxcoly, j) > y2 Then
                                y2 = tabulka(idxcoly, j)
                            ElseIf tabulka(idxcolx, j) <> x1 Then
                                Exit For
                            End If
                        Next
                    End If
                    ' dopocet
                    y = interpolovat(x1, x2, y1, y2, x, extrapolovatpodx1, extrapolovatnadx2)
                    Exit For
                End If
            Next
        End If
        Return y
    End Function
    ' prevody objemu, prutoku
    ' objem v m3, prutok v m3s, mesic vcetne, krok D / H / M, nasobek
    Public Shared Function ObjemNaPrutok(ByVal objem As Double, ByVal nasobek As Double, ByVal mesic As Integer, ByVal krok As String)
        ' Any krok other than "M" or "D", or "M" with a month outside 1..12, is treated as hourly.
        ' For example, 2,678,400 m3 in January with nasobek 1 gives 1 m3/s.
        If krok = "M" AndAlso mesic >= 1 AndAlso mesic <= 12 Then
            Return objem * nasobek / (dnyvmesici(mesic - 1) * 24 * 3600)
        ElseIf krok = "D" Then
            Return objem * nasobek / (24 * 3600)
        Else
            Return objem * nasobek / (3600)
        End If
    End Function
    Public Shared Function PrutokNaObjem(ByVal prutok As Double, ByVal nasobek As Double, ByVal mesic As Integer, ByVal krok As String)
        If krok = "M" AndAlso mesic >= 1 AndAlso mesic <= 12 Then
            Return prutok * (dnyvmesici(mesic - 1) * 24 * 3600) / nasobek
        ElseIf krok = "D" Then
            Return prutok * (24 * 3600) / nasobek
        Else
            Return prutok * 3600 / nasobek
        End If
    End Function
    ' prevody prutoku mezi mesici
    Public Shared Function PrutokNaPrutok(ByVal prutok As Double, ByVal mesic As Integer, ByVal nasledujicimesic As Integer, ByVal krok As String)
        If krok = "M" Then
            ' Both months must be 1..12, or the array index fails. A step from 31 days to 28
            ' multiplies the flow by 31/28.
            Return prutok * dnyvmesici(mesic - 1) / dnyvmesici(nasledujicimesic - 1)
        Else
            Return prutok
        End If
    End Function
    ' sezonni vymezeni
    Public Shared Function VObdobi(mesic, den, mesicod, denod, mesicdo, dendo)
        If Not IsNumeric(den) Then den = 15
        If Not IsNumeric(mesicod) Then mesicod = 1
        If Not IsNumeric(denod) Then denod = 1
        If Not IsNumeric(mesicdo) Then mesicdo = 12
        If Not IsNumeric(dendo) Then dendo = dnyvmesici(mesicdo - 1)
        ' Year 2000 is a leap year, so 29 February is accepted. A season that wraps past year end,
        ' such as November to March, moves its end date into the next year, along with any date
        ' before the start.
        Dim datummereni = New DateTime(2000, mesic, den)
        Dim datumod = New DateTime(2000, mesicod, denod)
        Dim datumdo = New DateTime(2000, mesicdo, dendo)
        If (datumod > datumdo) Then
            datumdo = datumdo.AddYears(1)
            If (datummereni < datumod) Then datummereni = datummereni.AddYears(1)
        End If
        If (datummereni >= datumod AndAlso datummereni <= datumdo) Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
