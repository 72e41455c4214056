' Reads and writes delimited text tables and MapInfo MID files through two-dimensional arrays
' whose first index is the column and second the row. Readers map requested header names to file
' columns, convert values by a per-column type code ("N" number, "D" date, anything else text) and
' can filter rows. Writers take such an array, optionally split it into one file per value of a
' column, and emit a header line followed by the rows. Errors are caught with On Error, and the
' functions return -1, "" or an empty array instead of throwing.
Imports System.IO

Public Class ClassIO

    ''' <summary>
    ''' Replaces each character that Windows forbids in file names with a space, so "A/B" becomes "A
    ''' B"; used to build per-value file names when splitting output.
    ''' </summary>
    Public Shared Function nazevSouboruOcistit(soubor As String) As String
        Dim zakazanezname() = {":", "/", "\", "?", "*", "|", "<", ">", """"}
        For Each retezec As String In zakazanezname
            soubor = Replace(soubor, retezec, " ")
        Next
        Return soubor
    End Function

    ''' <summary>
    ''' Returns the number of data lines, or -1 on any error; a name containing ".mid" counts every
    ''' line, while other files skip the first line as a header.
    ''' </summary>
    Shared Function pocetZaznamu(nazevsouboru As String)
        On Error GoTo konec
        Dim typ
        Dim pocetzaz, soubor

        If InStr(nazevsouboru, ".mid", vbTextCompare) > 0 Then
            typ = "MID"
        Else
            typ = "TXT"
        End If

        pocetzaz = 0

        soubor = FreeFile()

        FileOpen(soubor, nazevsouboru, OpenMode.Input)

        If typ = "TXT" Then
            LineInput(soubor)
        End If

        While Not EOF(soubor)
            LineInput(soubor)
            pocetzaz = pocetzaz + 1
        End While

        FileClose(soubor)

        Return pocetzaz

konec:
        On Error Resume Next
        FileClose(soubor)
        Return -1
    End Function

    ''' <summary>
    ''' Returns the first line of the file as the header, or "" if opening or reading fails.
    ''' </summary>
    Public Shared Function nacistHlavicku(nazevsouboru As String)
        On Error GoTo konec

        Dim hlavicka
        Dim soubor

        soubor = FreeFile()

        FileOpen(soubor, nazevsouboru, OpenMode.Input)

        hlavicka = LineInput(soubor)

        FileClose(soubor)

        Return hlavicka
konec:
        On Error Resume Next
        FileClose(soubor)
        Return ""

    End Function

    ''' <summary>
    ''' Reads the file with no row filter and no emptied columns; see nacistSouborF.
    ''' </summary>
    Public Shared Function nacistSoubor(nazevsouboru As String, hlavicka As String, datovetypy As String, odd As String, sirkapole As Integer, ByRef ukazatel As Object) As Object
        Return nacistSouborF(nazevsouboru, hlavicka, datovetypy, odd, sirkapole, "", "", ukazatel)
    End Function

    ''' <summary>
    ''' The filter is "col:v1:v2;col:v3": a row passes when, for every condition, its column equals
    ''' one of the listed values, and "R1" keeps only the first row. vyprazdnitsloupce lists column
    ''' indices left empty. The ukazatel control, when given, shows progress in its text.
    ''' </summary>
    Shared Function nacistSouborF(nazevsouboru As String, hlavicka As String, datovetypy As String, odd As String, sirkapole As Integer, filtr As String, vyprazdnitsloupce As String, ByRef ukazatel As Object) As Object
        On Error GoTo konec

        Dim sloupcesouboru(), odsplit(), poletypu(), shoda, desoddelovac, cizioddelovac
        Dim typ, soubmif, soubor, radek, hlavtext, pocetsl, prazdnyvse, castipodminky, pocetrad, pocr, i, j
        Dim poleusl(), puvhlavicka(), vyprazsl(), polevysledek(,)

        'certost desetinneho oddelovace
        If IsNumeric("1.1") Then
            desoddelovac = "."
            cizioddelovac = ","
        Else
            desoddelovac = ","
            cizioddelovac = "."
        End If

        'oeseni pripad midmif
        If InStr(nazevsouboru, ".mid", vbTextCompare) > 0 Then
            typ = "MID"
        Else
            typ = "TXT"
        End If


        If typ = "MID" Then
            odd = vbTab
            soubmif = Replace(nazevsouboru, ".mid", ".mif", , , vbTextCompare)
            If (System.IO.File.Exists(soubmif)) Then
                soubor = FreeFile()
                FileOpen(soubor, soubmif, OpenMode.Input)
                Do Until EOF(soubor)
                    radek = LineInput(soubor)
                    If InStr(radek, "DELIMITER", vbTextCompare) > 0 Then
                        ' The delimiter is the 12th character of the DELIMITER line: in Delimiter
                        ' "," the comma sits at position 12. The scan stops at the DATA line,
                        ' where the MIF header ends.
                        odd = Mid(radek, 12, 1)
                        Exit Do
                    Else
                        If InStr(radek, "DATA", vbTextCompare) = 1 Then Exit Do
                    End If
                Loop
                FileClose(soubor)
            End If
        End If

        pocetsl = 0
        soubor = FreeFile()

        FileOpen(soubor, nazevsouboru, OpenMode.Input)

        If typ = "TXT" Then
            hlavtext = LineInput(soubor)

            sloupcesouboru = Split(hlavtext, odd)

            puvhlavicka = Split(hlavicka, ";")
            ' The result has one column per requested header name; a sirkapole of 0 or more
            ' replaces this upper bound, widening or narrowing the result.
            pocetsl = UBound(puvhlavicka)
            If sirkapole > -1 Then pocetsl = sirkapole

            ReDim poleusl(pocetsl)

            For i = 0 To pocetsl
                ' poleusl(i) holds the file column whose unquoted name equals the i-th requested
                ' name, or -1 when none matches, so that result column stays empty.
                poleusl(i) = -1
                If i <= UBound(puvhlavicka) Then
                    For j = 0 To UBound(sloupcesouboru)
                        If Replace(sloupcesouboru(j), """", "") = Replace(puvhlavicka(i), """", "") Then
                            poleusl(i) = j
                            Exit For
                        End If
                    Next
                End If

            Next

        Else
            pocetsl = 0

            If sirkapole > -1 Then pocetsl = sirkapole

            ReDim poleusl(pocetsl)
            ' MID files have no header line, so only result column 0 is mapped, to field 0; the
            ' rest stay unmapped.
            poleusl(0) = 0

            For i = 1 To pocetsl
                poleusl(i) = -1
            Next

        End If

        FileClose(soubor)

        poletypu = Split(datovetypy, ";")
        ' Missing type codes are padded as Nothing, and such columns are read as text.
        If pocetsl > UBound(poletypu) Then ReDim Preserve poletypu(pocetsl)

        Dim prazdnysl(pocetsl)
        vyprazsl = Split(vyprazdnitsloupce, ";")
        If vyprazdnitsloupce = "" Then ReDim vyprazsl(-1)
        prazdnyvse = True

        For i = 0 To pocetsl
            prazdnysl(i) = False
            For j = 0 To UBound(vyprazsl)
                If i = CInt(vyprazsl(j)) Then
                    prazdnysl(i) = True
                    Exit For
                End If
            Next
            If prazdnysl(i) = False Then prazdnyvse = False
        Next

        ' If every result column is to be emptied, no rows are read and a zero-row array is
        ' returned.
        If prazdnyvse = True Then vyprazdnitsloupce = "ALL"

        Dim poleVF(-1)

        If filtr = "R1" Then GoTo nactikv

        If filtr <> "" Then
            vyprazsl = Split(filtr, ";")
            ReDim poleVF(UBound(vyprazsl))
            For i = 0 To UBound(vyprazsl)
                castipodminky = Split(vyprazsl(i), ":")
                ' Each condition becomes an array whose element 0 is the column index and whose
                ' other elements are the allowed values, converted by that column's type so they
                ' compare with converted cells.
                ReDim poleVF(i)(UBound(castipodminky))
                poleVF(i)(0) = CInt(castipodminky(0))
                For j = 1 To UBound(castipodminky)
                    If poletypu(poleVF(i)(0)) = "N" Then
                        poleVF(i)(j) = CDbl(castipodminky(j))
                    Else
                        If poletypu(poleVF(i)(0)) = "D" Then
                            poleVF(i)(j) = CDate(castipodminky(j))
                        Else
                            poleVF(i)(j) = CStr(castipodminky(j))
                        End If
                    End If
                Next
            Next
        End If
nactikv:
        If vyprazdnitsloupce = "ALL" Then
            ReDim polevysledek(pocetsl, -1)
        Else

            soubor = FreeFile()

            FileOpen(soubor, nazevsouboru, OpenMode.Input)

            LineInput(soubor)

            ' Counts the lines after the first; pocetrad ends as the highest row index for a file
            ' with a header.
            pocetrad = -1

            While Not EOF(soubor)
                LineInput(soubor)
                pocetrad = pocetrad + 1
            End While

            FileClose(soubor)

            If pocetrad = -1 Then
                ReDim polevysledek(pocetsl, -1)
            Else
                If pocetrad > -1 And filtr = "R1" Then pocetrad = 0
                ' A MID file has no header, so the line skipped above is data too. With 5 lines, 4
                ' are counted, pocetrad is 3, and adding 1 gives 4, the index of the fifth row.
                If typ = "MID" Then pocetrad = pocetrad + 1
                ReDim polevysledek(pocetsl, pocetrad)

                pocr = -1


                soubor = FreeFile()
                FileOpen(soubor, nazevsouboru, OpenMode.Input)

                If typ = "TXT" Then
                    hlavtext = LineInput(soubor)
                End If

                While Not EOF(soubor)
                    ' Quotes are stripped from the whole line before splitting, so quoted fields
                    ' lose their quotes.
                    odsplit = Split(Replace(LineInput(soubor), """", ""), odd)

                    Dim poleRadek(pocetsl)

                    For i = 0 To pocetsl
                        If poleusl(i) > -1 Then
                            If poleusl(i) <= UBound(odsplit) Then
                                poleRadek(i) = odsplit(poleusl(i))
                                If (poletypu(i) = "N" OrElse poletypu(i) = "D") AndAlso poleRadek(i) <> "" Then

                                    If poletypu(i) = "N" AndAlso IsNumeric(poleRadek(i)) = False Then
                                        poleRadek(i) = Replace(CStr(poleRadek(i)), cizioddelovac, desoddelovac)
                                    End If

                                    If poletypu(i) = "N" AndAlso IsNumeric(poleRadek(i)) Then
                                        poleRadek(i) = CDbl(poleRadek(i))
                                    Else
                                        If poletypu(i) = "D" AndAlso IsDate(poleRadek(i)) Then
                                            poleRadek(i) = CDate(poleRadek(i))
                                        Else
                                            ' A non-empty N or D cell that cannot be converted
                                            ' aborts the whole read, and the caller gets an empty
                                            ' array.
                                            GoTo konec
                                        End If
                                    End If

                                Else
                                    poleRadek(i) = CStr(poleRadek(i))
                                End If
                            End If
                        End If
                    Next

                    For i = 0 To UBound(poleVF)
                        shoda = False
                        For j = 1 To UBound(poleVF(i))
                            ' A text cell is compared only with a text filter value, so a string
                            ' is never compared with a number or date.
                            If (TypeOf poleRadek(poleVF(i)(0)) IsNot String OrElse TypeOf poleVF(i)(j) Is String) AndAlso poleRadek(poleVF(i)(0)) = poleVF(i)(j) Then
                                shoda = True
                                Exit For
                            End If
                        Next
                        If shoda = False Then
                            GoTo cistiRadek
                        End If
                    Next

                    ' pocr counts only the rows that passed every filter, so the result rows are
                    ' packed without gaps.
                    pocr = pocr + 1

                    For i = 0 To pocetsl
                        If prazdnysl(i) = False Then
                            polevysledek(i, pocr) = poleRadek(i)
                        End If
                    Next

                    If ukazatel IsNot Nothing Then
                        ' The progress text is updated every 1000 kept rows and at the last
                        ' allocated row.
                        If pocr / 1000 = Math.Round(pocr / 1000) Or pocr = UBound(polevysledek, 2) Then
                            ukazatel.text = pocr
                        End If
                    End If

                    If filtr = "R1" Then Exit While
cistiRadek:
                End While
                ' Trims the row dimension to the rows actually kept; with none kept, pocr is -1
                ' and zero rows remain.
                ReDim Preserve polevysledek(UBound(polevysledek, 1), pocr)
                FileClose(soubor)
            End If
        End If

        Return polevysledek

konec:
        On Error Resume Next
        FileClose(soubor)
        Return New Object(-1, -1) {}
    End Function

    ''' <summary>
    ''' Writes all or selected columns of the array to one file; see zapsatSouborProvest.
    ''' </summary>
    Public Shared Function zapsatSoubor(ByRef pole As Array, nazevsouboru As String, append As Boolean, odd As String, sloupce As String, hlavicka As String, datovetypy As String, Optional ByRef uklabeln As Object = Nothing) As Object
        Return zapsatSouborProvest(pole, nazevsouboru, append, odd, sloupce, hlavicka, datovetypy, "", uklabeln)
    End Function

    ''' <summary>
    ''' Writes one file per distinct value of the column whose index is in rozdelitpodlesloupce.
    ''' </summary>
    Public Shared Function zapsatSouborRozdelit(ByRef pole As Array, nazevsouboru As String, append As Boolean, odd As String, sloupce As String, hlavicka As String, datovetypy As String, rozdelitpodlesloupce As String, Optional ByRef uklabeln As Object = Nothing) As Object
        Return zapsatSouborProvest(pole, nazevsouboru, append, odd, sloupce, hlavicka, datovetypy, rozdelitpodlesloupce, uklabeln)
    End Function

    Private Shared Function zapsatSouborProvest(ByRef pole As Array, nazevsouboru As String, append As Boolean, odd As String, sloupce As String, hlavicka As String, datovetypy As String, rozdelitpodlesloupce As String, ByRef uklabeln As Object) As Object

        Dim poleusl(-1), radekvystupu
        Dim collection As New List(Of String)
        Dim zapsaneSoubory As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Dim poletypu(-1)
        Dim rozpodsl As Integer = -1 'cislo sloupce pro rozdeleni souboru

        Dim cilovysoubor As String

        Dim cteniSl, cisloSl, cisloR

        'doplneni hodnot do pole, pokud je vicerozmerne
        Dim pole2d(UBound(pole, 1), UBound(pole, 2))

        On Error GoTo konec

        ' Both arrays have the same shape, so the flat copy puts every element at the same column
        ' and row.
        Array.Copy(pole, pole2d, pole.Length)

        'presorovani dat na sloupce, pokud je klic pro razeni
        If rozdelitpodlesloupce <> "" Then
            rozpodsl = CInt(rozdelitpodlesloupce)
            ' The splitting below starts a new file whenever the value changes between consecutive
            ' rows, so it depends on rows with equal values being next to each other after this
            ' call.
            pole2d = ClassArrays.raditPole2d(pole2d, rozdelitpodlesloupce, datovetypy, "A", uklabeln)

        End If

        'pocet zapisovanych sloupcu
        If sloupce = "" Or sloupce = "ALL" Then
            ' Without a column list, column indices are taken in order and capped by the header:
            ' "a;b;c" gives columns 0, 1 and 2.
            For cisloSl = 0 To UBound(pole2d, 1)
                ReDim Preserve poleusl(cisloSl)
                poleusl(cisloSl) = cisloSl

                If cisloSl >= UBound(Split(hlavicka, ";")) And hlavicka <> "" Then Exit For
            Next
        Else
            poleusl = Split(sloupce, ";")
        End If

        poletypu = Split(datovetypy, ";")
        ReDim Preserve poletypu(UBound(poleusl))

        For cteniSl = 0 To UBound(poletypu)
            ' Every type other than N or D, including padded Nothing, is treated as text "C".
            If poletypu(cteniSl) <> "N" And poletypu(cteniSl) <> "D" Then poletypu(cteniSl) = "C"
        Next

        cilovysoubor = nazevsouboru

        ' The header goes out as plain bytes of the default encoding, with no byte-order mark (Mono's
        ' UTF-8 default would add one), so the first column name still matches when read back.
        If rozpodsl = -1 And (append = False OrElse System.IO.File.Exists(cilovysoubor) = False) Then
            System.IO.File.WriteAllBytes(cilovysoubor, System.Text.Encoding.Default.GetBytes(Replace(hlavicka, ";", odd) & vbCrLf))
        End If

        For cisloR = 0 To UBound(pole2d, 2)
            radekvystupu = ""

            For cteniSl = 0 To UBound(poleusl)
                ' Numbers are written with up to 14 decimals and no trailing zeros, using the
                ' current decimal separator: 2.50 becomes "2.5" and 3 becomes "3".
                If poletypu(cteniSl) = "N" AndAlso IsNumeric(pole2d(poleusl(cteniSl), cisloR)) Then pole2d(poleusl(cteniSl), cisloR) = Format(CDbl(pole2d(poleusl(cteniSl), cisloR)), "0.".PadRight(15, "#"c))
                If cteniSl = 0 Then
                    radekvystupu = pole2d(poleusl(cteniSl), cisloR)
                Else
                    radekvystupu = radekvystupu & odd & pole2d(poleusl(cteniSl), cisloR)
                End If
            Next

            ' A line is kept only if some value is non-empty. With three columns and
            ' ";", ";;" is dropped but "a;;" is kept.
            If Len(Replace(radekvystupu, odd, "")) > 0 Then
                collection.Add(radekvystupu)
            End If

            ' Buffered lines are written at the last row, or when splitting and the next row holds
            ' a different split value.
            If cisloR = UBound(pole2d, 2) OrElse (rozpodsl > -1 AndAlso pole2d(rozpodsl, cisloR) <> pole2d(rozpodsl, cisloR + 1)) Then

                If rozpodsl > -1 Then
                    ' The split value is inserted before the extension: out.txt with the value
                    ' "A/B" becomes out.A B.txt.
                    cilovysoubor = Path.Combine(Path.GetDirectoryName(nazevsouboru), Path.GetFileNameWithoutExtension(nazevsouboru) & "." & ClassIO.nazevSouboruOcistit(pole2d(rozpodsl, cisloR)) & Path.GetExtension(nazevsouboru))

                    ' A fresh header overwrites the file the first time it is reached in this call
                    ' when not appending, or whenever the file does not exist yet.
                    If (append = False AndAlso zapsaneSoubory.Add(cilovysoubor)) OrElse System.IO.File.Exists(cilovysoubor) = False Then
                        System.IO.File.WriteAllBytes(cilovysoubor, System.Text.Encoding.Default.GetBytes(Replace(hlavicka, ";", odd) & vbCrLf))
                    End If
                End If

                System.IO.File.AppendAllLines(cilovysoubor, collection, System.Text.Encoding.Default)
                collection.Clear()
            End If

            If uklabeln IsNot Nothing Then
                If cisloR / 1000 = Math.Round(cisloR / 1000) Or cisloR = UBound(pole2d, 2) Then
                    uklabeln.text = cisloR
                End If
            End If

        Next

        ' Returns the number of array rows processed, including lines dropped as empty, or -1 on
        ' error.
        Return UBound(pole2d, 2) + 1

konec:
        On Error Resume Next
        Return -1
    End Function

    ''' <summary>
    ''' Overwrites the file with just the header line, its ";" separators replaced by odd; returns
    ''' 0, or -1 on error.
    ''' </summary>
    Public Shared Function zapsatHlavicku(nazevsouboru As String, odd As String, hlavicka As String)
        On Error GoTo konec
        Dim soubor = FreeFile()

        FileOpen(soubor, nazevsouboru, OpenMode.Output)

        PrintLine(soubor, Replace(hlavicka, ";", odd))

        FileClose(soubor)
        Return 0

konec:
        On Error Resume Next
        FileClose(soubor)
        Return -1
    End Function

End Class
