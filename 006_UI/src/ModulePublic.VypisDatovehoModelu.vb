' Builds one HTML page and shows it in FrmViewHtml's browser control. The page describes the
' tables, code lists, graph and statistics definitions read from the configuration file
' souborprgcfg, or it shows a paged view of one table's data file. Report options come from vm*
' globals and menu check states, and the form's menu items are enabled, shown or hidden to match
' the report letters in vmTYP. The configuration file is read once to collect lookup arrays, then
' read again for each report letter, and every pass appends its section to a single html string.
' In the table modes the form's list view also gets one item per listed table unless
' vmLISTOVANIDATY is set, and any runtime error jumps to the CHYBA handler.
Partial Module ModulePublic

    Public Sub vypisDatovehoModelu()

        Dim html As Object
        Dim typ, ii, iii As Object
        Dim sloupce_znacky, sloupce_povinne As Object
        Dim polozky As Object
        Dim findcodedef, findgrafdef As Object

        ' Every runtime error, including an index past the end of a split record, lands in CHYBA.
        ' That handler restores the cursor, closes the open files and shows a message instead of
        ' the page.
        On Error GoTo CHYBA

        ' The wait cursor is set back to the default on both exits: after the page is assigned,
        ' and in the error handler.
        FrmViewHtml.Cursor = Cursors.WaitCursor
        ' The list of tables is rebuilt only on a full run. When vmLISTOVANIDATY is True (moving
        ' through data pages), the existing items stay, and the item-adding block near the end is
        ' skipped as well.
        If vmLISTOVANIDATY = False Then FrmViewHtml.ListViewData.Items.Clear()

        ' All report options are copied into locals once, so the rest of the routine reads one
        ' consistent set. pocet_ALL is the number of overview cells per row, and typ_ALL is a
        ' string of report letters handled one letter at a time.
        Dim pocet_ALL As Object = vmPOCETSLOUPCU
        Dim typ_ALL As Object = vmTYP
        Dim table_exact_ALL As Object = vmTABLE
        Dim uid_ALL As Object = vmFILTRSESTAVENI
        Dim jen_povinna_all As Object = vmVSECHNYTABULKY
        Dim show_graf_data_ALL As Object = FrmViewHtml.WBMenuG.Checked
        Dim show_background_ALL As Object = vmSKRYTPOZADI
        Dim show_column_name_ALL As Object = vmTEXTIO
        Dim hledany_ALL As Object = FrmViewHtml.WBMenuDFiltr.Text
        Dim jens_all As Object = vmJENSLOUPCESESTAVENI
        Dim tf_ALL As Object = FrmViewHtml.WBMenuTF.Checked
        Dim tp_ALL As Object = FrmViewHtml.WBMenuTP.Checked
        Dim ts_ALL As Object = FrmViewHtml.WBMenuTS.Checked
        Dim cd_ALL As Object = FrmViewHtml.WBMenuCD.Checked
        Dim ck_ALL As Object = FrmViewHtml.WBMenuCK.Checked
        Dim cx_ALL As Object = FrmViewHtml.WBMenuCX.Checked
        Dim cr_ALL As Object = FrmViewHtml.WBMenuCR.Checked
        Dim cc_ALL As Object = FrmViewHtml.WBMenuCC.Checked
        Dim cp_ALL As Object = FrmViewHtml.WBMenuCP.Checked
        Dim pozn_ALL As Object = FrmViewHtml.WBMenuTCS.Checked

        ' The check marks of these four menu items are made to mirror the global flags, so the
        ' menu shows the state this page was built with.
        FrmViewHtml.WBMenuFS.Checked = vmFILTRSESTAVENI
        FrmViewHtml.WBMenuVT.Checked = vmVSECHNYTABULKY
        FrmViewHtml.WBMenuIO.Checked = vmTEXTIO
        FrmViewHtml.WBMenuCS.Checked = vmJENSLOUPCESESTAVENI
        ' The window title only covers a single-letter type. Any combination such as "ST" falls
        ' through to the generic title.
        If typ_ALL = "S" Then
            FrmViewHtml.Text = "Výpis datového modelu - přehled tabulek"
        ElseIf typ_ALL = "T" Then
            FrmViewHtml.Text = "Výpis datového modelu - tabulky"
        ElseIf typ_ALL = "C" Then
            FrmViewHtml.Text = "Výpis datového modelu - číselníky"
        ElseIf typ_ALL = "D" Then
            FrmViewHtml.Text = "Výpis dat úlohy"
        Else
            FrmViewHtml.Text = "Výpis datového modelu"
        End If
        ' Column signs belong to the current build, so without build filtering (uid_ALL False)
        ' they are never printed, whatever vmTEXTIO holds.
        If uid_ALL = False Then
            show_column_name_ALL = False
        End If

        ' The record navigation items and the filter box exist only for the data view "D". The
        ' WBMenuTCS toggle is disabled there.
        If typ_ALL = "D" Then
            FrmViewHtml.WBMenuD.Checked = True
            FrmViewHtml.WBMenuDFirst.Visible = True
            FrmViewHtml.WBMenuDPrev.Visible = True
            FrmViewHtml.WBMenuDNum.Visible = True
            FrmViewHtml.WBMenuDNext.Visible = True
            FrmViewHtml.WBMenuDLast.Visible = True
            FrmViewHtml.WBMenuDInfo.Visible = True
            FrmViewHtml.WBMenuDFiltr.Visible = True
            FrmViewHtml.WBMenuDDo.Visible = True
            FrmViewHtml.WBMenuTCS.Enabled = False
            ' The tooltip shows the filter in upper case only. Matching itself is
            ' case-insensitive, through CompareMethod.Text.
            If hledany_ALL = "" Then
                FrmViewHtml.WBMenuDInfo.ToolTipText = "Filtr: všechny záznamy"
            Else
                FrmViewHtml.WBMenuDInfo.ToolTipText = "Filtr: """ & UCase(hledany_ALL) & """"
            End If
        Else
            FrmViewHtml.WBMenuDFirst.Visible = False
            FrmViewHtml.WBMenuDPrev.Visible = False
            FrmViewHtml.WBMenuDNum.Visible = False
            FrmViewHtml.WBMenuDNext.Visible = False
            FrmViewHtml.WBMenuDLast.Visible = False
            FrmViewHtml.WBMenuDInfo.Visible = False
            FrmViewHtml.WBMenuDFiltr.Visible = False
            FrmViewHtml.WBMenuDDo.Visible = False
            FrmViewHtml.WBMenuTCS.Enabled = True
        End If

        ' The "all tables" toggle only has an effect when listing is filtered by build, and only
        ' for the overview or the table listing.
        If uid_ALL = True And ((InStr(typ_ALL, "S") > 0 Or InStr(typ_ALL, "T") > 0)) Then
            FrmViewHtml.WBMenuVT.Enabled = True
        Else
            FrmViewHtml.WBMenuVT.Enabled = False
        End If

        ' The code-list report does not depend on builds or data files, so both the build filter
        ' and the data toggle are disabled for it.
        If typ_ALL = "C" Then
            FrmViewHtml.WBMenuFS.Enabled = False
            FrmViewHtml.WBMenuD.Enabled = False
        Else
            FrmViewHtml.WBMenuFS.Enabled = True
            FrmViewHtml.WBMenuD.Enabled = True
        End If
        ' The NODATA tag overrides the enabling just above. Data mode is forced off even when it
        ' had been checked.
        If FrmViewHtml.WBMenuD.Tag = "NODATA" Then             ' při neexistenci souboru s definicemi proměnných
            FrmViewHtml.WBMenuD.Checked = False
            FrmViewHtml.WBMenuD.Enabled = False
        End If

        ' Graph data is hidden, and its toggle disabled, for code lists, for data output and
        ' whenever the data toggle is checked. The local is cleared so the G legend and the G
        ' tables drop out below.
        If typ_ALL = "C" Or typ_ALL = "D" Or FrmViewHtml.WBMenuD.Checked Then
            FrmViewHtml.WBMenuG.Enabled = False
            show_graf_data_ALL = False
        Else
            FrmViewHtml.WBMenuG.Enabled = True
        End If

        ' The "only build columns" option is enabled only when the table listing is requested and
        ' the build filter is checked.
        If InStr(typ_ALL, "T") > 0 And FrmViewHtml.WBMenuFS.Checked Then
            FrmViewHtml.WBMenuCS.Enabled = True
        Else
            FrmViewHtml.WBMenuCS.Enabled = False
        End If

        ' Panel1 of the split container is shown only in data mode outside the code-list report.
        If FrmViewHtml.WBMenuD.Checked And typ_ALL <> "C" Then
            FrmViewHtml.SplitContainerMain.Panel1Collapsed = False
        Else
            FrmViewHtml.SplitContainerMain.Panel1Collapsed = True
        End If

        ' All column and detail toggles are first disabled, then re-enabled by report letter. T
        ' enables every one of them, while S enables only WBMenuTS.
        FrmViewHtml.WBMenuIO.Enabled = False
        FrmViewHtml.WBMenuCX.Enabled = False
        FrmViewHtml.WBMenuTP.Enabled = False
        FrmViewHtml.WBMenuTF.Enabled = False
        FrmViewHtml.WBMenuTS.Enabled = False
        FrmViewHtml.WBMenuCD.Enabled = False
        FrmViewHtml.WBMenuCK.Enabled = False
        FrmViewHtml.WBMenuCR.Enabled = False
        FrmViewHtml.WBMenuCP.Enabled = False
        FrmViewHtml.WBMenuCC.Enabled = False
        If InStr(typ_ALL, "T") > 0 Then
            FrmViewHtml.WBMenuIO.Enabled = True
            FrmViewHtml.WBMenuCX.Enabled = True
            FrmViewHtml.WBMenuTF.Enabled = True
            FrmViewHtml.WBMenuTP.Enabled = True
            FrmViewHtml.WBMenuCD.Enabled = True
            FrmViewHtml.WBMenuCK.Enabled = True
            FrmViewHtml.WBMenuCR.Enabled = True
            FrmViewHtml.WBMenuCP.Enabled = True
            FrmViewHtml.WBMenuCC.Enabled = True
        End If
        If InStr(typ_ALL, "T") > 0 Or InStr(typ_ALL, "S") > 0 Then FrmViewHtml.WBMenuTS.Enabled = True

        ' The whole body is built only when the configuration file exists. Otherwise html is still
        ' Nothing, and the browser gets just the closing tags added below.
        If System.IO.File.Exists(souborprgcfg) Then

            ' A second dimension with upper bound -1 gives arrays with no columns, so UBound(…, 2)
            ' is -1 and every lookup loop over an empty array runs zero times. Each matching
            ' record grows the second dimension by one.
            Dim POZNAMKY_CODE(5, -1) As Object
            Dim CODEDEF(1, -1) As Object
            Dim FILEDEF(2, -1) As Object
            Dim GRAFDEF(1, -1) As Object
            Dim STATDEF(1, -1) As Object

            ' The first pass only collects lookup tables. File number 1 is closed before the
            ' per-type passes reopen it with the same number.
            FileOpen(1, souborprgcfg, OpenMode.Input)
            While Not EOF(1)
                Dim radka As String = LineInput(1)

                If radka <> "" Then
                    Dim pole() As String = Split(radka, "#")
                    ' Columns used below: 0 is the build, compared with uimode; 1 is the table
                    ' key, compared with field 1 of a FILE record; 2 holds the column signs; 3 the
                    ' required flags; 4 the notes; 5 the shared flag "Y"; 6 an exclusion flag "Y".
                    ' Field 4 of the record is not kept.
                    If pole(0) = "ULOHACOPYCOMPARE" Then       ' copy definice UL - poznámky pro výpis přehledu tabulek (pouze číselné značení modelu)
                        ' Padding the split record to nine elements lets short lines be read
                        ' without an index error. Fields that were missing become Nothing and
                        ' compare equal to "".
                        ReDim Preserve pole(8)
                        ReDim Preserve POZNAMKY_CODE(6, UBound(POZNAMKY_CODE, 2) + 1)
                        POZNAMKY_CODE(0, UBound(POZNAMKY_CODE, 2)) = pole(1)
                        POZNAMKY_CODE(1, UBound(POZNAMKY_CODE, 2)) = pole(2)
                        POZNAMKY_CODE(2, UBound(POZNAMKY_CODE, 2)) = pole(3)
                        POZNAMKY_CODE(3, UBound(POZNAMKY_CODE, 2)) = pole(5)
                        POZNAMKY_CODE(4, UBound(POZNAMKY_CODE, 2)) = pole(6)
                        POZNAMKY_CODE(5, UBound(POZNAMKY_CODE, 2)) = pole(7)
                        POZNAMKY_CODE(6, UBound(POZNAMKY_CODE, 2)) = pole(8)
                    ElseIf pole(0) = "CODEDEF" Then            ' definice číselníků
                        ReDim Preserve pole(2)
                        ReDim Preserve CODEDEF(1, UBound(CODEDEF, 2) + 1)
                        CODEDEF(0, UBound(CODEDEF, 2)) = pole(1)
                        CODEDEF(1, UBound(CODEDEF, 2)) = pole(2)
                    ElseIf pole(0) = "FILE" Then               ' definice souborů
                        ReDim Preserve pole(6)
                        ReDim Preserve FILEDEF(2, UBound(FILEDEF, 2) + 1)
                        FILEDEF(0, UBound(FILEDEF, 2)) = pole(1)
                        FILEDEF(1, UBound(FILEDEF, 2)) = pole(6)
                        FILEDEF(2, UBound(FILEDEF, 2)) = pole(3)
                    ElseIf pole(0) = "GRAF" Then               ' definice grafu
                        ReDim Preserve pole(2)
                        ReDim Preserve GRAFDEF(1, UBound(GRAFDEF, 2) + 1)
                        GRAFDEF(0, UBound(GRAFDEF, 2)) = pole(1)
                        GRAFDEF(1, UBound(GRAFDEF, 2)) = pole(2)
                    ElseIf pole(0) = "STAT" Then                   ' definice statistiky
                        ReDim Preserve pole(2)
                        ReDim Preserve STATDEF(1, UBound(STATDEF, 2) + 1)
                        STATDEF(0, UBound(STATDEF, 2)) = pole(1)
                        STATDEF(1, UBound(STATDEF, 2)) = pole(2)
                    End If
                End If
            End While
            FileClose(1)

            html = "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Frameset//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-frameset.dtd"">" & vbCrLf
            Dim barva_pozadi As Object
            ' When show_background_ALL is True the page background is white, otherwise it is grey
            ' #C0C0C0.
            If show_background_ALL = True Then
                barva_pozadi = "white"
            Else
                barva_pozadi = "#C0C0C0"
            End If
            html = html & "<HTML><HEAD></HEAD><BODY style=""font-family: Arial; font-size:12px; background-color: " & barva_pozadi & "; color: black;"">" & vbCrLf

            ' These flags make each code-list section heading appear only once. False means the
            ' heading has not been written yet, and it becomes True after the first record of that
            ' kind.
            Dim CODEDEF_Not_Used, code_Not_Used, grafpop_Not_Used, grafcode_Not_Used, stad_Not_Used, statcode_Not_Used As Object
            CODEDEF_Not_Used = False
            code_Not_Used = False
            grafpop_Not_Used = False
            grafcode_Not_Used = False
            stad_Not_Used = False
            statcode_Not_Used = False

            ' Every style string below contains "background-color: #" and " color: #" followed by
            ' six hex digits. The list items later read their colours from that text by fixed
            ' offsets, so new styles must keep the same form.
            Dim html_style_head As Object = "font-family: Arial; background-color: #5E5E5E; color: white; padding: 10px;"
            Dim html_style_head_show As Object = "font-family: Arial; border-style: none; background-color: #5E5E5E; color: #FFFFFF;"

            Dim html_style_folder_hide As Object = "font-family: Arial; border-style: none; background-color: #B4B4B4; color: #808080;"
            Dim html_style_folder_show As Object = "font-family: Arial; border-style: none; background-color: #FFFFFF; color: #000000;"

            Dim html_style_file_hide As Object = "font-family: Arial; border-style: none; background-color: #B8B8B8; color: #808080;"
            Dim html_style_file_show As Object = "font-family: Arial; border-style: none; background-color: #FFFFFF; color: #C0C0C0;"

            Dim html_i As Object = "font-family: Arial; border-style: none; background-color: #A5C460; color: #000000;"
            Dim html_io As Object = "font-family: Arial; border-style: none; background-color: #C5D6A0; color: #000000;"
            Dim html_p As Object = "font-family: Arial; border-style: none; background-color: #ECC06C; color: #000000;"
            Dim html_x As Object = "font-family: Arial; border-style: none; background-color: #B4B4B4; color: #808080;"
            Dim html_o As Object = "font-family: Arial; border-style: none; background-color: #F18181; color: #000000;"
            Dim html_g As Object = "font-family: Arial; border-style: none; background-color: #A7A9FF; color: #000000;"
            Dim html_v As Object = "font-family: Arial; border-style: none; background-color: #ECC06C; color: #000000;"
            Dim html_shared_show As Object = "font-family: Arial; border-style: none; background-color: #FFFFFF; color: #F9A401;"
            Dim html_shared_hide As Object = "font-family: Arial; border-style: none; background-color: #FFFFFF; color: #808080;"

            Dim barva, popisek, orez As Object
            Dim stylpopisek, stylbunky, sehide, sehidebunky, radek, splt As Object
            Dim sloupce, sloupce_nazvy, sloupce_typ, sloupce_info, sloupce_klic As Object
            Dim sloupce_reference, sloupce_ckey, sloupce_poznamka As Object
            Dim vypsattabulku, textreference, textciselniku, navaz As Object

            ' Each letter of typ_ALL yields its own section in order. For "ST", the overview comes
            ' first and then the full table listing, after a page break.
            For typ = 1 To Len(typ_ALL)                   ' cyklus postupně kontroluje jaké typy sestav
                Dim totyp As Object = Mid(typ_ALL, typ, 1)

                If typ > 1 Then html = html & "<P STYLE=""page-break-before: always;"">" & vbCrLf
                If totyp = "T" Then
                    html = html & "<H1 style=""" & html_style_head & """>Datový model - tabulky</H1>" & vbCrLf
                ElseIf totyp = "S" Then
                    html = html & "<H1 style=""" & html_style_head & """>Datový model - přehled tabulek</H1>" & vbCrLf
                ElseIf totyp = "C" Then
                    html = html & "<H1 style=""" & html_style_head & """>Datový model - číselníky</H1>" & vbCrLf
                End If

                ' The overview, and the data mode without a chosen table, put every table into one
                ' shared grid table. Code lists also share one table. Both are closed after the
                ' pass.
                If (totyp = "S") Or ((totyp = "D") And (table_exact_ALL = "")) Then
                    html = html & "<TABLE WIDTH=""100%"">" & vbCrLf
                ElseIf totyp = "C" Then
                    html = html & "<TABLE WIDTH=""100%"">" & vbCrLf
                End If

                ' ii_page counts the overview cells so rows can wrap. In the single-table data
                ' view the same variable serves as the header loop index, which is harmless
                ' because the two branches are never both taken for one letter.
                Dim ii_page As Object
                ii_page = 0
                FileOpen(1, souborprgcfg, OpenMode.Input)
                While Not EOF(1)                          ' čtení výpisu tabulek ze souboru definic dat  
                    radek = LineInput(1)

                    If radek <> "" Then
                        splt = Split(radek, "#")
                        ' The overview, the table listing and the data view all come from FILE
                        ' records. A D pass with no chosen table is drawn exactly like the
                        ' overview.
                        If totyp = "T" Or totyp = "S" Or totyp = "D" Then
                            If splt(0) = "FILE" Then
                                ' A FILE record with an empty column list is skipped completely:
                                ' no HTML and no list item.
                                If splt(3) <> "" Then

                                    ' sloupce and sloupce_info hold the same column list.
                                    ' sloupce_info is a per-column working copy: an empty entry
                                    ' hides a column, and in data mode it is replaced by that
                                    ' column's header HTML.
                                    sloupce = Split(splt(3), ";")
                                    sloupce_nazvy = Split(splt(7), ";")
                                    sloupce_typ = Split(splt(4), ";")
                                    sloupce_info = Split(splt(3), ";")
                                    sloupce_klic = Split(splt(8), ";")
                                    sloupce_reference = Split(splt(9), ";")
                                    sloupce_ckey = Split(splt(10), ";")
                                    sloupce_poznamka = Split(splt(11), ";")
                                    ' Names, types and info are padded to the column count, so
                                    ' they can be indexed by column without a check. Keys,
                                    ' references, code keys and notes are not padded, which is why
                                    ' their uses below compare against UBound first.
                                    ReDim Preserve sloupce_nazvy(UBound(sloupce))
                                    ReDim Preserve sloupce_typ(UBound(sloupce))
                                    ReDim Preserve sloupce_info(UBound(sloupce))

                                    ' Defaults apply to a table that has no matching build record:
                                    ' not coloured, label "X", grey header, no column signs or
                                    ' required flags (not those of the table before).
                                    barva = False
                                    sloupce_znacky = Nothing
                                    sloupce_povinne = Nothing
                                    popisek = "X"
                                    orez = "$"
                                    stylpopisek = ""
                                    stylbunky = ""
                                    sehide = html_style_folder_hide
                                    sehidebunky = html_shared_hide

                                    ' With build filtering, the first record for this table and
                                    ' the current uimode that is not flagged "Y" in column 6
                                    ' decides the colour. For signs "I;O": there is an I, so
                                    ' neither G nor O-only applies; there is an O, so the third
                                    ' test fails and the label is "I/O". "P;I" gives "I", and "V"
                                    ' alone gives "I/O".
                                    If uid_ALL = True Then
                                        For ii = 0 To UBound(POZNAMKY_CODE, 2)
                                            If POZNAMKY_CODE(1, ii) = splt(1) And POZNAMKY_CODE(0, ii) = uimode And POZNAMKY_CODE(6, ii) <> "Y" Then
                                                barva = True
                                                If POZNAMKY_CODE(2, ii) = "" Then
                                                    popisek = ""
                                                    sehide = html_style_folder_show
                                                ElseIf InStr(POZNAMKY_CODE(2, ii), "G") > 0 And InStr(POZNAMKY_CODE(2, ii), "O") = 0 And InStr(POZNAMKY_CODE(2, ii), "I") = 0 And InStr(POZNAMKY_CODE(2, ii), "P") = 0 And InStr(POZNAMKY_CODE(2, ii), "V") = 0 Then
                                                    popisek = "G"
                                                    sehide = html_g
                                                ElseIf InStr(POZNAMKY_CODE(2, ii), "O") > 0 And InStr(POZNAMKY_CODE(2, ii), "I") = 0 And InStr(POZNAMKY_CODE(2, ii), "P") = 0 And InStr(POZNAMKY_CODE(2, ii), "V") = 0 Then
                                                    popisek = "O"
                                                    sehide = html_o
                                                ElseIf InStr(POZNAMKY_CODE(2, ii), "O") = 0 And InStr(POZNAMKY_CODE(2, ii), "V") = 0 Then
                                                    popisek = "I"
                                                    sehide = html_i
                                                Else
                                                    popisek = "I/O"
                                                    sehide = html_v
                                                End If
                                                ' The signs and required flags are split by ";" and
                                                ' line up with the columns by position. An empty
                                                ' signs string gives one empty sign and the label
                                                ' "", with a white header.
                                                sloupce_znacky = Split(POZNAMKY_CODE(2, ii), ";")
                                                sloupce_povinne = Split(POZNAMKY_CODE(3, ii), ";")
                                                If POZNAMKY_CODE(5, ii) = "Y" Then
                                                    sehidebunky = html_shared_show
                                                Else
                                                    sehidebunky = html_shared_hide
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    Else
                                        barva = True
                                        For ii = 0 To UBound(POZNAMKY_CODE, 2)
                                            If POZNAMKY_CODE(1, ii) = splt(1) Then
                                                If InStr(POZNAMKY_CODE(2, ii), "G") > 0 Then
                                                    popisek = "G"
                                                    sehide = html_g
                                                Else
                                                    popisek = ""
                                                    sehide = html_style_folder_show
                                                End If
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    ' Both arrays are padded to the column count whether or not a
                                    ' build record matched, so sign and required flag can be read
                                    ' for every column below.
                                    ReDim Preserve sloupce_znacky(UBound(sloupce))
                                    ReDim Preserve sloupce_povinne(UBound(sloupce))
                                    If barva = True Then
                                        stylpopisek = html_style_head_show
                                        stylbunky = html_style_folder_show
                                    Else
                                        stylpopisek = html_style_folder_hide
                                        stylbunky = html_style_file_hide
                                    End If
                                    ' A table is listed when it belongs to the current build or
                                    ' when all tables are requested. G tables are then dropped
                                    ' unless graph data is shown.
                                    If barva = True Or jen_povinna_all = True Then
                                        vypsattabulku = True
                                    Else
                                        vypsattabulku = False
                                    End If
                                    If show_graf_data_ALL = False And popisek = "G" Then
                                        vypsattabulku = False
                                    End If
                                    ' This branch writes a complete table block for the listing T,
                                    ' or for the data view when field 1 equals the chosen table
                                    ' key. Other tables in that data pass produce only their list
                                    ' item.
                                    If (vypsattabulku = True) And ((totyp = "T") Or ((totyp = "D") And (splt(1) = table_exact_ALL))) Then
                                        html = html & "<TABLE WIDTH=""100%"">" & vbCrLf
                                        ' The heading row shows field 6 in large type and then
                                        ' field 5. With build filtering it adds the table label
                                        ' and the shared marker "$", whose colour is the shared
                                        ' style.
                                        html = html & "<TR STYLE=""" & sehide & """><TD><B><BIG><BIG>" & splt(6) & "</BIG></BIG>&nbsp;&nbsp;" & splt(5) & "</B>"
                                        If pozn_ALL = True Then html = html & "<BR><B>[" & splt(1) & "]</B>"
                                        If uid_ALL = True Then
                                            html = html & "<TD WIDTH=""25"" ALIGN=""center"">" & popisek
                                            html = html & "<TD WIDTH=""25"" ALIGN=""center"" STYLE=""" & sehidebunky & """>" & orez
                                        End If
                                        html = html & "</TABLE>" & vbCrLf
                                        html = html & "<TABLE WIDTH=""100%"">" & vbCrLf
                                        ' The T header has one heading per enabled column option,
                                        ' in the same order the cells are written below, so the
                                        ' columns line up.
                                        If totyp = "T" Then
                                            html = html & "<TR style=""" & stylpopisek & """><TH COLSPAN=""2"" WIDTH=""180"">Sloupec<TH>Název sloupce"
                                            If cd_ALL = True Then html = html & "<TH WIDTH=""70"">Datový typ"
                                            If cx_ALL = True Then html = html & "<TH WIDTH=""70"">Povinné"
                                            If ck_ALL = True Then html = html & "<TH WIDTH=""50"">Klíč"
                                            If cr_ALL = True Then html = html & "<TH WIDTH=""120"">Reference"
                                            If cc_ALL = True Then html = html & "<TH WIDTH=""80"">Číselník"
                                            If cp_ALL = True Then html = html & "<TH WIDTH=""100"">Poznámka"
                                            html = html & vbCrLf
                                        ElseIf totyp = "D" Then
                                            html = html & "<TR>"
                                        End If
                                        ' Each column gets a cell colour from its own sign. An
                                        ' unknown sign greys the cell, and when only build columns
                                        ' are wanted, that column is hidden by clearing its
                                        ' sloupce_info entry.
                                        For ii = 0 To UBound(sloupce)
                                            Dim dflt_barva As Object
                                            If uid_ALL = True And barva = True Then
                                                dflt_barva = html_i
                                                stylbunky = html_style_folder_show
                                                If uid_ALL = True Then
                                                    If sloupce_znacky(ii) = "G" Then
                                                        dflt_barva = html_g
                                                    ElseIf sloupce_znacky(ii) = "I" Then
                                                        dflt_barva = html_i
                                                    ElseIf sloupce_znacky(ii) = "P" Then
                                                        dflt_barva = html_io
                                                    ElseIf sloupce_znacky(ii) = "V" Then
                                                        dflt_barva = html_p
                                                    ElseIf sloupce_znacky(ii) = "O" Then
                                                        dflt_barva = html_o
                                                    ElseIf sloupce_znacky(ii) = "" Then
                                                        dflt_barva = html_style_folder_show
                                                    Else
                                                        dflt_barva = html_x
                                                        stylbunky = html_style_file_show
                                                        If jens_all = True Then sloupce_info(ii) = ""
                                                    End If
                                                End If
                                            Else
                                                ' When the table is not in the build the cells are
                                                ' grey under build filtering, and white when there
                                                ' is no filter.
                                                If uid_ALL = True Then dflt_barva = html_style_file_hide Else dflt_barva = html_style_folder_show
                                            End If
                                            ' Only columns whose sloupce_info entry is not empty
                                            ' get a row, so hidden columns disappear from both the
                                            ' T listing and the D header.
                                            If totyp = "T" And sloupce_info(ii) <> "" Then
                                                html = html & "<TR style=""" & stylbunky & """><TD WIDTH=""30"" style=""" & dflt_barva & """>"
                                                If jens_all = False Or uid_ALL = False Then html = html & Format(ii, "00")
                                                If jens_all = False And (show_column_name_ALL = True And uid_ALL = True) Then html = html & ":&nbsp;"
                                                If show_column_name_ALL = True And uid_ALL = True Then html = html & sloupce_znacky(ii)
                                                html = html & "<TD WIDTH=""150"">" & sloupce(ii)
                                                If ii <= UBound(sloupce_nazvy) Then html = html & "<TD>" & sloupce_nazvy(ii) Else html = html & "<TD>&nbsp;"
                                                If cd_ALL = True Then
                                                    ' The raw type letter is followed by a readable word
                                                    ' for C, N and D. Any other letter gets a blank
                                                    ' after it.
                                                    html = html & "<TD WIDTH=""70"">" & sloupce_typ(ii)
                                                    If ii <= UBound(sloupce_typ) Then
                                                        If sloupce_typ(ii) = "C" Then
                                                            html = html & " (text)"
                                                        ElseIf sloupce_typ(ii) = "N" Then
                                                            html = html & " (číslo)"
                                                        ElseIf sloupce_typ(ii) = "D" Then
                                                            html = html & " (datum)"
                                                        Else
                                                            html = html & "&nbsp;"
                                                        End If
                                                    Else
                                                        html = html & "&nbsp;"
                                                    End If
                                                End If
                                                If cx_ALL = True Then
                                                    html = html & "<TD WIDTH=""50"">"
                                                    ' The required flag Y, N or P is read from the build
                                                    ' record's flags, so without a matching record the
                                                    ' cell stays blank.
                                                    If sloupce_povinne(ii) = "Y" Then
                                                        html = html & "Ano"
                                                    ElseIf sloupce_povinne(ii) = "N" Then
                                                        html = html & "Ne"
                                                    ElseIf sloupce_povinne(ii) = "P" Then
                                                        html = html & "Podmíněně"
                                                    Else
                                                        html = html & "&nbsp;"
                                                    End If
                                                End If
                                                If ck_ALL = True Then
                                                    html = html & "<TD WIDTH=""50"">"
                                                    If ii <= UBound(sloupce_klic) Then
                                                        If sloupce_klic(ii) = "Y" Then
                                                            html = html & "Ano"
                                                        ElseIf sloupce_klic(ii) = "N" Then
                                                            html = html & "Ne"
                                                        Else
                                                            html = html & "&nbsp;"
                                                        End If
                                                    Else
                                                        html = html & "&nbsp;"
                                                    End If
                                                End If
                                                If cr_ALL = True Then
                                                    html = html & "<TD WIDTH=""120"">"
                                                    ' A non-empty reference has the form "KEY:n". If no
                                                    ' FILEDEF row has that key, or n is not numeric, the
                                                    ' error text with the raw value stays. For a
                                                    ' reference "K:2" to a file named NAME with columns
                                                    ' a;b;c, the cell becomes "NAME.c".
                                                    textreference = "&nbsp;"
                                                    If ii <= UBound(sloupce_reference) Then
                                                        If sloupce_reference(ii) <> "" Then
                                                            textreference = "chybějící nebo chybná definice relace [? " & sloupce_reference(ii) & " ?]"
                                                            Dim subsplit As Object = Split(sloupce_reference(ii), ":")
                                                            ' Padding to two parts makes a reference without ":"
                                                            ' give an empty column number. IsNumeric then fails
                                                            ' for it, and the error text is kept.
                                                            ReDim Preserve subsplit(1)
                                                            ' The loop has no Exit For, so when several FILE
                                                            ' records share a key, the last one wins.
                                                            For iii = 0 To UBound(FILEDEF, 2)
                                                                If FILEDEF(0, iii) = subsplit(0) And IsNumeric(subsplit(1)) Then
                                                                    Dim subsplit2 As Object = Split(FILEDEF(2, iii), ";")
                                                                    textreference = FILEDEF(1, iii) & "." & subsplit2(subsplit(1))
                                                                End If
                                                            Next
                                                        End If
                                                    End If
                                                    html = html & textreference
                                                End If
                                                If cc_ALL = True Then
                                                    html = html & "<TD WIDTH=""80"">"
                                                    ' A code key is replaced by the description of the
                                                    ' first CODEDEF with the same key. An unknown key
                                                    ' shows the error text with the key.
                                                    textciselniku = "&nbsp;"
                                                    If ii <= UBound(sloupce_ckey) Then
                                                        If sloupce_ckey(ii) <> "" Then
                                                            textciselniku = "chybějící nebo chybná definice číselníku [? " & sloupce_ckey(ii) & " ?]"
                                                            For iii = 0 To UBound(CODEDEF, 2)
                                                                If CODEDEF(0, iii) = sloupce_ckey(ii) Then
                                                                    textciselniku = CODEDEF(1, iii)
                                                                    Exit For
                                                                End If
                                                            Next
                                                        End If
                                                    End If
                                                    html = html & textciselniku
                                                End If
                                                If cp_ALL = True Then
                                                    html = html & "<TD WIDTH=""100"">"
                                                    If ii <= UBound(sloupce_poznamka) Then
                                                        If sloupce_poznamka(ii) <> "" Then
                                                            html = html & sloupce_poznamka(ii)
                                                        Else
                                                            html = html & "&nbsp;"
                                                        End If
                                                    Else
                                                        html = html & "&nbsp;"
                                                    End If
                                                End If
                                                html = html & vbCrLf
                                            ElseIf totyp = "D" And sloupce_info(ii) <> "" Then
                                                sloupce_info(ii) = "<TH style=""" & dflt_barva & """ VALIGN=TOP>" & sloupce(ii) & "<BR>"
                                                If jens_all = False Then sloupce_info(ii) = sloupce_info(ii) & Format(ii, "00")
                                                If jens_all = False And show_column_name_ALL = True Then sloupce_info(ii) = sloupce_info(ii) & ":&nbsp;"
                                                If show_column_name_ALL = True Then sloupce_info(ii) = sloupce_info(ii) & sloupce_znacky(ii)
                                                sloupce_info(ii) = sloupce_info(ii) & "<BR><SMALL>" & sloupce_nazvy(ii) & "</SMALL>"
                                            End If

                                        Next
                                        If totyp = "D" Then
                                            ' The data file is field 2 of the FILE record, under
                                            ' adresarvar. The page number is kept in
                                            ' WBMenuDNum.Tag and defaults to 1, and pages hold
                                            ' 1000 rows.
                                            Dim UlohaDataFile As Object = adresarvar & "\" & splt(2)
                                            If System.IO.File.Exists(UlohaDataFile) Then
                                                If Not IsNumeric(FrmViewHtml.WBMenuDNum.Tag) Then FrmViewHtml.WBMenuDNum.Tag = 1
                                                Dim pageload As Object = CInt(FrmViewHtml.WBMenuDNum.Tag)
                                                Dim pagesize As Object = 1000
                                                FileOpen(2, UlohaDataFile, OpenMode.Input)
                                                ' The first line of the data file lists field keys
                                                ' separated by odd. Each key that names a shown
                                                ' column writes that column's stored header. An
                                                ' unknown key gets a plain cell, unless only build
                                                ' columns are wanted.
                                                Dim firstrowkey As Object = Split(LineInput(2), odd)
                                                For ii_page = 0 To UBound(firstrowkey)
                                                    Dim firstrowmatch As Object = False
                                                    For ii = 0 To UBound(sloupce)
                                                        If firstrowkey(ii_page) = sloupce(ii) And sloupce_info(ii) <> "" Then
                                                            html = html & sloupce_info(ii)
                                                            firstrowmatch = True
                                                        End If
                                                    Next
                                                    If firstrowmatch = False And jens_all = False Then html = html & "<TD>" & firstrowkey(ii_page)
                                                Next
                                                ' lineindex counts only the rows that pass the
                                                ' filter. Paging and the total both refer to
                                                ' matching rows, not to lines in the file.
                                                Dim lineindex As Object = 0
                                                While Not EOF(2)
                                                    Dim vstup_buffer As Object = LineInput(2)
                                                    polozky = Split(vstup_buffer, odd)
                                                    ' Filter forms: empty shows every row. Text without
                                                    ' ":" is searched, ignoring case, anywhere in the
                                                    ' raw line. "n:NULL" and "n:NOTNULL" test whether
                                                    ' field n is empty. "n:text" looks for text inside
                                                    ' field n, so "3:abc" matches a row whose field 3
                                                    ' contains "ABC".
                                                    Dim filtrpole As Object = Split(hledany_ALL, ":")
                                                    ReDim Preserve filtrpole(1)
                                                    ' A non-numeric or out-of-range field number falls
                                                    ' back to field 0 with the search text "$$$$". This
                                                    ' keeps polozky(filtrpole(0)) inside the row, so the
                                                    ' test below can index it safely.
                                                    ' (An empty field number is not a number either,
                                                    ' though Mono's IsNumeric takes it for one.)
                                                    If Not IsNumeric(filtrpole(0)) Or filtrpole(0) = "" Then
                                                        filtrpole(0) = 0
                                                        filtrpole(1) = "$$$$"
                                                    End If
                                                    If filtrpole(0) > UBound(polozky, 1) Or filtrpole(0) < 0 Then
                                                        filtrpole(0) = 0
                                                        filtrpole(1) = "$$$$"
                                                    End If
                                                    If hledany_ALL = "" Or (InStr(hledany_ALL, ":") = 0 And InStr(vstup_buffer, hledany_ALL, CompareMethod.Text) > 0) Or (InStr(hledany_ALL, ":NULL") > 0 And polozky(filtrpole(0)) = "") Or (InStr(hledany_ALL, ":NOTNULL") > 0 And polozky(filtrpole(0)) <> "") Or (InStr(hledany_ALL, ":") > 0 And InStr(polozky(filtrpole(0)), filtrpole(1), CompareMethod.Text) > 0) Then
                                                        lineindex = lineindex + 1
                                                        ' A row is drawn when its match number lies on the
                                                        ' current page. For page 2 of 1000 that means
                                                        ' matches 1001 to 2000.
                                                        If lineindex >= (((pageload - 1) * pagesize) + 1) And lineindex < ((pageload * pagesize) + 1) Then
                                                            polozky = Split(vstup_buffer, odd)
                                                            vstup_buffer = "<TR style=""" & html_style_folder_show & """>"
                                                            ' Data fields are matched to column definitions by
                                                            ' position. A field is drawn only when the column at
                                                            ' that position is shown, and fields past the
                                                            ' defined columns are dropped.
                                                            For ii = 0 To UBound(polozky)
                                                                If ii <= UBound(sloupce_info) Then
                                                                    If sloupce_info(ii) <> "" Then vstup_buffer = vstup_buffer & "<TD>" & polozky(ii)
                                                                End If
                                                            Next
                                                            html = html & vstup_buffer
                                                            vstup_buffer = ""
                                                        Else
                                                            ' Once a row lies past the page start and the total
                                                            ' is already known (numeric tag), reading stops. On
                                                            ' the first run the whole file is read so that every
                                                            ' match is counted.
                                                            If lineindex > (((pageload - 1) * pagesize) + 1) And IsNumeric(FrmViewHtml.WBMenuDInfo.Tag) Then Exit While
                                                        End If
                                                    End If
                                                End While
                                                If Not IsNumeric(FrmViewHtml.WBMenuDInfo.Tag) Then
                                                    ' Page count = whole pages of pagesize matches, at
                                                    ' least 1. For example, 2000 matches give 2 pages,
                                                    ' 2001 give 3, and 0 give 1. It is computed only once,
                                                    ' while the tag is still non-numeric.
                                                    FrmViewHtml.WBMenuDInfo.Tag = Math.Max(Math.Ceiling(lineindex / pagesize), 1)
                                                    FrmViewHtml.WBMenuDInfo.Text = lineindex & " záznamů"
                                                End If
                                                ' The page label has the form current/total, for
                                                ' example "2/5". The total is the page count kept in
                                                ' WBMenuDInfo.Tag.
                                                FrmViewHtml.WBMenuDNum.Text = pageload & "/" & FrmViewHtml.WBMenuDInfo.Tag
                                                FileClose(2)
                                            Else
                                                html = html & "<TR style=""" & html_style_folder_show & """><TD>" & "Datový soubor nebyl nalezen !"
                                            End If
                                        End If

                                        html = html & "</TABLE>" & vbCrLf
                                        ' Detail lines follow each listed table when their toggles
                                        ' are set: the data file name, the builds using the table,
                                        ' and the notes.
                                        If tf_ALL = True Then html = html & "Název datového souboru tabulky: " & splt(2) & "<BR>" & vbCrLf
                                        If ts_ALL = True Then
                                            html = html & "Tabulka je využívána v sestaveních: "
                                            navaz = False
                                            ' Every build record for this table that is not
                                            ' flagged "Y" in column 6 is listed, separated by
                                            ' commas. "($)" marks builds where the shared flag is
                                            ' "Y".
                                            For ii = 0 To UBound(POZNAMKY_CODE, 2)
                                                If POZNAMKY_CODE(1, ii) = splt(1) And POZNAMKY_CODE(6, ii) <> "Y" Then
                                                    If navaz = True Then html = html & ", "
                                                    html = html & POZNAMKY_CODE(0, ii)
                                                    If POZNAMKY_CODE(5, ii) = "Y" Then html = html & "($)"
                                                    navaz = True
                                                End If
                                            Next
                                            html = html & "<BR>" & vbCrLf
                                        End If
                                        If tp_ALL = True Then
                                            For ii = 0 To UBound(POZNAMKY_CODE, 2)
                                                ' With build filtering only the current build's
                                                ' notes are printed. Without it, the notes of every
                                                ' build are printed, each prefixed with the build
                                                ' name.
                                                If POZNAMKY_CODE(1, ii) = splt(1) And POZNAMKY_CODE(4, ii) <> "" And ((POZNAMKY_CODE(0, ii) = uimode And POZNAMKY_CODE(6, ii) <> "Y") Or uid_ALL = False) Then
                                                    If uid_ALL = False Then
                                                        html = html & "Poznámky pro sestavení " & POZNAMKY_CODE(0, ii) & ": "
                                                    Else
                                                        html = html & "Poznámky pro aktuální sestavení: "
                                                    End If
                                                    html = html & POZNAMKY_CODE(4, ii) & "<BR>" & vbCrLf
                                                End If
                                            Next
                                        End If
                                        html = html & "<P>" & vbCrLf
                                    ElseIf (vypsattabulku = True) And ((totyp = "S") Or ((totyp = "D") And (table_exact_ALL = ""))) Then
                                        ' Cells wrap every pocet_ALL tables. With 3, cells 1, 4
                                        ' and 7 start a row because (ii_page-1)/3 is then a whole
                                        ' number; for cell 2, 1/3 is not, so no row starts.
                                        ii_page = ii_page + 1
                                        If (ii_page - 1) / pocet_ALL = Math.Round((ii_page - 1) / pocet_ALL) Then html = html & "<TR VALIGN=""top"">"
                                        html = html & "<TD STYLE=""" & stylbunky & """>"
                                        ' Each overview cell holds a nested table: a heading with
                                        ' name, label and shared marker, then the key, the
                                        ' description and optionally the builds below a rule.
                                        html = html & "<TABLE WIDTH=""100%"" STYLE=""" & stylbunky & " HEIGHT: 100%;"">" & vbCrLf
                                        html = html & "<TR><TD STYLE=""" & sehide & """><B><BIG>" & splt(6) & "</BIG></B>"
                                        If uid_ALL = True Then
                                            html = html & "<TD WIDTH=""15%"" ALIGN=""center"" STYLE=""" & sehide & """>" & popisek
                                            html = html & "<TD ALIGN=""center"" WIDTH=""10%"" ALIGN=""center"" STYLE=""" & sehidebunky & """>" & orez
                                            html = html & "<TR><TD COLSPAN=""3"" STYLE=""" & stylbunky & """>"
                                        Else
                                            html = html & "<TR><TD STYLE=""" & stylbunky & """>"
                                        End If
                                        If pozn_ALL = True Then html = html & "[" & splt(1) & "]<BR>"
                                        html = html & splt(5)
                                        If ts_ALL = True Then
                                            html = html & "<BR><HR><SMALL>"
                                            navaz = False
                                            For ii = 0 To UBound(POZNAMKY_CODE, 2)
                                                If POZNAMKY_CODE(1, ii) = splt(1) And POZNAMKY_CODE(6, ii) <> "Y" Then
                                                    If navaz = True Then html = html & ", "
                                                    html = html & POZNAMKY_CODE(0, ii)
                                                    If POZNAMKY_CODE(5, ii) = "Y" Then html = html & "($)"
                                                    navaz = True
                                                End If
                                            Next
                                            html = html & "</SMALL>"
                                        End If
                                        html = html & "</TABLE>" & vbCrLf
                                    End If

                                    ' One list item is added per listed table, and only on a full
                                    ' rebuild. The Tag holds the table key (field 1), which
                                    ' the data view compares with vmTABLE.
                                    If vypsattabulku = True And vmLISTOVANIDATY = False Then
                                        Dim polozka As New ListViewItem
                                        ' The item text is the table name, a line break and the
                                        ' description, followed by 100 spaces. The tooltip shows
                                        ' the same name and description without the spaces.
                                        polozka.Text = splt(6) & vbCrLf & splt(5) & Space(100)
                                        polozka.Tag = splt(1)
                                        polozka.ToolTipText = splt(6) & vbCrLf & splt(5)
                                        polozka.UseItemStyleForSubItems = True
                                        ' Colours are cut out of the style text. " color: #" is
                                        ' found at position p, and the seven characters from p+8
                                        ' are "#RRGGBB". For " background-color: #" the offset is
                                        ' p+19. A style without the pattern falls back to black
                                        ' text or a white background.
                                        If InStr(sehide, " color: #") > 0 Then
                                            polozka.ForeColor = ColorTranslator.FromHtml(Mid(sehide, InStr(sehide, " color: #", CompareMethod.Text) + 8, 7))
                                        Else
                                            polozka.ForeColor = Color.Black
                                        End If
                                        If InStr(sehide, " background-color: #") > 0 Then
                                            polozka.BackColor = ColorTranslator.FromHtml(Mid(sehide, InStr(sehide, " background-color: #", CompareMethod.Text) + 19, 7))
                                        Else
                                            polozka.BackColor = Color.White
                                        End If
                                        FrmViewHtml.ListViewData.Items.Add(polozka)
                                    End If
                                End If
                            End If
                        ElseIf totyp = "C" Then         ' výpis číselníků
                            ' Code-list records are printed in file order into one shared table.
                            ' Each record kind starts its own heading the first time it appears.
                            stylpopisek = html_style_head_show
                            stylbunky = html_style_folder_show
                            If splt(0) = "CODEDEF" Then
                                If CODEDEF_Not_Used = False Then
                                    html = html & "<TR style=""" & stylpopisek & """><TD COLSPAN=""3""><B><BIG>Seznam číselníků</BIG></B>" & vbCrLf
                                    html = html & "<TR style=""" & stylpopisek & """><TH>Číselník<TH COLSPAN=""2"">Popis" & vbCrLf
                                    CODEDEF_Not_Used = True
                                End If
                                html = html & "<TR style=""" & stylbunky & """><TD>" & splt(2)
                                If pozn_ALL = True Then html = html & "<BR>[" & splt(1) & "]" & "<BR>" & vbCrLf
                                html = html & "<TD COLSPAN=""2"">" & splt(3) & vbCrLf
                            ElseIf splt(0) = "CODE" Then
                                If code_Not_Used = False Then
                                    html = html & "<TR style=""" & stylpopisek & """><TD COLSPAN=""3""><B><BIG>Číselníky datových tabulek</BIG></B>" & vbCrLf
                                    html = html & "<TR style=""" & stylpopisek & """><TH WIDTH=""150"">Číselník<TH WIDTH=""150"">Položka<TH>Popis" & vbCrLf
                                    code_Not_Used = True
                                End If
                                ' findcodedef is set to the error text on each step before
                                ' comparing, so after the loop it holds the first matching
                                ' description or the error text.
                                For iii = 0 To UBound(CODEDEF, 2)
                                    findcodedef = "chybná nebo chybějící definice číselníku [?" & splt(1) & "?]"
                                    If CODEDEF(0, iii) = splt(1) Then
                                        findcodedef = CODEDEF(1, iii)
                                        Exit For
                                    End If
                                Next
                                html = html & "<TR style=""" & stylbunky & """><TD>" & findcodedef
                                If pozn_ALL = True Then html = html & "<BR>[" & splt(1) & "]"
                                html = html & "<TD>" & splt(3)
                                If pozn_ALL = True Then html = html & "<BR>[" & splt(2) & "]"
                                html = html & "<TD>" & splt(4) & vbCrLf
                            ElseIf splt(0) = "GRAF" Then
                                If grafpop_Not_Used = False Then
                                    html = html & "<TR style=""" & stylpopisek & """><TD COLSPAN=""3""><B><BIG>Typy grafů</BIG></B>" & vbCrLf
                                    html = html & "<TR style=""" & stylpopisek & """><TH>Typ grafu<TH COLSPAN=""2"">Popis" & vbCrLf
                                    grafpop_Not_Used = True
                                End If
                                html = html & "<TR style=""" & stylbunky & """><TD>" & splt(2)
                                If pozn_ALL = True Then html = html & "<BR>[" & splt(1) & "]"
                                html = html & "<TD COLSPAN=""2"">" & splt(3) & vbCrLf
                            ElseIf splt(0) = "GRAFCODE" Then
                                If grafcode_Not_Used = False Then
                                    html = html & "<TR style=""" & stylpopisek & """><TD COLSPAN=""3""><B><BIG>Číselníky pro grafy</BIG></B>" & vbCrLf
                                    html = html & "<TR style=""" & stylpopisek & """><TH WIDTH=""150"">Graf<TH WIDTH=""150"">Položka<TH>Popis" & vbCrLf
                                    grafcode_Not_Used = True
                                End If
                                ' Graph code entries get their graph's description from GRAFDEF in
                                ' the same way: the first match wins, otherwise the error text
                                ' with the key is shown.
                                For iii = 0 To UBound(GRAFDEF, 2)
                                    findgrafdef = "chybná nebo chybějící definice grafu [?" & splt(1) & "?]"
                                    If GRAFDEF(0, iii) = splt(1) Then
                                        findgrafdef = GRAFDEF(1, iii)
                                        Exit For
                                    End If
                                Next
                                html = html & "<TR style=""" & stylbunky & """><TD>" & findgrafdef
                                If pozn_ALL = True Then html = html & "<BR>[" & splt(1) & "]"
                                html = html & "<TD>" & splt(3)
                                If pozn_ALL = True Then html = html & "<BR>[" & splt(2) & "]"
                                html = html & "<TD>" & splt(4) & vbCrLf
                            ElseIf splt(0) = "STAT" Then
                                If stad_Not_Used = False Then
                                    html = html & "<TR style=""" & stylpopisek & """><TD COLSPAN=""3""><B><BIG>Statistické charakteristiky</BIG></B>" & vbCrLf
                                    html = html & "<TR style=""" & stylpopisek & """><TH>Charakteristika<TH COLSPAN=""2"">Popis" & vbCrLf
                                    stad_Not_Used = True
                                End If
                                html = html & "<TR style=""" & stylbunky & """><TD>" & splt(2)
                                If pozn_ALL = True Then html = html & "<BR>[" & splt(1) & "]"
                                html = html & "<TD COLSPAN=""2"">" & splt(3) & vbCrLf
                            ElseIf splt(0) = "STATCODE" Then
                                If statcode_Not_Used = False Then
                                    html = html & "<TR style=""" & stylpopisek & """><TD COLSPAN=""3""><B><BIG>Číselníky pro statistiku</BIG></B>" & vbCrLf
                                    html = html & "<TR style=""" & stylpopisek & """><TH WIDTH=""150"">Graf<TH WIDTH=""150"">Položka<TH>Popis" & vbCrLf
                                    statcode_Not_Used = True
                                End If
                                ' Statistics code entries look up STATDEF. The variable is shared
                                ' with the graph lookup, and the result is written into the first
                                ' cell of the row.
                                For iii = 0 To UBound(STATDEF, 2)
                                    findgrafdef = "chybná nebo chybějící definice satistiky [?" & splt(1) & "?]"
                                    If STATDEF(0, iii) = splt(1) Then
                                        findgrafdef = STATDEF(1, iii)
                                        Exit For
                                    End If
                                Next
                                html = html & "<TR style=""" & stylbunky & """><TD>" & findgrafdef
                                If pozn_ALL = True Then html = html & "<BR>[" & splt(1) & "]"
                                html = html & "<TD>" & splt(3)
                                If pozn_ALL = True Then html = html & "<BR>[" & splt(2) & "]"
                                html = html & "<TD>" & splt(4) & vbCrLf
                            End If
                        End If
                    End If
                End While
                FileClose(1)

                ' Closes the shared grid table opened before the pass. Table blocks written for T
                ' are opened and closed on their own.
                If (totyp = "S") Or ((totyp = "D") And (table_exact_ALL = "")) Then
                    html = html & "</TABLE>" & vbCrLf
                ElseIf totyp = "C" Then
                    html = html & "</TABLE>" & vbCrLf
                End If
                html = html & "<P>Přehled je generován dynamicky a obsahuje definice datového modelu uloženého v konfiguraci aplikace." & vbCrLf

                ' Legenda indikátoru vtupních a výstupních dat
                If uid_ALL = True And (totyp = "T" Or totyp = "S" Or totyp = "D") Then
                    html = html & "<BR>Rozlišení tabulek v aktuálním sestavení """ & uimode & """: " & vbCrLf
                    html = html & "<SPAN style=""" & html_i & """>&nbsp;vstupní (I)&nbsp;"
                    html = html & "</SPAN><SPAN style=""" & html_v & """>&nbsp;vstupní/výstupní (I/O)&nbsp;</SPAN>"
                    html = html & "<SPAN style=""" & html_o & """>&nbsp;výstupní (O)&nbsp;</SPAN>"
                    If show_graf_data_ALL = True Then html = html & "<SPAN style=""" & html_g & """>&nbsp;referenční geografická data (G)&nbsp;</SPAN>"
                    If jen_povinna_all = True Then html = html & "<SPAN style=""" & html_style_folder_hide & """>&nbsp;nepoužívané (X)&nbsp;</SPAN>" & vbCrLf
                    If totyp = "T" Or totyp = "D" Then
                        html = html & "<BR>Rozlišení položek v aktuálním sestavení """ & uimode & """: " & vbCrLf
                        html = html & "<SPAN style=""" & html_i & """>&nbsp;vstupní pro výpočty (I)&nbsp;</SPAN>"
                        html = html & "<SPAN style=""" & html_p & """>&nbsp;vstupní pro výpočty s možným zápisem dat (V)&nbsp;</SPAN>"
                        html = html & "<SPAN style=""" & html_io & """>&nbsp;vstupní popisné (P)&nbsp;</SPAN>"
                        html = html & "<SPAN style=""" & html_o & """>&nbsp;výstupní (O)&nbsp;</SPAN>"
                        If show_graf_data_ALL = True Then html = html & "<SPAN style=""" & html_g & """>&nbsp;referenční geografická data (G)&nbsp;</SPAN>"
                        html = html & "<SPAN style=""" & html_x & """>&nbsp;nepoužívané (X)&nbsp;</SPAN>"
                        If totyp = "T" Then
                            If cx_ALL = True Then html = html & "<BR>Položka ""Povinné"": označení povinných vstupních data nezbytných pro provedení výpočtu"
                            If ck_ALL = True Then html = html & "<BR>Položka ""Klíč"": označení položek tvořících primární klíč tabulky"
                            If cr_ALL = True Then html = html & "<BR>Položka ""Reference"": odkaz na nadřízenou tabulku ve formátu <I>""TABULKA.SLOUPEC""</I>"
                            If cc_ALL = True Then html = html & "<BR>Položka ""Číselník"": odkaz na číselník"
                        End If
                    End If
                ElseIf uid_ALL = False And (totyp = "T" Or totyp = "S" Or totyp = "D") And show_graf_data_ALL = True Then
                    html = html & "<BR>Označení vybraných typů tabulek : " & vbCrLf
                    html = html & "<SPAN style=""" & html_g & """>&nbsp;referenční geografická data (G)&nbsp;</SPAN>"
                End If
                ' Legenda indikátoru "Shared file" - možnost sdílení datové tabulky více úlohami
                If uid_ALL = True And (totyp = "T" Or totyp = "S" Or totyp = "D") Then
                    html = html & "<BR>Indikace možnosti sdílení tabulky více úlohami prostřednictvím sdílené složky v aktuálním sestavení """ & uimode & """: <SPAN STYLE=""" & html_shared_show & """>&nbsp;ano ($)&nbsp;</SPAN><SPAN STYLE=""" & html_shared_hide & """>&nbsp;ne ($)&nbsp;</SPAN>"
                End If
                ' The note about the line below the rule applies only to the overview, where the
                ' build list sits below an HR.
                If ts_ALL = True And totyp = "S" Then html = html & "<BR>Údaj pod čarou obsahuje seznam sestavení, v nichž je tabulka využívána. "
                If ts_ALL = True Then html = html & "<BR>Příznak ""($)"" ve výpisu sestavení indikuje pro dané sestavení možnost sdílení dat více úlohami prostřednictvím sdílené složky."

            Next
        End If
        html = html & vbCrLf
        html = html & "</BODY></HTML>"

        ' Window size is set only on the first show: the work area height of FrmMain's screen
        ' minus 40, and FrmMain's width. Later calls keep the size the user chose.
        If FrmViewHtml.Visible = False Then
            FrmViewHtml.Height = Screen.FromControl(FrmMain).WorkingArea.Height - 40
            FrmViewHtml.Width = FrmMain.Width
        End If
        ' Assigning DocumentText replaces the whole page. Each call rebuilds the full report,
        ' including for a page change in the data view.
        FrmViewHtml.WBrowser.DocumentText = html
        FrmViewHtml.Cursor = Cursors.Default
        FrmViewHtml.Show()

        Exit Sub

' FileClose() with no arguments closes every file opened with FileOpen. Both the configuration
' file and the data file are released, whichever one was open when the error occurred.
CHYBA: FrmViewHtml.Cursor = Cursors.Default : FileClose() : DLLTOOLS.FrmMsgBox.zprava(FrmMain.Text, "Chyba při pokusu o zobrazení datového modelu/číselníků!", False, False, "CRITICAL", "", "", "")

    End Sub

End Module
