''' <summary>
''' Shows the data model output in a window with its own caption bar, minimise and close labels, and
''' drag and resize handled by mouse events on labels. Menu and toolbar handlers set shared vm
''' settings and then call vypisDatovehoModelu. Data paging keeps the current page in WBMenuDNum.Tag
''' and the last page in WBMenuDInfo.Tag, and clears both whenever the table or filter changes.
''' vmLISTOVANIDATY is True only for the duration of each paging call to vypisDatovehoModelu.
''' </summary>
Public Class FrmViewHtml
    ''' <summary>
    ''' drag and rs stay True from MouseDown to MouseUp. Both gestures share mousex and mousey: a
    ''' move stores the cursor's offset from the form's top-left corner, and a resize stores its
    ''' offset from the form's width and height.
    ''' </summary>
    Dim drag, rs As Boolean
    Dim mousex, mousey As Integer
    Private Sub LblMin_Click(sender As Object, e As EventArgs) Handles LblMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        Me.Close()
    End Sub
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        ' Keeps the grab point fixed under the cursor. For example, cursor X 500 with Left 300
        ' gives mousex 200, so moving the cursor to 520 sets Left to 320.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            ' Screen cursor coordinates are used because e.X and e.Y are relative to the label,
            ' which moves with the form.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

    Private Sub LblResize_MouseDown(sender As Object, e As MouseEventArgs) Handles LblResize.MouseDown
        rs = True
        ' For example, cursor X 900 with Width 600 gives mousex 300, so the cursor at 950 makes
        ' the width 650.
        mousex = Windows.Forms.Cursor.Position.X - Me.Width
        mousey = Windows.Forms.Cursor.Position.Y - Me.Height
    End Sub

    Private Sub LblResize_MouseMove(sender As Object, e As MouseEventArgs) Handles LblResize.MouseMove
        If rs Then
            Me.Height = Windows.Forms.Cursor.Position.Y - mousey
            Me.Width = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblResize_MouseUp(sender As Object, e As MouseEventArgs) Handles LblResize.MouseUp
        rs = False
    End Sub

    ''' <summary>
    ''' Fits the caption into LblHead by trying prefixes from longest to shortest and keeping the
    ''' first one narrower than the label width minus 5 pixels. If no prefix fits, the full text set
    ''' on the next line remains.
    ''' </summary>
    Private Sub FrmViewHtml_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        Dim i
        LblHead.Text = Me.Text
        For i = Me.Text.Length To 1 Step -1
            If TextRenderer.MeasureText(Me.Text.Substring(0, i), LblHead.Font).Width < LblHead.Width - 5 Then
                LblHead.Text = Me.Text.Substring(0, i)
                ' Only a shortened caption longer than 3 characters gets an ellipsis in place of
                ' its last three characters. For example, a fitting prefix "Customers " becomes
                ' "Custome...". Shorter prefixes are shown without an ellipsis.
                If LblHead.Text.Length < Me.Text.Length And LblHead.Text.Length > 3 Then LblHead.Text = LblHead.Text.Substring(0, LblHead.Text.Length - 3) & "..."
                Exit For
            End If
        Next
    End Sub

    Private Sub FrmViewHtml_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' A new width changes how much caption fits, so the fitting runs again. The handler
        ' ignores its e argument, so Nothing is passed.
        FrmViewHtml_TextChanged(Me, Nothing)
    End Sub

    ' nabídka html
    Private Sub WBMenuTisk_Click(sender As Object, e As EventArgs) Handles WBMenuTisk.Click
        ' vmSKRYTPOZADI is switched on only while the print preview is open. The output is rebuilt
        ' before and after the preview, and DoEvents processes pending messages before the dialog
        ' opens.
        If vmSKRYTPOZADI = False Then
            vmSKRYTPOZADI = True
            vypisDatovehoModelu()
            Application.DoEvents()
            WBrowser.ShowPrintPreviewDialog()
            vmSKRYTPOZADI = False
            vypisDatovehoModelu()
        Else
            WBrowser.ShowPrintPreviewDialog()
        End If

    End Sub
    Private Sub WBMenuS_Click(sender As Object, e As EventArgs) Handles WBMenuS.Click
        ' These four handlers differ only in the vmTYP code they set: "S", "T", "C" or "STC".
        vmTYP = "S"
        vypisDatovehoModelu()
    End Sub
    Private Sub WBMenuT_Click(sender As Object, e As EventArgs) Handles WBMenuT.Click
        vmTYP = "T"
        vypisDatovehoModelu()
    End Sub
    Private Sub WBMenuC_Click(sender As Object, e As EventArgs) Handles WBMenuC.Click
        vmTYP = "C"
        vypisDatovehoModelu()
    End Sub
    Private Sub WBMenuSTC_Click(sender As Object, e As EventArgs) Handles WBMenuSTC.Click
        vmTYP = "STC"
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuFS_Click(sender As Object, e As EventArgs) Handles WBMenuFS.Click
        ' Copies the item's Checked state into the shared setting before rebuilding.
        vmFILTRSESTAVENI = WBMenuFS.Checked
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuVT_Click(sender As Object, e As EventArgs) Handles WBMenuVT.Click
        vmVSECHNYTABULKY = WBMenuVT.Checked
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuD_Click(sender As Object, e As EventArgs) Handles WBMenuD.Click
        ' vypisuj data / seznam záznamů
        If WBMenuD.Checked Then
            SplitContainerMain.Panel1Collapsed = False
        Else
            SplitContainerMain.Panel1Collapsed = True
            vmTYP = "S"
        End If
        vypisDatovehoModelu()
    End Sub

    Private Sub ListViewData_MouseClick(sender As Object, e As MouseEventArgs) Handles ListViewData.MouseClick
        vmTYP = "D"
        ' The selected item's Tag holds the table passed on in vmTABLE.
        vmTABLE = ListViewData.SelectedItems(0).Tag
        ' Empty tags (Nothing, which IsNumeric refuses under Mono too, unlike "") mean no current page
        ' and no known last page, so paging starts over for the new table.
        WBMenuDNum.Tag = Nothing
        WBMenuDInfo.Tag = Nothing
        ' Each paging handler sets this flag, calls vypisDatovehoModelu and then clears the flag.
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub SplitContainer_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainerMain.SplitterMoved
        ' Tiles follow the panel width less 20 pixels at a height of 40. Any error raised while
        ' setting the size is skipped.
        On Error Resume Next
        ListViewData.TileSize = New Size(SplitContainerMain.Panel1.Width - 20, 40)
    End Sub

    Private Sub WBMenuDFirst_Click(sender As Object, e As EventArgs) Handles WBMenuDFirst.Click
        WBMenuDNum.Tag = 1
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuDPrev_Click(sender As Object, e As EventArgs) Handles WBMenuDPrev.Click
        ' Page 1 stays at 1. A non-numeric page, such as Nothing after a reset, becomes 1.
        If IsNumeric(WBMenuDNum.Tag) Then
            If WBMenuDNum.Tag > 1 Then WBMenuDNum.Tag = WBMenuDNum.Tag - 1
        Else
            WBMenuDNum.Tag = 1
        End If
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuDNext_Click(sender As Object, e As EventArgs) Handles WBMenuDNext.Click
        ' Advances only while below the known last page. For example, page 4 of 5 becomes 5, and
        ' page 5 stays 5. With no known last page, paging restarts at 1.
        If IsNumeric(WBMenuDInfo.Tag) Then
            If WBMenuDNum.Tag < WBMenuDInfo.Tag Then WBMenuDNum.Tag = WBMenuDNum.Tag + 1
        Else
            WBMenuDNum.Tag = 1
        End If
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuDLast_Click(sender As Object, e As EventArgs) Handles WBMenuDLast.Click
        ' If the last page is unknown (Nothing), the page tag is cleared as well.
        WBMenuDNum.Tag = WBMenuDInfo.Tag
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuDInfo_Click(sender As Object, e As EventArgs) Handles WBMenuDInfo.Click
        Dim a As Object
        ' a is Nothing, so the box opens empty. Cancelling returns "", which clears the filter.
        a = InputBox("Nastavit filtr dat (budou vybrány všechny záznamy obshující zadaný řetězec):", "Filtr", a)
        ' The page reads the filter from the toolbar box.
        WBMenuDFiltr.Text = a
        If a <> "" Then
            ' Red marks an active filter on the info item. Paging is reset below because the
            ' filtered result has different pages.
            WBMenuDInfo.ForeColor = Color.Red
        Else
            WBMenuDInfo.ForeColor = Color.Black
        End If
        WBMenuDNum.Tag = Nothing
        WBMenuDInfo.Tag = Nothing
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuIO_Click(sender As Object, e As EventArgs) Handles WBMenuIO.Click
        vmTEXTIO = WBMenuIO.Checked
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCS_Click(sender As Object, e As EventArgs) Handles WBMenuCS.Click
        vmJENSLOUPCESESTAVENI = WBMenuCS.Checked
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuTS_Click(sender As Object, e As EventArgs) Handles WBMenuTS.Click
        ' These handlers change no setting here and only call vypisDatovehoModelu.
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuTF_Click(sender As Object, e As EventArgs) Handles WBMenuTF.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCD_Click(sender As Object, e As EventArgs) Handles WBMenuCD.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCK_Click(sender As Object, e As EventArgs) Handles WBMenuCK.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCR_Click(sender As Object, e As EventArgs) Handles WBMenuCR.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCP_Click(sender As Object, e As EventArgs) Handles WBMenuCP.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCC_Click(sender As Object, e As EventArgs) Handles WBMenuCC.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuTCS_Click(sender As Object, e As EventArgs) Handles WBMenuTCS.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuDDo_Click(sender As Object, e As EventArgs) Handles WBMenuDDo.Click
        ' Unlike the list click, this handler does nothing when no table is selected.
        If ListViewData.SelectedItems.Count = 0 Then Exit Sub
        vmTYP = "D"
        vmTABLE = ListViewData.SelectedItems(0).Tag
        WBMenuDNum.Tag = Nothing
        WBMenuDInfo.Tag = Nothing
        vmLISTOVANIDATY = True
        vypisDatovehoModelu()
        vmLISTOVANIDATY = False
    End Sub

    Private Sub WBMenuG_Click(sender As Object, e As EventArgs) Handles WBMenuG.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuCX_Click(sender As Object, e As EventArgs) Handles WBMenuCX.Click
        vypisDatovehoModelu()
    End Sub

    Private Sub WBMenuSC_Click(sender As Object, e As EventArgs) Handles WBMenuSC.Click
        ' Offers column counts 1 to 10. A confirmed answer starts with "YES", followed by the
        ' chosen value, which is stored and saved to the UI configuration under VMPOCETSLOUPCU
        ' before the output is rebuilt.
        Dim v As Object = DLLTOOLS.FrmMsgBox.zpravaInputList(Me.Text, "Zadejte počet sloupců přehledu tabulek:" & vbNewLine & "(současné nastavení: " & vmPOCETSLOUPCU & ")", "1;2;3;4;5;6;7;8;9;10", False, True, "INPUT", "", "", "", 0)
        If Mid(v, 1, 3) = "YES" Then
            vmPOCETSLOUPCU = Mid(v, 4)
            konfiguraceUiCfgModifikovat("VMPOCETSLOUPCU", vmPOCETSLOUPCU)
            vypisDatovehoModelu()
        End If
    End Sub

End Class
