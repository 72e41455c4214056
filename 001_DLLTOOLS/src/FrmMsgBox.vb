''' <summary>
''' Builds and shows a modal message dialog that can also hold a text box, a password box or a combo
''' list, and returns the user's choice as a string. Each public shared zprava function passes a
''' mode word to zpravaDialog, which creates a new form, fills and sizes it, shows it with
''' ShowDialog, then reads the result from the form's Tag before disposing it. Each button handler
''' writes its word (YES, NO, CANCEL), plus any typed text or list choice, into Tag and closes the
''' form; FormClosing fills Tag when the window is closed some other way. LblHead acts as a drag
''' handle and as a caption that shows Text, shortened with "..." to fit. The shared stripe image
''' and alignment apply to every dialog created after they are set.
''' </summary>
Public Class FrmMsgBox
    ''' <summary>
    ''' True between MouseDown and MouseUp on LblHead; mousex and mousey hold the cursor's offset
    ''' from the form's top-left corner, taken at the press.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Shared by every dialog created afterwards; when it is set, zpravaDialog puts it on LblHead
    ''' with the alignment below.
    ''' </summary>
    Public Shared msgboxstripeimage As Image
    Public Shared msgboxstripeimagealign As ContentAlignment = ContentAlignment.MiddleCenter

    ''' <summary>
    ''' Default button captions; textstorno is also checked in FrmMsg_FormClosing to tell the
    ''' default Cancel caption from a custom one.
    ''' </summary>
    Private Shared textano As String = "Ano"
    Private Shared textok As String = "Ok"
    Private Shared textne As String = "Ne"
    Private Shared textstorno As String = "Storno"


    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True 'Sets drag to true  
        ' Keeping the offset rather than the raw position lets MouseMove move the form by the
        ' cursor's travel, so the grabbed point stays under the cursor.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left 'Sets mouse x  
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top 'and mouse y  

    End Sub
    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag = True Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False 'On mouse up drag goes to false  
    End Sub

    Private Sub FrmMsgBox_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Runs the caption fitting again, because LblHead's available width can change with the
        ' form size.
        FrmMsgBox_TextChanged(Me, Nothing)
    End Sub

    Private Sub FrmMsgBox_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        Me.LblHead.Text = Me.Text
        ' Tries prefixes from longest to shortest and keeps the first one that measures under the
        ' label width less 5 pixels; if none fits, the label keeps the full text set above, and
        ' empty text skips the loop.
        For i = Me.Text.Length To 1 Step -1
            If TextRenderer.MeasureText(Me.Text.Substring(0, i), Me.LblHead.Font).Width < Me.LblHead.Width - 5 Then
                Me.LblHead.Text = Me.Text.Substring(0, i)
                ' When the text was cut, its last three kept characters become "...", so the
                ' result stays within the fitted width: a 20-character title whose 12-character
                ' prefix fits shows 9 characters plus "...". A fitting prefix of 3 characters or
                ' fewer is shown without the marks.
                If Me.LblHead.Text.Length < Me.Text.Length And Me.LblHead.Text.Length > 3 Then Me.LblHead.Text = Me.LblHead.Text.Substring(0, Me.LblHead.Text.Length - 3) & "..."
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' The result is the button word followed by any entered value, as in "YESjohn". Callers must
    ''' strip the prefix themselves.
    ''' </summary>
    ''' <summary>
    ''' A zero-padded index of vratitidx digits, put in front of the list text by every button. With
    ''' Tag = 2 and index 7 on "Beta", Yes gives "YES07Beta". Tag 0 adds no index.
    ''' </summary>
    Private Function indexPolozky() As String
        If CmbMsg.Tag = 0 Then Return ""
        ' The format pads the index with zeros to Tag digits, and Substring keeps exactly that
        ' many; zpravaDialog caps the list at 10^Tag items, so every index fits, e.g. Tag 1 allows
        ' indexes 0 to 9.
        Return (Format(CmbMsg.SelectedIndex, New String("0", CmbMsg.Tag))).Substring(0, CmbMsg.Tag)
    End Function

    ''' <summary>
    ''' Each button checks TxtMsg before CmbMsg; zpravaDialog shows at most one of them, so the
    ''' suffix comes from whichever input the mode showed, and plain messages give the bare word.
    ''' </summary>
    Private Sub BtnYes_Click(sender As Object, e As EventArgs) Handles BtnYes.Click
        If TxtMsg.Visible Then
            Me.Tag = "YES" & TxtMsg.Text
        ElseIf CmbMsg.Visible Then
            Me.Tag = "YES" & indexPolozky() & CmbMsg.Text
        Else
            Me.Tag = "YES"
        End If
        Me.Close()
    End Sub

    Private Sub BtnNo_Click(sender As Object, e As EventArgs) Handles BtnNo.Click
        If TxtMsg.Visible Then
            Me.Tag = "NO" & TxtMsg.Text
        ElseIf CmbMsg.Visible Then
            Me.Tag = "NO" & indexPolozky() & CmbMsg.Text
        Else
            Me.Tag = "NO"
        End If
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        If TxtMsg.Visible Then
            Me.Tag = "CANCEL" & TxtMsg.Text
        ElseIf CmbMsg.Visible Then
            Me.Tag = "CANCEL" & indexPolozky() & CmbMsg.Text
        Else
            Me.Tag = "CANCEL"
        End If
        Me.Close()
    End Sub

    Private Sub FrmMsg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close; Tag is still unset only when no button was used, as with the
        ' window's close box. A Cancel button with a custom caption then yields "X", so callers
        ' can tell it from a real Cancel click; otherwise the word of the most negative visible
        ' button is used, with no typed value appended.
        If Me.Tag = "" And BtnCancel.Visible And BtnCancel.Text <> textstorno Then
            Me.Tag = "X"
        ElseIf Me.Tag = "" And BtnCancel.Visible Then
            Me.Tag = "CANCEL"
        ElseIf Me.Tag = "" And BtnNo.Visible Then
            Me.Tag = "NO"
        ElseIf Me.Tag = "" Then
            Me.Tag = "YES"
        End If
    End Sub

    ''' <summary>
    ''' Plain message with no input field; passes an empty value and no list index.
    ''' </summary>
    Shared Function zprava(nadpis As String, textzpravy As String, Optional btnno As Boolean = False, Optional btncancel As Boolean = False, Optional icon As String = "", Optional btnyestext As String = "", Optional btnnotext As String = "", Optional btncanceltext As String = "")
        Return zpravaDialog("MSG",
                            nadpis,
                            textzpravy,
                            "",
                            btnno,
                            btncancel,
                            icon,
                            btnyestext,
                            btnnotext,
                            btncanceltext,
                            Nothing)
    End Function

    Shared Function zpravaInput(nadpis As String, textzpravy As String, vychozihodnota As String, btnno As Boolean, btncancel As Boolean, icon As String, Optional btnyestext As String = "", Optional btnnotext As String = "", Optional btncanceltext As String = "")
        Return zpravaDialog("INPUT",
                            nadpis,
                            textzpravy,
                            vychozihodnota,
                            btnno,
                            btncancel,
                            icon,
                            btnyestext,
                            btnnotext,
                            btncanceltext,
                            Nothing)
    End Function

    Shared Function zpravaInputPassword(nadpis As String, textzpravy As String, vychozihodnota As String, btnno As Boolean, btncancel As Boolean, icon As String, Optional btnyestext As String = "", Optional btnnotext As String = "", Optional btncanceltext As String = "")
        Return zpravaDialog("PASSWORD",
                            nadpis,
                            textzpravy,
                            vychozihodnota,
                            btnno,
                            btncancel,
                            icon,
                            btnyestext,
                            btnnotext,
                            btncanceltext,
                            Nothing)
    End Function

    ''' <summary>
    ''' seznamhodnot is a ";"-separated item list, optionally followed by "#" and the text to
    ''' preselect; a vratitidx above zero adds a zero-padded item index of that many digits to the
    ''' result.
    ''' </summary>
    Shared Function zpravaInputList(nadpis As String, textzpravy As String, seznamhodnot As String, btnno As Boolean, btncancel As Boolean, icon As String, Optional btnyestext As String = "", Optional btnnotext As String = "", Optional btncanceltext As String = "", Optional vratitidx As Integer = Nothing)
        Return zpravaDialog("LIST",
                            nadpis,
                            textzpravy,
                            seznamhodnot,
                            btnno,
                            btncancel,
                            icon,
                            btnyestext,
                            btnnotext,
                            btncanceltext,
                            vratitidx)
    End Function

    ''' <summary>
    ''' Uses the same list format as zpravaInputList, but the combo is editable, the "#" text is put
    ''' in as it stands, and no index is returned.
    ''' </summary>
    Shared Function zpravaInputListEdit(nadpis As String, textzpravy As String, seznamhodnot As String, btnno As Boolean, btncancel As Boolean, icon As String, Optional btnyestext As String = "", Optional btnnotext As String = "", Optional btncanceltext As String = "")
        Return zpravaDialog("LISTE",
                            nadpis,
                            textzpravy,
                            seznamhodnot,
                            btnno,
                            btncancel,
                            icon,
                            btnyestext,
                            btnnotext,
                            btncanceltext,
                            Nothing)
    End Function

    Private Shared Function zpravaDialog(typ As String, nadpis As String, textzpravy As String,
                                vychozihodnota As String, btnno As Boolean, btncancel As Boolean, icon As String,
                                btnyestext As String, btnnotext As String, btncanceltext As String,
                                vratitidx As Integer)
        Dim frmsg As New FrmMsgBox

        Dim lblsize As Size

        ' Caps the message label at 30% of the working area's width and 80% of its height; the
        ' same size bounds the word-wrap measure further down.
        lblsize.Width = My.Computer.Screen.WorkingArea.Width * 0.3
        lblsize.Height = My.Computer.Screen.WorkingArea.Height * 0.8
        frmsg.LblMsg.MaximumSize = lblsize

        If Not msgboxstripeimage Is Nothing Then
            frmsg.LblHead.Image = msgboxstripeimage
            frmsg.LblHead.ImageAlign = msgboxstripeimagealign
        End If

        ' An empty title leaves the form's designer caption.
        If nadpis <> "" Then frmsg.Text = nadpis

        If typ = "INPUT" Then
            frmsg.TxtMsg.Visible = True
            frmsg.TxtMsg.PasswordChar = ""
            frmsg.TxtMsg.Text = vychozihodnota
            frmsg.CmbMsg.Visible = False
            frmsg.LblMsg.Padding = New Padding(0, 14, 0, 4)
            frmsg.TxtMsg.Select()
        ElseIf typ = "PASSWORD" Then
            frmsg.TxtMsg.Visible = True
            frmsg.TxtMsg.PasswordChar = "*"
            frmsg.TxtMsg.Text = vychozihodnota
            frmsg.CmbMsg.Visible = False
            frmsg.LblMsg.Padding = New Padding(0, 14, 0, 4)
            frmsg.TxtMsg.Select()
        ElseIf typ = "LIST" Or typ = "LISTE" Then
            frmsg.CmbMsg.Visible = True
            frmsg.CmbMsg.Items.Clear()
            If typ = "LISTE" Then
                frmsg.CmbMsg.DropDownStyle = ComboBoxStyle.DropDown
            Else
                frmsg.CmbMsg.DropDownStyle = ComboBoxStyle.DropDownList
            End If
            ' Stored on the combo so that indexPolozky can read the digit count when a button is
            ' clicked.
            frmsg.CmbMsg.Tag = vratitidx

            Dim hodnoty() As String
            Dim modif As String = ""
            Dim editidx As Integer = 0

            ' "A;B;C#b" gives the items A, B, C and the preselect text "b"; without "#", the first
            ' item is both an item and the preselect text, so the list opens on it.
            If vychozihodnota.Contains("#") Then
                modif = vychozihodnota.Substring(vychozihodnota.IndexOf("#") + 1)
                vychozihodnota = vychozihodnota.Substring(0, vychozihodnota.IndexOf("#"))
                hodnoty = Split(vychozihodnota, ";")
            Else
                hodnoty = Split(vychozihodnota, ";")
                modif = hodnoty(0)
            End If
            ' With vratitidx 1 and 15 items (UBound 14 > 9), the array is cut to indexes 0..9, the
            ' ten items a one-digit index can number.
            If vratitidx > 0 And UBound(hodnoty) > 10 ^ vratitidx - 1 Then
                ReDim Preserve hodnoty(10 ^ vratitidx - 1)
            End If
            frmsg.CmbMsg.Items.AddRange(hodnoty)
            If modif <> "" Then
                If typ = "LISTE" Then
                    frmsg.CmbMsg.Text = modif
                Else
                    ' Picks the item that starts with the longest prefix of the preselect text,
                    ' trying every prefix length with exact case before trying any with case
                    ' ignored. With the items Alpha, Beta, Berlin and the text "Bex", "Bex" fails
                    ' and "Be" matches Beta first, so index 1 is chosen; if nothing matches, item
                    ' 0 is selected.
                    For Each porovnani As StringComparison In {StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase}
                        For i = modif.Length To 1 Step -1
                            For j = 0 To UBound(hodnoty)
                                If hodnoty(j).StartsWith(modif.Substring(0, i), porovnani) Then
                                    editidx = j
                                    GoTo Konec
                                End If
                            Next
                        Next
                    Next
Konec:
                    frmsg.CmbMsg.SelectedIndex = editidx
                End If
            End If
            frmsg.TxtMsg.Visible = False
            frmsg.LblMsg.Padding = New Padding(0, 14, 0, 4)
            frmsg.CmbMsg.Select()
        Else
            frmsg.TxtMsg.Visible = False
            frmsg.CmbMsg.Visible = False
            frmsg.LblMsg.Padding = New Padding(0, 14, 0, 24)
        End If
        frmsg.LblMsg.Text = textzpravy
        ' Mono sizes the label without its wrapped lines and then lays the auto-sized form out no
        ' more: the form keeps its size as a fixed one, the label fills it, and the form grows by the
        ' height that the wrapped text lacks.
        Dim oknosize As Size = frmsg.Size
        frmsg.LblMsg.AutoSize = False
        frmsg.AutoSize = False
        ' The added height is the wrapped text's measured height plus the label's vertical padding
        ' minus the label's current height, never negative: a measure of 100 with padding 14+4 on
        ' a 60-pixel label grows the form by 58.
        frmsg.Size = oknosize + New Size(0, Math.Max(0, TextRenderer.MeasureText(textzpravy, frmsg.LblMsg.Font, lblsize, TextFormatFlags.WordBreak).Height + frmsg.LblMsg.Padding.Vertical - frmsg.LblMsg.Height))
        frmsg.BtnNo.Visible = btnno
        frmsg.BtnCancel.Visible = btncancel
        ' Yes reads textano when a No button is shown and textok when it is not; these defaults
        ' are set first, and any non-empty caption argument replaces them afterwards.
        If btnno Then
            frmsg.BtnYes.Text = textano
        Else
            frmsg.BtnYes.Text = textok
        End If
        ' Esc presses the button chosen here: No for a Yes/No pair, Cancel whenever Cancel shows,
        ' otherwise Yes, so Esc returns that button's word with any entered value.
        If btnno And Not btncancel Then
            frmsg.CancelButton = frmsg.BtnNo
        ElseIf btncancel Then
            frmsg.CancelButton = frmsg.BtnCancel
        Else
            frmsg.CancelButton = frmsg.BtnYes
        End If
        frmsg.BtnNo.Text = textne
        frmsg.BtnCancel.Text = textstorno
        If btnyestext <> "" Then frmsg.BtnYes.Text = btnyestext
        If btnnotext <> "" Then frmsg.BtnNo.Text = btnnotext
        If btncanceltext <> "" Then frmsg.BtnCancel.Text = btncanceltext
        ' Any other icon word, including an empty one, shows the alert icon.
        If icon = "OK" Then
            frmsg.PanelIcon.BackgroundImage = My.Resources.icook
        ElseIf icon = "CRITICAL" Then
            frmsg.PanelIcon.BackgroundImage = My.Resources.icoerr
        ElseIf icon = "INFORMATION" Then
            frmsg.PanelIcon.BackgroundImage = My.Resources.icoinfo
        ElseIf icon = "QUESTION" Then
            frmsg.PanelIcon.BackgroundImage = My.Resources.icoquestion
        ElseIf icon = "INPUT" Then
            frmsg.PanelIcon.BackgroundImage = My.Resources.icoinput
        Else
            frmsg.PanelIcon.BackgroundImage = My.Resources.icoalert
        End If
        frmsg.StartPosition = FormStartPosition.CenterScreen
        frmsg.ShowDialog()
        ' The result is taken from Tag before Dispose releases the form; it is a word such as YES,
        ' NO, CANCEL or X, with any typed text, or list index and item, appended.
        Dim vysledek As Object = frmsg.Tag
        frmsg.Dispose()
        Return vysledek
    End Function

End Class
