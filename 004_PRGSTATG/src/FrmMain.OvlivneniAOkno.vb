' Turns the profile arrays into rows of graph data for the influence charts, and also runs the
' borderless window's own title bar. PodelneProfilyOvlivneni and GrafyOvlivneni follow the same
' steps: filter and sort prfjevag with DLLTOOLS, pair each resulting row with its row in prfjev,
' add a fixed block of eight-column rows to grafAGR, then write that array with
' DLLTOOLS.ClassIO.zapsatSoubor. OdecetKotyHladiny works out a water level for a volume from the
' nachar characteristic rows of one reservoir. The remaining handlers repaint the form while the
' progress labels change, and they minimise, close, drag and fit the title label. They share
' form-level state such as prfjev, utok, nachar, the drag flag and the mouse offsets.
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    ' *************************************************************************************************
    ' VÝBĚR DAT OVLIVNĚNÍ REZŮ PRŮTOKŮ NEMĚRNÝM KORYTEM A VÝPOČET AGREGOVANÝCH ŘEZŮ JEJICH OVLIVNĚNÍ
    ' *************************************************************************************************
    Sub PodelneProfilyOvlivneni(ByVal postupzpracovani)
        Dim prfjevpom As Object	'filtrované a seřazené pole profilů
        Dim prutok As Object  'součet průtoků letního období
        ' načítání do pole grafických parametrů profilů a toků z pole prfjevag, kde jsou zpracovány agregované řezy
        ' kontrola a upozornění na chybějící hodnoty km a id toku
        Dim i As Object
        Dim j As Object
        Dim ii As Object
        Dim kk As Object
        Dim utokprm As Object
        prfjevpom = DLLTOOLS.ClassArrays.filtrovatPole2d(prfjevag, "1", agrOVL, LblUkN)
        prfjevpom = DLLTOOLS.ClassArrays.raditPole2d(prfjevpom, "0", "C", "A", LblUkN)
        Dim prjev As Object = 0 ' snímací číslo původního profilu
        Dim k As Object = -1 ' snímací číslo řádku
        ' Columns form the first dimension and rows the second, because ReDim Preserve can only
        ' resize the last dimension.
        Dim grafAGR As Object = New Object(7, -1) {} ' pole grafických objektů agregování duady
        For i = 0 To UBound(prfjevpom, 2) Step 1
            ' The scan resumes at prjev and never goes back, so a matching prfjev row that lies
            ' before the previous match is never found.
            For j = prjev To UBound(prfjev, 2) Step 1
                If prfjev(0, j) = prfjevpom(0, i) Then
                    prutok = 0
                    utokprm = "" ' nalezení názvu toku pomocí id toku
                    ' The river name is the utok column 0 whose column 2 equals the profile's id
                    ' in prfjev column 6; if utok has rows but none matches, utokprm stays "" and
                    ' the warning below fires.
                    If UBound(utok, 2) <> -1 Then
                        For ii = 0 To UBound(utok, 2) Step 1
                            If utok(2, ii) = prfjev(6, j) Then
                                utokprm = utok(0, ii)
                                Exit For
                            End If
                        Next
                    Else
                        ' With an empty utok table, the name is taken directly from prfjev column
                        ' 3.
                        utokprm = prfjev(3, j)
                    End If
                    ' Each profile gets 14 rows: kk 0–11 are the months, 12 is the year and 13 is
                    ' the summer average.
                    For kk = 0 To 13 Step 1
                        k += 1
                        ' Growing only when fewer than 14 free slots remain, and then by 1000,
                        ' keeps every write of the block in range and avoids a ReDim per row.
                        If k + 13 > UBound(grafAGR, 2) Then
                            ReDim Preserve grafAGR(7, k + 1000)
                        End If
                        grafAGR(0, k) = grafFAG
                        grafAGR(1, k) = utokprm
                        ' typ obdobi
                        If kk <= 11 Then 'MĚSÍČNÍ ODDBÍ
                            grafAGR(2, k) = typobdM(kk)
                        ElseIf kk = 12 Then ' ROČNÍ OBDOBÍ
                            grafAGR(2, k) = typobdR
                        ElseIf kk = 13 Then ' LETNÍ OBDOBÍ
                            grafAGR(2, k) = typobdL
                        End If
                        grafAGR(3, k) = grukOVT
                        grafAGR(4, k) = prfjev(8, j)
                        grafAGR(5, k) = prfjev(2, j)
                        ' typobdLod and typobdLdo are 1-based month bounds; with 5 and 9, kk 4–8
                        ' add prfjevpom columns 6–10.
                        If kk + 1 >= typobdLod And kk + 1 <= typobdLdo Then
                            prutok += prfjevpom(kk + 2, i)
                        End If
                        If kk <= 12 Then
                            grafAGR(6, k) = prfjevpom(kk + 2, i)
                        ElseIf kk = 13 Then
                            ' The summed months are divided by the number of months in the range,
                            ' e.g. a sum of 10 over months 5–9 gives 10/5 = "2.000".
                            grafAGR(6, k) = Format(prutok / (typobdLdo - typobdLod + 1), "0.000")
                        End If
                        grafAGR(7, k) = ""
                    Next
                    ' The rows are still written; the warning only flags a missing river name or a
                    ' non-numeric km, and varovani records that it happened.
                    If utokprm = "" Or Not IsNumeric(prfjev(8, j)) Then
                        DLLTOOLS.ClassProgress.zpracProgress(startproc, postupzpracovani, "! upozornění: k profilu " & prfjev(0, j) & " nelze přiřadit id toku nebo není platný údaj o říčním kilometru, hodnota se v grafu nebude zobrazovat správně (název profilu: " & prfjev(2, j) & ", id toku: " & utokprm & ", km: " & prfjev(8, j) & "), !", Nothing, Nothing, Nothing, souborlog, starttime, prgname)
                        varovani = True
                    End If
                    ' Setting j rather than j+1 lets a later prfjevpom row with the same id match
                    ' this prfjev row again.
                    prjev = j
                    Exit For
                End If
            Next
            ' i/1000 equals its rounding only at multiples of 1000, including 0, so the label is
            ' refreshed rarely.
            If i / 1000 = Math.Round(i / 1000) Then LblUkN.Text = i
        Next
        LblUkN.Text = i
        ReDim prfjevpom(19, -1)
        ' Trimming to k drops the unused slack; when nothing matched, k is -1 and the array is
        ' left empty.
        ReDim Preserve grafAGR(7, k)
        Dim chybazapisu As Object = DLLTOOLS.ClassIO.zapsatSoubor(grafAGR, souborgraftok(0), True, odd, "ALL", souborgraftok(1), souborgraftok(2), Nothing)
        ' zapsatSoubor reports failure as -1, which is raised as error 75 (path/file access
        ' error).
        If chybazapisu = -1 Then Err.Raise(75)
        ReDim grafAGR(7, -1)
    End Sub
    ' *********************************************************
    ' VÝBĚR DAT VSTUPUJICICH DO GRAFŮ OVLIVNĚNÍ KOTY HLADIN TOKU
    ' *********************************************************
    Sub GrafyOvlivneni()
        Dim prfjevag1 As Object	'filtrované a seřazené pole dat profilů
        Dim prjev As Object	'snímací číslo původního profilu
        Dim kkag As Object	'snímací řádek grafického pole
        Dim grafAGR As Object ' pole grafických objektů agregování duady
        Dim ii As Object
        Dim jj As Object
        Dim i As Object
        prfjevag1 = DLLTOOLS.ClassArrays.filtrovatPole2d(prfjevag, "1", agrOVL, LblUkN)
        prfjevag1 = DLLTOOLS.ClassArrays.raditPole2d(prfjevag1, "0", "C", "A", LblUkN)
        prjev = 0
        kkag = -1
        grafAGR = New Object(7, -1) {}

        For ii = 0 To UBound(prfjevag1, 2) Step 1
            For jj = prjev To UBound(prfjev, 2) Step 1
                ' Unlike the longitudinal version, a prfjev row matches only when its column 13
                ' also equals pvsS.
                If prfjev(13, jj) = pvsS AndAlso prfjev(0, jj) = prfjevag1(0, ii) Then
                    ' Twelve monthly rows per profile: column 4 holds the month number 1–12,
                    ' column 5 holds that month's code and column 6 holds prfjevag1 columns 2–13.
                    For i = 0 To 11 Step 1
                        kkag += 1
                        If (kkag + 11) > UBound(grafAGR, 2) Then
                            ReDim Preserve grafAGR(7, kkag + 1000)
                        End If
                        grafAGR(0, kkag) = grafMAG ' grafický název agregačního toku
                        grafAGR(1, kkag) = prfjevag1(0, ii)
                        grafAGR(2, kkag) = typobdR
                        grafAGR(3, kkag) = grukOVP
                        grafAGR(4, kkag) = i + 1
                        grafAGR(5, kkag) = DLLTOOLS.ClassMath.rkodymesicu(i)
                        grafAGR(6, kkag) = prfjevag1(i + 2, ii)
                        grafAGR(7, kkag) = ""
                    Next
                    ' Resuming at jj+1 lets each prfjev row serve at most one profile.
                    prjev = jj + 1
                    If jj / 10 = Math.Round(jj / 10) Then LblUkN.Text = jj
                    Exit For
                End If
            Next
        Next
        ' The label shows the last scanned prfjev index jj, not the number of profiles.
        LblUkN.Text = jj
        ReDim prfjevag1(-1, -1)
        ReDim Preserve grafAGR(7, kkag)
        Dim chybazapisu As Object = DLLTOOLS.ClassIO.zapsatSoubor(grafAGR, souborgrafprf(0), True, odd, "ALL", souborgrafprf(1), souborgrafprf(2), Nothing)
        If chybazapisu = -1 Then Err.Raise(75)
        ReDim grafAGR(-1, -1)
    End Sub

    Function OdecetKotyHladiny(ByVal mesic, ByVal nadrzid, ByVal objem, ByVal stalenadrzeni)
        ' Funkce pro odečet koty hladiny z načtené charakteristiky
        Dim kotan As Object = 0
        Dim koty As Object = 0
        Dim objemn As Object = 0
        Dim objemp As Object = 0
        Dim kotacelk As Object = 0
        Dim prutok As Object
        ' Values of mesic above 12 are used as a direct multiplier; months 1–12 convert the flow
        ' sum through PrutokNaObjem with 1000 and krok.
        If mesic > 12 Then
            prutok = (stalenadrzeni + objem) * mesic
        Else
            prutok = DLLTOOLS.ClassMath.PrutokNaObjem((stalenadrzeni + objem), 1000, mesic, krok)
        End If
        Dim i As Object
        For i = 0 To UBound(nachar, 2) Step 1
            If nachar(0, i) = nadrzid Then
                ' Every row of the reservoir overwrites kotacelk, so a volume above all rows
                ' returns the last row's level, and a reservoir with no rows returns 0.
                kotacelk = CDbl(Replace(nachar(1, i), ".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                ' Rows are taken in stored order, and the first row with a volume of at least
                ' prutok closes the bracket; e.g. rows at 100 and 300 with prutok 200 bracket
                ' 100–300.
                If CDbl(nachar(2, i)) >= prutok Then
                    objemp = CDbl(nachar(2, i))
                    ' Replacing the dot with the current decimal separator lets CDbl read a
                    ' dot-decimal level under any culture.
                    koty = CDbl(Replace(nachar(1, i), ".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                    ' Before any lower row has been seen, the lower point is (0, 0); equal levels
                    ' or equal volumes skip interpolation and return this row's level.
                    If kotan <> koty And objemn <> objemp Then
                        kotacelk = DLLTOOLS.ClassMath.interpolovat(objemn, objemp, kotan, koty, prutok, False, False)
                    Else
                        kotacelk = koty
                    End If
                    Exit For
                Else
                    objemn = CDbl(nachar(2, i))
                    kotan = CDbl(Replace(nachar(1, i), ".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                    objemp = objemn
                    koty = kotan
                End If
            End If
        Next
        Return kotacelk
    End Function

    ' ***************************************************************
    ' POMOCNÉ PODPROGRAMY A AKCE PRO VYKRESLOVÁNÍ FORM VE WINDOWS 7
    ' ***************************************************************
    Private Sub LblUk_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblUk.TextChanged
        ' DoEvents and Refresh let the label repaint while the long loops run on the UI thread.
        Application.DoEvents()
        Me.Refresh()
    End Sub
    Private Sub LblUkN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblUkN.TextChanged
        Application.DoEvents()
        Me.Refresh()
    End Sub
    Private Sub LblMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblMin.Click
        MyBase.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub LblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblClose.Click
        Me.Close()
    End Sub
    ' ********************************************************************
    ' POMOCNÉ FUNKCE PRO POSUNUTÍ FORM POMOCÍ MYŠI
    ' ********************************************************************
    Private Sub LblHead_MouseDown _
        (ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles LblHead.MouseDown
        ' Storing the cursor's offset from the form's top-left corner keeps that point under the
        ' cursor while dragging.
        drag = True
        mousex = Cursor.Position.X - Me.Left
        mousey = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub LblHead_MouseMove _
        (ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles LblHead.MouseMove
        If drag Then
            Me.Top = Cursor.Position.Y - mousey
            Me.Left = Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp _
        (ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles LblHead.MouseUp
        drag = False
    End Sub

    Private Sub FrmMain_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        Me.LblHead.Text = Me.Text
        Dim i As Object
        ' Tries prefixes from longest to shortest until one is narrower than the label minus 5 px;
        ' e.g. if 30 of 40 characters fit, the label shows 27 characters plus "...". If no prefix
        ' fits, the full title stays.
        For i = Me.Text.Length To 1 Step -1
            If TextRenderer.MeasureText(Me.Text.Substring(0, i), Me.LblHead.Font).Width < (Me.LblHead.Width - 5) Then
                Me.LblHead.Text = Me.Text.Substring(0, i)
                If Me.LblHead.Text.Length < Me.Text.Length And Me.LblHead.Text.Length > 3 Then
                    Me.LblHead.Text = Me.LblHead.Text.Substring(0, Me.LblHead.Text.Length - 3) & "..."
                End If
                Exit For
            End If
        Next
    End Sub

    Private Sub FrmMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' A new size changes the label width, so the title is fitted again.
        FrmMain_TextChanged(Me, Nothing)
    End Sub
End Class
