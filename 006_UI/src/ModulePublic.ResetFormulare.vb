' Rebuilds the main form's folder list from the settings file `souborset`, keeping only lines for
' the current `uimode`. It also restores window geometry and splitter positions, then makes sure
' `adresardata` is listed and highlighted as the default. After that it selects the saved folder
' or the default and refreshes with the saved item name. When the default folder had to be added,
' `setUlozit` runs last.
Partial Module ModulePublic
    Public Sub resetForm()

        With FrmMain
            Dim nesmazatadresar = False
            Dim defaultst = "[výchozí složka úloh]"
            Dim defaultbc
            Dim defaultfc
            ' Highlight colors for the default item are fixed when `uicolorvsu` is "Y"; otherwise
            ' the list's own colors are used.
            If uicolorvsu = "Y" Then
                defaultbc = Color.DimGray
                defaultfc = Color.White
            Else
                defaultbc = .LstUloziste.BackColor
                defaultfc = .LstUloziste.ForeColor
            End If
            Dim nezmenit = False

            .LstUloziste.Items.Clear()
            .LstVarianta.Items.Clear()

            Dim selfolderset = ""
            Dim selitem = ""
            Dim selitm As ListViewItem = Nothing
            Dim i
            If IO.File.Exists(souborset) Then
                ' File number 1 is hard-coded, and Finally closes it even when a bad WINDOW value
                ' makes `CInt` throw out of the loop.
                FileOpen(1, souborset, OpenMode.Input)
                Try

                Do While Not EOF(1)
                    Dim ln = Split(LineInput(1), "#")
                    ' Two-field lines for these keys carry no mode prefix, so the fields are
                    ' shifted right and `uimode` is inserted. For example, "FOLDER#C:\x" becomes
                    ' ("mode", "FOLDER", "C:\x").
                    If UBound(ln) = 1 And (ln(0) = "FOLDER" Or ln(0) = "SELECTEDFOLDER" Or ln(0) = "SELECTEDITEM") Then
                        ReDim Preserve ln(UBound(ln) + 1)
                        For i = UBound(ln) To 1 Step -1
                            ln(i) = ln(i - 1)
                        Next
                        ln(0) = uimode
                    End If
                    If ln(0) = uimode Then
                        ' A path containing "#" was split apart, so fields 3 onward are rejoined
                        ' into `ln(2)`. For example, "M#FOLDER#a#b" gives "a#b".
                        If ln(1) = "FOLDER" Or ln(1) = "SELECTEDFOLDER" Or ln(1) = "SELECTEDITEM" Then
                            For i = 3 To UBound(ln)
                                ln(2) = ln(2) & "#" & ln(i)
                            Next
                        End If

                        If ln(1) = "FOLDER" And UBound(ln) >= 2 Then
                            Dim adresar = ln(2)
                            Dim addnewitemset As ListViewItem = .LstUloziste.Items.Add(adresar)
                            If IO.Directory.Exists(adresar) Then
                                addnewitemset.ToolTipText = "Složka úloh: " & adresar
                                ' The match is case-insensitive; if several entries match
                                ' `adresardata`, the last one wins.
                                If UCase(adresar) = UCase(adresardata) Then
                                    selitm = addnewitemset
                                End If
                            Else
                                ' Folders missing on disk stay in the list but are grayed.
                                addnewitemset.ToolTipText = "Složka úloh nebyla nalezena." & vbNewLine & "(" & adresar & ")"
                                addnewitemset.ForeColor = Color.Gray
                            End If
                        ElseIf ln(1) = "SELECTEDFOLDER" And UBound(ln) >= 2 Then
                            selfolderset = ln(2)
                        ElseIf ln(1) = "SELECTEDITEM" And UBound(ln) >= 2 Then
                            selitem = ln(2)
                        ElseIf ln(1) = "WINDOW" And UBound(ln) >= 8 Then
                            Dim winok = False
                            Dim s As Screen
                            For Each s In Screen.AllScreens
                                ' The saved rectangle is applied only if it fits wholly inside one
                                ' screen; splitter distances below are applied regardless.
                                If CInt(ln(2)) >= s.Bounds.Left And CInt(ln(2)) + CInt(ln(4)) <= s.Bounds.Right And CInt(ln(3)) >= s.Bounds.Top And CInt(ln(3)) + CInt(ln(5)) <= s.Bounds.Bottom Then
                                    winok = True
                                    Exit For
                                End If
                            Next
                            If winok = True Then
                                FrmMain.Left = ln(2)
                                FrmMain.Top = ln(3)
                                FrmMain.Width = ln(4)
                                FrmMain.Height = ln(5)
                            End If
                            FrmMain.SplitContainerLR.SplitterDistance = ln(6)
                            FrmMain.SplitContainerL.SplitterDistance = ln(7)
                            FrmMain.SplitContainerR.SplitterDistance = ln(8)
                        End If
                    End If
                Loop
                Finally
                    FileClose(1)
                End Try
            End If

            ' If `adresardata` had no FOLDER line, it is appended, and the flag triggers
            ' `setUlozit` at the end.
            If selitm Is Nothing Then
                Dim addnewitemset As ListViewItem = .LstUloziste.Items.Add(adresardata)
                addnewitemset.ToolTipText = "Složka úloh: " & adresardata
                selitm = addnewitemset
                nesmazatadresar = True
            End If
            selitm.BackColor = defaultbc
            selitm.ForeColor = defaultfc
            selitm.ToolTipText = selitm.ToolTipText & defaultst

            ' The Tag holds "NOREFRESH" only while the selection is made, then is cleared before
            ' `ulohyRefresh` runs explicitly.
            .LstVarianta.Tag = "NOREFRESH"

            ' An empty or missing saved folder falls back to the default item. An existing folder
            ' absent from the list leaves nothing selected.
            If IO.Directory.Exists(selfolderset) Then
                For i = 0 To .LstUloziste.Items.Count - 1
                    If UCase(.LstUloziste.Items.Item(i).Text) = UCase(selfolderset) Then
                        .LstUloziste.Items.Item(i).Selected = True
                        .LstUloziste.Items.Item(i).EnsureVisible()
                        Exit For
                    End If
                Next
            Else
                selitm.Selected = True
                selitm.EnsureVisible()
            End If

            .LstVarianta.Tag = ""
            ' `selitem` stays empty when no SELECTEDITEM line was read.
            ulohyRefresh(selitem)

            If nesmazatadresar = True Then
                setUlozit()
            End If

        End With

    End Sub
End Module
