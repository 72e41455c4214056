Imports DLLTOOLS

Partial Public Class FrmMain

    ' *************************************************************************************************
    ' GEOMETRIE ÚSEKŮ TOKŮ (MAPINFO MIF/MID) A HLEDÁNÍ POLOHY BODU NA ÚSECÍCH
    ' *************************************************************************************************
    '
    ' utokmif: řádek = vrchol linie úseku; 0 UTOK_ID (z MID), 1 část linie, 2 X, 3 Y, 4 délka od začátku
    ' úseku po vrchol (m), 5 délka úseku (m). Linie úseku vede od horního k dolnímu styčníku.
    Private utokgeom As Dictionary(Of String, Integer()) ' UTOK_ID -> {první, poslední řádek utokmif}
    ''' <summary>
    ''' Each box is grown by the search radius in najitUsek, so a segment whose box lies farther
    ''' than that radius from the point is skipped before any of its line pieces are measured.
    ''' </summary>
    Private utokobal As Dictionary(Of String, Double()) ' UTOK_ID -> {min X, min Y, max X, max Y}
    ' tolerance shody styčníků a bodů na liniích (m)
    Private Const tolerancexy As Double = 1

    ''' <summary>
    ''' Parses the MIF objects in file order; the object index o is used as the row index into the
    ''' MID table, so the n-th object gets its UTOK_ID from the n-th MID record.
    ''' </summary>
    Private Sub nacistGeometrii()
        ' The guard is only set at the end, so an exception thrown below leaves the geometry
        ' unloaded and the next call retries.
        If nactene.Contains("UTOK_MIF") Then Exit Sub
        If Not TypeOf souborutokmif Is Object() Then Throw New Exception("V konfiguračním souboru chybí definice geometrie úseků toků UTOK_MIF!")
        ' The MID path is the MIF path with ".mif" replaced without regard to case; items 1 and 2
        ' of souborutokmif are passed on to the MID reader.
        Dim mif As String = souborutokmif(0), mid As String = Replace(souborutokmif(0), ".mif", ".mid", , , CompareMethod.Text)
        If Not (System.IO.File.Exists(mif) And System.IO.File.Exists(mid)) Then Throw New Exception("Geometrie úseků toků (soubory " & mif & ", " & mid & ") nebyla nalezena!")
        utokmid = ClassIO.nacistSoubor(mid, souborutokmif(1), souborutokmif(2), odd, -1, LblUkN)
        If UBound(utokmid, 1) = -1 Then Throw New Exception("Chyba při načítání geometrie úseků toků (soubor " & mid & ")!")
        Dim radky() As String = System.IO.File.ReadAllLines(mif, System.Text.Encoding.Default)
        Dim body As New List(Of Double())
        Dim objekt = -1, i = 0
        ' Header lines are skipped up to the trimmed, case-insensitive "DATA" line; without one, i
        ' runs past the end and no objects are read.
        Do While i <= UBound(radky) AndAlso UCase(Trim(radky(i))) <> "DATA"
            i += 1
        Loop
        i += 1
        Do While i <= UBound(radky)
            Dim slova() As String = radky(i).Split(New Char() {" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
            i += 1
            If slova.Length = 0 Then Continue Do
            Select Case UCase(slova(0))
                ' Other object types still advance the object counter so that later lines stay
                ' aligned with their MID records, but they add no vertices.
                Case "POINT", "REGION", "ARC", "TEXT", "RECT", "ROUNDRECT", "ELLIPSE", "MULTIPOINT", "COLLECTION", "NONE"
                    objekt += 1
                Case "LINE"
                    objekt += 1
                    ' A two-point LINE becomes part 0 with two vertices.
                    body.Add({objekt, 0, Val(slova(1)), Val(slova(2))})
                    body.Add({objekt, 0, Val(slova(3)), Val(slova(4))})
                Case "PLINE"
                    objekt += 1
                    ' Pline n / Pline Multiple k, před každou částí počet vrcholů
                    Dim casti = If(slova.Length > 2 AndAlso UCase(slova(1)) = "MULTIPLE", CInt(Val(slova(2))), 1)
                    ' "Pline n" carries the vertex count on the same line; -1 means each part's
                    ' count is read from its own line first.
                    Dim pocet = If(slova.Length = 2, CInt(Val(slova(1))), -1)
                    For c = 0 To casti - 1
                        If pocet = -1 Then
                            pocet = CInt(Val(radky(i)))
                            i += 1
                        End If
                        For b = 1 To pocet
                            Dim xy() As String = radky(i).Split(New Char() {" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
                            body.Add({objekt, c, Val(xy(0)), Val(xy(1))})
                            i += 1
                        Next
                        ' Reset so that every later part of a Multiple polyline reads its own
                        ' count line.
                        pocet = -1
                    Next
            End Select
        Loop
        ' objekt is the last index, so objekt + 1 is the object count; objects beyond the MID
        ' records get an empty UTOK_ID below.
        If objekt <> UBound(utokmid, 2) Then upozorneni("počet objektů geometrie úseků (" & objekt + 1 & ") se liší od počtu záznamů souboru " & mid & " (" & UBound(utokmid, 2) + 1 & ")!")
        ReDim utokmif(5, body.Count - 1)
        utokgeom = New Dictionary(Of String, Integer())
        utokobal = New Dictionary(Of String, Double())
        For k = 0 To body.Count - 1
            Dim o = CInt(body(k)(0))
            utokmif(0, k) = If(o <= UBound(utokmid, 2), utokmid(0, o) & "", "")
            utokmif(1, k) = body(k)(1)
            utokmif(2, k) = body(k)(2)
            utokmif(3, k) = body(k)(3)
            ' A row starts a new object when it is the first row or the previous vertex belongs to
            ' a different object.
            Dim novy = k = 0 OrElse body(k - 1)(0) <> o
            If novy Then
                ' Cumulative length restarts at 0 per object; a new part keeps the previous value,
                ' so the gap between parts is not counted. Example: (0,0), (3,4), (3,10) in one
                ' part give 0, 5, 11.
                utokmif(4, k) = 0.0
            ElseIf body(k - 1)(1) <> body(k)(1) Then
                utokmif(4, k) = utokmif(4, k - 1)
            Else
                utokmif(4, k) = utokmif(4, k - 1) + vzdalenost(utokmif(2, k - 1), utokmif(3, k - 1), utokmif(2, k), utokmif(3, k))
            End If
            Dim id As String = utokmif(0, k)
            ' When an id repeats, only the first object's rows are registered; rows of later
            ' objects are neither ranged nor counted in the total length.
            If novy AndAlso utokgeom.ContainsKey(id) Then upozorneni("úsek " & id & " má v geometrii více objektů, platí první!")
            If novy AndAlso Not utokgeom.ContainsKey(id) Then
                utokgeom.Add(id, {k, k})
                utokobal.Add(id, {body(k)(2), body(k)(3), body(k)(2), body(k)(3)})
            ElseIf Not novy AndAlso utokgeom(id)(1) = k - 1 Then
                utokgeom(id)(1) = k
                Dim obal = utokobal(id)
                obal(0) = Math.Min(obal(0), body(k)(2))
                obal(1) = Math.Min(obal(1), body(k)(3))
                obal(2) = Math.Max(obal(2), body(k)(2))
                obal(3) = Math.Max(obal(3), body(k)(3))
            End If
        Next
        ' Column 5 (total length) is the cumulative length of the range's last row, copied to
        ' every row so that any row can serve as its source.
        For Each rozsah In utokgeom.Values
            For k = rozsah(0) To rozsah(1)
                utokmif(5, k) = utokmif(4, rozsah(1))
            Next
        Next
        nactene.Add("UTOK_MIF")
    End Sub

    ''' <summary>
    ''' Vzdálenost bodu P od úsečky AB z délek stran trojúhelníku (vzdalenost) a úhlů u A a B (alfa);
    ''' podel = vzdálenost paty kolmice (nebo nejbližšího konce) od A.
    ''' </summary>
    Private Function vzdalenostOdUsecky(ByVal px As Object, ByVal py As Object, ByVal ax As Object, ByVal ay As Object, ByVal bx As Object, ByVal by As Object, ByRef podel As Double) As Double
        ' c is the length of AB, a is the distance from P to B, and b is the distance from P to A.
        Dim c As Double = vzdalenost(ax, ay, bx, by), a As Double = vzdalenost(px, py, bx, by), b As Double = vzdalenost(px, py, ax, ay)
        podel = 0
        ' When AB has zero length or P coincides with A, the distance is PA and the foot lies at
        ' A.
        If c = 0 Or b = 0 Then Return b
        ' P lying on B: distance 0, foot at the far end.
        If a = 0 Then
            podel = c
            Return 0
        End If
        Dim uhela As Double = alfa(a, b, c), uhelb As Double = alfa(b, a, c)
        ' bod na přímce AB: kosinus mimo interval <-1; 1> vlivem zaokrouhlení
        If Double.IsNaN(uhela) Then uhela = If(a > Math.Max(b, c), 180, 0)
        If Double.IsNaN(uhelb) Then uhelb = If(b > Math.Max(a, c), 180, 0)
        ' A right or obtuse angle at A puts the foot before A, so A is the nearest point; the same
        ' at B puts it past B.
        If uhela >= 90 Then Return b
        If uhelb >= 90 Then
            podel = c
            Return a
        End If
        ' The foot of the perpendicular is projected from A. Example: A(0,0), B(10,0), P(3,4): b =
        ' 5, cos = 0.6, so podel 3 and distance 4.
        podel = b * Math.Cos(uhela * Math.PI / 180)
        Return b * Math.Sin(uhela * Math.PI / 180)
    End Function

    ''' <summary>
    ''' Nejbližší úsek k bodu v okruhu polomer mezi úseky, které vyhovují profilu p (vyhovujeRozsirene,
    ''' -1 = všechny) a nejsou na toku jinyTok: {řádek utok, poloha na úseku 0 až 1, vzdálenost v m},
    ''' nebo Nothing.
    ''' </summary>
    Private Function najitUsek(ByVal x As Double, ByVal y As Double, ByVal polomer As Double, ByVal p As Integer, Optional ByVal jinyTok As String = Nothing) As Object()
        ' The search covers every segment and keeps the smallest distance within the radius; on
        ' equal distances the first one found stays.
        Dim nalez As Object() = Nothing
        For r = 0 To UBound(utok, 2)
            Dim id = utok(2, r) & ""
            If Not utokgeom.ContainsKey(id) OrElse (p > -1 AndAlso Not vyhovujeRozsirene(p, r)) OrElse (jinyTok IsNot Nothing AndAlso utok(0, r) & "" = jinyTok) Then Continue For
            Dim obal = utokobal(id)
            If x < obal(0) - polomer Or y < obal(1) - polomer Or x > obal(2) + polomer Or y > obal(3) + polomer Then Continue For
            For k = utokgeom(id)(0) To utokgeom(id)(1) - 1
                ' Neighbouring rows from different parts of a multi-part line are not joined into
                ' a piece.
                If utokmif(1, k) <> utokmif(1, k + 1) Then Continue For
                Dim podel As Double
                Dim d = vzdalenostOdUsecky(x, y, utokmif(2, k), utokmif(3, k), utokmif(2, k + 1), utokmif(3, k + 1), podel)
                If d <= polomer AndAlso (nalez Is Nothing OrElse d < nalez(2)) Then
                    ' The position is (cumulative length at the piece start + podel) / total
                    ' length, capped at 1, and 0 for zero length. Example: 400 m + 50 m on a 1000
                    ' m line gives 0.45.
                    nalez = {r, If(utokmif(5, k) > 0, Math.Min(1, (utokmif(4, k) + podel) / utokmif(5, k)), 0), d}
                End If
            Next
        Next
        Return nalez
    End Function

    ''' <summary>
    ''' Souřadnice {X, Y} bodu v poloze cispol (0 až 1) na linii úseku, nebo Nothing bez geometrie.
    ''' </summary>
    Private Function bodNaUseku(ByVal id As String, ByVal cispol As Double) As Double()
        If Not utokgeom.ContainsKey(id) Then Return Nothing
        Dim prvni = utokgeom(id)(0), posledni = utokgeom(id)(1)
        ' The target distance from the upper node is cispol times the total length stored on the
        ' range's first row.
        Dim podel As Double = cispol * utokmif(5, prvni)
        For k = prvni To posledni - 1
            ' The first piece in a single part whose end reaches the target is interpolated
            ' linearly. Example: cumulative lengths 0, 100, 300 with cispol 0.5 give target 150,
            ' second piece, t = 0.25.
            If utokmif(1, k) = utokmif(1, k + 1) AndAlso podel <= utokmif(4, k + 1) Then
                Dim delka As Double = utokmif(4, k + 1) - utokmif(4, k)
                Dim t As Double = If(delka > 0, (podel - utokmif(4, k)) / delka, 0)
                Return {utokmif(2, k) + t * (utokmif(2, k + 1) - utokmif(2, k)), utokmif(3, k) + t * (utokmif(3, k + 1) - utokmif(3, k))}
            End If
        Next
        ' A target past the whole length (cispol above 1) or a line with no usable piece returns
        ' the last vertex, i.e. the lower node.
        Return {utokmif(2, posledni), utokmif(3, posledni)}
    End Function

    Private Function souradniceProfilu(ByVal p As Integer) As Double()
        ' Columns 11/12 take precedence; columns 20/21 are used only when the first pair is not
        ' fully numeric.
        If ClassPrg.jeCislo(prfjev(11, p)) And ClassPrg.jeCislo(prfjev(12, p)) Then Return {prfjev(11, p), prfjev(12, p)}
        If ClassPrg.jeCislo(prfjev(20, p)) And ClassPrg.jeCislo(prfjev(21, p)) Then Return {prfjev(20, p), prfjev(21, p)}
        Return Nothing
    End Function

    ' *************************************************************************************************
    ' STRUKTURA TOKŮ: ÚSEKY Z JEMNÉ STRUKTURY (Y) NEBO Z TOKŮ (U), TOKY Z ÚSEKŮ (T); PŘÍZNAKY EX_JH
    ' *************************************************************************************************
    '
    ' UTOK je základní (hrubá) struktura úseků, UTOK_JH alternativní (jemná) se stejnými sloupci.
    ' Generované úseky mají id TOK_ID_n, n = 1 od ústí toku.
    Private Sub useky()
        nacist(tok, soubortok, "TOK", paramutoktok = "U")
        Dim sirka = sirkaTabulky(souborutok, "UTOK")
        Dim nove As New List(Of Object())
        ' km soutoků přítoků na každém toku
        Dim soutoky As New Dictionary(Of String, List(Of Double))
        ' Each recipient stream (column 2) collects the km of every tributary's confluence (column
        ' 3); rows without a recipient or km are ignored.
        For t = 0 To UBound(tok, 2)
            If tok(2, t) & "" = "" Or Not ClassPrg.jeCislo(tok(3, t)) Then Continue For
            If Not soutoky.ContainsKey(tok(2, t)) Then soutoky.Add(tok(2, t), New List(Of Double))
            soutoky(tok(2, t)).Add(tok(3, t))
        Next
        If paramutoktok = "U" Then
            ' úseky mezi ústím, soutoky přítoků a pramenem (DLK_TOK)
            For t = 0 To UBound(tok, 2)
                If Not ClassPrg.jeCislo(tok(4, t)) Then
                    upozorneni("tok " & tok(0, t) & " nemá délku, úseky se pro něj nevytvoří!")
                    Continue For
                End If
                Dim delka As Double = tok(4, t)
                Dim uzly As New List(Of Double) From {0}
                ' A zero length leaves only node 0, so no segments are made for that stream.
                If delka <> 0 Then uzly.Add(delka)
                If soutoky.ContainsKey(tok(0, t)) Then
                    For Each km In soutoky(tok(0, t))
                        ' Only confluences strictly inside the stream split it. Example: length 10
                        ' with confluences at 3 and 7 gives nodes 0, 3, 7, 10 and segments 0–3,
                        ' 3–7, 7–10 numbered from the mouth.
                        If km > 0 And km < delka And Not uzly.Contains(km) Then uzly.Add(km)
                    Next
                End If
                uzly.Sort()
                For n = 1 To uzly.Count - 1
                    ' Row layout: stream id, column 1, upper km, lower km, column 21 (empty here).
                    nove.Add({tok(0, t), tok(1, t), uzly(n), uzly(n - 1), ""})
                Next
            Next
        Else
            ' hrubé úseky: po sobě jdoucí jemné úseky toku mezi soutoky
            nacist(utokjh, souborutokjh, "UTOK_JH")
            ' Only fine segments with numeric upper and lower km take part in the grouping.
            Dim platne(UBound(utokjh, 2)) As Boolean
            For r = 0 To UBound(utokjh, 2)
                platne(r) = ClassPrg.jeCislo(utokjh(4, r)) And ClassPrg.jeCislo(utokjh(5, r))
            Next
            For Each jemne In skupiny(utokjh, 0, platne)
                seradit(jemne, utokjh, 5)
                Dim tokid = utokjh(0, jemne(0)) & "", zacatek = 0
                For k = 0 To jemne.Count - 1
                    ' A fine segment closes a coarse one when it is the stream's last one or its
                    ' upper km lies within 0.0005 km of a confluence.
                    Dim km As Double = utokjh(4, jemne(k)), hranice = k = jemne.Count - 1
                    If soutoky.ContainsKey(tokid) Then
                        For Each s In soutoky(tokid)
                            If Math.Abs(s - km) < 0.0005 Then hranice = True
                        Next
                    End If
                    If hranice Then
                        ' The coarse segment spans from the lower km of the first fine segment in
                        ' the run (whose column 21 it also takes) to the upper km of the closing
                        ' one.
                        nove.Add({tokid, utokjh(1, jemne(k)), km, utokjh(5, jemne(zacatek)), utokjh(21, jemne(zacatek))})
                        zacatek = k + 1
                    End If
                Next
            Next
        End If
        Dim pole(sirka, nove.Count - 1) As Object
        Dim poradi As New Dictionary(Of String, Integer)
        For i = 0 To nove.Count - 1
            ' A per-stream counter numbers segments in the order they were added, giving ids of
            ' the form TOK_ID_n; all columns not set here stay empty.
            poradi(nove(i)(0)) = If(poradi.ContainsKey(nove(i)(0)), poradi(nove(i)(0)), 0) + 1
            pole(0, i) = nove(i)(0)
            pole(1, i) = nove(i)(1)
            pole(2, i) = nove(i)(0) & "_" & poradi(nove(i)(0))
            pole(4, i) = nove(i)(2)
            pole(5, i) = nove(i)(3)
            pole(21, i) = nove(i)(4)
        Next
        ' The generated rows replace the whole UTOK table.
        utok = pole
        If Not nactene.Contains("UTOK") Then nactene.Add("UTOK")
        zmenit("UTOK")
    End Sub

    Private Sub tokyZUseku()
        nacist(utok, souborutok, "UTOK")
        nacistGeometrii()
        nacist(tok, soubortok, "TOK", False)
        Dim sirka = sirkaTabulky(soubortok, "TOK")
        Dim toky As New List(Of String)
        For r = 0 To UBound(utok, 2)
            ' Streams are listed in order of first appearance in UTOK, with duplicates and empty
            ' ids skipped.
            If utok(0, r) & "" <> "" AndAlso Not toky.Contains(utok(0, r)) Then toky.Add(utok(0, r))
        Next
        Dim pole(sirka, toky.Count - 1) As Object
        For t = 0 To toky.Count - 1
            Dim tokid = toky(t)
            ' The stream length is the largest upper km among its segments that have a numeric
            ' lower km.
            Dim useky As New List(Of Integer), delka As Double = Double.MinValue
            For r = 0 To UBound(utok, 2)
                If utok(0, r) & "" <> tokid OrElse Not ClassPrg.jeCislo(utok(5, r)) Then Continue For
                useky.Add(r)
                delka = Math.Max(delka, If(ClassPrg.jeCislo(utok(4, r)), CDbl(utok(4, r)), 0))
            Next
            seradit(useky, utok, 5)
            pole(0, t) = tokid
            pole(1, t) = utok(1, radekTabulky(utok, tokid))
            ' A stream without such segments keeps only its id and column 1.
            If useky.Count = 0 Then Continue For
            pole(4, t) = delka
            ' recipient: úsek jiného toku u dolního styčníku nejnižšího úseku
            Dim konec = If(utokgeom.ContainsKey(utok(2, useky(0)) & ""), bodNaUseku(utok(2, useky(0)), 1), Nothing)
            If konec Is Nothing Then Continue For
            ' Only segments of other streams within the 1 m node tolerance count, so the stream
            ' cannot find itself.
            Dim nalez = najitUsek(konec(0), konec(1), tolerancexy, -1, tokid)
            If nalez IsNot Nothing Then
                pole(2, t) = utok(0, nalez(0))
                ' The confluence km on the recipient is its segment's upper km minus the found
                ' position times delkaUseku of that segment.
                pole(3, t) = Math.Round(utok(4, nalez(0)) - nalez(1) * delkaUseku(nalez(0)), 3)
            End If
        Next
        tok = pole
        zmenit("TOK")
    End Sub

    ''' <summary>
    ''' EX_JH: úsek je zastoupen v druhé struktuře (má řádek v PREVOD); YY/YD pro UTOK, AY/AD pro UTOK_JH,
    ''' D jen nevyplněné.
    ''' </summary>
    Private Sub priznakyJH()
        nacist(prevod, souborprevod, "PREVOD")
        ' A leading "A" selects UTOK_JH, checked against PREVOD column 1; otherwise UTOK is
        ' checked against column 0.
        Dim alternativni = Microsoft.VisualBasic.Left(paramutokjh, 1) = "A"
        If alternativni Then nacist(utokjh, souborutokjh, "UTOK_JH") Else nacist(utok, souborutok, "UTOK")
        ' Arrays are reference types, so writing into pole changes the loaded table itself.
        Dim pole = If(alternativni, utokjh, utok)
        Dim zastoupene As New HashSet(Of String)
        For i = 0 To UBound(prevod, 2)
            zastoupene.Add(prevod(If(alternativni, 1, 0), i) & "")
        Next
        For r = 0 To UBound(pole, 2)
            ' A trailing "D" keeps flags that are already filled and fills only empty ones.
            If Microsoft.VisualBasic.Right(paramutokjh, 1) = "D" And pole(18, r) & "" <> "" Then Continue For
            pole(18, r) = If(zastoupene.Contains(pole(2, r) & ""), anoneAno, anoneNe)
        Next
        zmenit(If(alternativni, "UTOK_JH", "UTOK"))
    End Sub

    ' *************************************************************************************************
    ' ÚSEKY TOKŮ: KM STYČNÍKŮ, SOUŘADNICE STYČNÍKŮ, PRAMENNÉ ÚSEKY
    ' *************************************************************************************************
    Private Function shodnyBod(ByVal a() As Double, ByVal b() As Double) As Boolean
        ' Two points match within 1 m; a missing point never matches.
        Return a IsNot Nothing AndAlso b IsNot Nothing AndAlso vzdalenost(a(0), a(1), b(0), b(1)) <= tolerancexy
    End Function

    ''' <summary>
    ''' Úseky ze seznamu kromě úseku krome, jejichž styčník konec (0 horní, 1 dolní) je v bodě bod.
    ''' </summary>
    Private Function navazujici(ByVal useky As List(Of Integer), ByVal bod() As Double, ByVal konec As Integer, ByVal krome As Integer) As List(Of Integer)
        Dim vysledek As New List(Of Integer)
        For Each q In useky
            ' The node of every other segment is compared; segments without geometry get Nothing
            ' and never match.
            If q <> krome AndAlso shodnyBod(bodNaUseku(utok(2, q), konec), bod) Then vysledek.Add(q)
        Next
        Return vysledek
    End Function

    ''' <summary>
    ''' Km styčníků z délek linií: od dolního úseku toku (úsek, jehož dolní styčník není horním
    ''' styčníkem jiného úseku toku) proti toku; Y od km 0, F od km dolního styčníku dolního úseku.
    ''' </summary>
    Private Sub kmStycniku()
        nacist(utok, souborutok, "UTOK")
        nacistGeometrii()
        For Each skupina In skupiny(utok, 0)
            Dim tokid = utok(0, skupina(0)) & ""
            Dim useky As New List(Of Integer), dolni As New List(Of Integer)
            For Each r In skupina
                ' Segments without geometry are left out of the chain and get no km.
                If utokgeom.ContainsKey(utok(2, r) & "") Then useky.Add(r)
            Next
            For Each r In useky
                ' A segment is lowest when its lower node is not the upper node of any other
                ' segment of the same stream.
                If navazujici(useky, bodNaUseku(utok(2, r), 1), 0, r).Count = 0 Then dolni.Add(r)
            Next
            If dolni.Count <> 1 Then
                upozorneni("tok " & tokid & " nemá jeden dolní úsek s geometrií, km styčníků se pro něj nepočítají!")
                Continue For
            End If
            ' With "F" the chain starts at the lowest segment's existing lower km; otherwise at 0.
            Dim km As Double = If(paramstkm = "F" AndAlso ClassPrg.jeCislo(utok(5, dolni(0))), utok(5, dolni(0)), 0)
            Dim r0 = dolni(0), hotove = 0
            Do
                utok(5, r0) = Math.Round(km, 3)
                ' The line length in metres is added as km, so each segment's upper km equals the
                ' lower km of the next one upstream.
                km += utokmif(5, utokgeom(utok(2, r0))(0)) / 1000
                utok(4, r0) = Math.Round(km, 3)
                hotove += 1
                Dim horni = bodNaUseku(utok(2, r0), 0)
                Dim dalsi = navazujici(useky, horni, 1, -1)
                ' The walk stops at a fork, at the top, or after as many steps as there are
                ' segments, which also bounds a closed loop.
                If dalsi.Count <> 1 Or hotove >= useky.Count Then Exit Do
                r0 = dalsi(0)
            Loop
            ' The comparison is with all segments of the stream, so segments without geometry also
            ' trigger the warning.
            If hotove < skupina.Count Then upozorneni("tok " & tokid & ": km styčníků určeny jen pro " & hotove & " z " & skupina.Count & " úseků (větvení nebo chybějící geometrie)!")
        Next
        zmenit("UTOK")
    End Sub

    Private Sub souradniceStycniku()
        nacist(utok, souborutok, "UTOK")
        nacistGeometrii()
        For r = 0 To UBound(utok, 2)
            Dim horni = bodNaUseku(utok(2, r) & "", 0), dolni = bodNaUseku(utok(2, r) & "", 1)
            ' A missing upper node means the segment has no geometry at all, so the lower one is
            ' missing too.
            If horni Is Nothing Then
                upozorneni("úsek " & utok(2, r) & " nemá geometrii, souřadnice styčníků se neurčí!")
                Continue For
            End If
            utok(6, r) = horni(0)
            utok(7, r) = horni(1)
            utok(8, r) = dolni(0)
            utok(9, r) = dolni(1)
        Next
        zmenit("UTOK")
    End Sub

    ''' <summary>
    ''' Pramenný úsek: žádný úsek do něj neústí a jeho horní styčník je pramenem toku (km délky toku
    ''' podle tabulky toků, když ji tok má).
    ''' </summary>
    Private Sub pramenneUseky()
        nacistSit()
        For r = 0 To UBound(utok, 2)
            Dim t = radekTabulky(tok, utok(0, r))
            ' The upper node counts as the source when the stream is not in TOK, has no length, or
            ' the segment's upper km reaches the length within 0.0005 km.
            Dim uPramene = t = -1 OrElse Not ClassPrg.jeCislo(tok(4, t)) OrElse (ClassPrg.jeCislo(utok(4, r)) AndAlso utok(4, r) >= tok(4, t) - 0.0005)
            utok(3, r) = If(utokpritoky(r).Count = 0 And uPramene, anoneAno, anoneNe)
        Next
        zmenit("UTOK")
    End Sub

End Class
