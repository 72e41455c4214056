' Computes how much of a pollutant load is removed along a stream reach, in a reservoir, by plain
' exponential decay, and what share of a load comes from an influencing source. It also runs the
' form's custom title bar. The reach and reservoir functions read per-object configuration from
' prfjev and time-step values from prfcasj. Each picks a model by comparing the first element of a
' configuration row with the tag fields, then collects coefficients from the key/value pairs that
' follow. All four calculation functions return Double.MinValue on any runtime error or invalid
' configuration, so callers must test for that value before using a result.
Imports DLLTOOLS

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared with prfjev(67, idx); when they are equal, reach calculations return 0.
    ''' </summary>
    Private anoneAno As Object
    ''' <summary>
    ''' Model tags compared with element 0 of a reach configuration row; metnaOE, metnaVL and
    ''' metnaZL play the same role for reservoir rows.
    ''' </summary>
    Private metutR1 As Object
    Private metutZL As Object
    Private metnaOE, metnaVL, metnaZL As Object
    ''' <summary>
    ''' Coefficient keys searched for at odd positions of a configuration row; the coefficient value
    ''' sits at the next index.
    ''' </summary>
    Private metutkfR1K1 As Object
    Private metutkfR1K2 As Object
    Private metutkfR1K3 As Object
    Private metutkfZLMN As Object
    Private metnakfZLMN, metnakfOEK1, metnakfOEK2, metnakfVLK1 As Object

    ''' <summary>
    ''' Returns the amount removed over the reach, which is the inflow minus what remains (zbytek),
    ''' or Double.MinValue on a bad model row; ukidx is not used.
    ''' </summary>
    Public Function odbouravaniTok(idx As Integer, ukidx As Integer, pritoklatky As Double, vzdalenost As Double) As Double
        'vypocet odbourani u toku
        On Error GoTo Err_

        Dim j As Object
        Dim vzddny As Double
        Dim zbytek As Double
        Dim koefred As Object
        Dim rychlost As Double
        Dim vzdsekundy As Double
        Dim KoefRC As Double
        Dim koefkf1 As Double
        Dim koefkf2 As Double
        Dim koefkf3 As Double
        Dim mtd As Object()

        ' A zero distance or zero inflow short-circuits to 0 before any configuration is read.
        If vzdalenost = 0 OrElse pritoklatky = 0 Then
            Return 0
        End If

        'zjisteni osidleni toku
        If prfjev(67, idx) = anoneAno Then Return 0

        'zjisteni velicin pro vypocet
        rychlost = CDbl(prfcasj(18, idx))

        If rychlost > 0 Then
            ' The distance is scaled by 1000 and divided by velocity to get seconds; for example,
            ' 8.64 and 0.1 give 86400 s, which is 1 day.
            vzdsekundy = vzdalenost * 1000 / rychlost
            vzddny = vzdsekundy / 86400 'vzdalenost vyjadrena jako doba doteceni ve dnech
            koefred = prfjev(69, idx)   'koeficient oduhreni
            ' mtd holds the model tag at index 0, followed by key, value, key, value entries.
            mtd = prfjev(75, idx)

            'zjisteni modelu odbourani
            If mtd(0) = metutR1 Then   'model je R1
                koefkf1 = -999999
                koefkf2 = -999999
                koefkf3 = -999999

                'zjisteni hodnot koeficientu v konf radku
                For j = 1 To UBound(mtd) Step 2
                    ' Any key other than the three R1 keys sends control to Err_; a trailing key
                    ' without a value raises an index error, which also lands in Err_.
                    If mtd(j) = metutkfR1K1 Then
                        koefkf1 = mtd(j + 1)
                    ElseIf mtd(j) = metutkfR1K2 Then
                        koefkf2 = mtd(j + 1)
                    ElseIf mtd(j) = metutkfR1K3 Then
                        koefkf3 = mtd(j + 1)
                    Else
                        GoTo Err_
                    End If
                Next j

                ' A coefficient still at -999999 was never found, so a configured value of exactly
                ' -999999 also counts as missing.
                If koefkf1 = -999999 Or koefkf2 = -999999 Or koefkf3 = -999999 Then
                    GoTo Err_
                End If
                'vypocet odbourani
                KoefRC = koefkf1 * Math.Exp(koefkf2 * koefred)
                ' Example: k1=0.5, k2=0, k3=1, inflow 100 and 1 day give a remainder of 100·e^-0.5
                ' ≈ 60.65, so the function returns about 39.35.
                zbytek = koefkf3 * pritoklatky * Math.Exp(-1 * KoefRC * vzddny)

            ElseIf mtd(0) = metutZL Then   'model je ZL
                koefkf1 = -999999

                'zjisteni hodnot koeficientu v konf radku
                For j = 1 To UBound(mtd) Step 2
                    If mtd(j) = metutkfZLMN Then
                        koefkf1 = mtd(j + 1)
                    Else
                        GoTo Err_
                    End If
                Next j

                If koefkf1 = -999999 Then
                    GoTo Err_
                End If
                'vypocet odbourani
                zbytek = pritoklatky - (koefkf1 * vzdalenost)
                If zbytek < 0 Then zbytek = 0
            Else    'neznamy model
                GoTo Err_
            End If

        Else 'neuvedena rychlost proudeni
            ' With no positive velocity nothing remains, so the full inflow is returned as lost.
            zbytek = 0
        End If

        'vypocet vystupu z toku bez ohledu na vlivy jinych zdroju znecisteni
        odbouravaniTok = pritoklatky - zbytek

        Exit Function
        'osetreni chyb
Err_:
        ' Sentinel for every failure path, including late-bound conversion errors caught by On
        ' Error.
        Return Double.MinValue
    End Function

    ''' <summary>
    ''' Follows the same pattern as the reach function: odredovani is the part that passes through,
    ''' and the return value is the inflow minus it.
    ''' </summary>
    Public Function odbouravaniNadrz(idx As Object, ukidx As Object, pritoklatky As Object) As Double
        'vypocet odredovani
        On Error GoTo Err_

        Dim mesic As Integer
        Dim prutok As Double
        Dim koefmn As Double
        Dim odredovani As Double
        Dim Tretence As Double
        Dim j As Object
        Dim mnozstvi As Double
        Dim koefred As Double
        Dim mtd As Object()
        Dim koefk1 As Double
        Dim koefk2 As Double

        'zjisteni osidleni nadrze
        mtd = prfjev(76, idx)

        ' The configuration row is fetched before these checks, so a missing row errors even when
        ' the inflow is zero.
        If pritoklatky = 0 Then Return 0
        If prfjev(81, idx) = "Y" Then Return 0
        If prfjev(70, idx) = "N" Then Return 0
        If prfjev(70, idx) = "R" Then
            If prfjev(76, idx)(0) = metnaOE Then Return 0
        End If

        mnozstvi = pritoklatky

        'zjisteni velicin pro vypocet
        mesic = CInt(prfcasj(2, idx))
        prutok = CDbl(prfcasj(4, idx))


        'ziskani doby retence [roky]
        If IsNumeric(prfjev(71, idx)(mesic - 1)) And (prfjev(88, idx) = "N" Or Not IsNumeric(prfjev(86, idx)(mesic - 1))) Then
            ' The monthly value (month 1–12 indexed from 0) is divided by 365 to give years; it is
            ' used unless prfjev(88) allows the prfjev(86) path and that month's value there is
            ' numeric.
            Tretence = prfjev(71, idx)(mesic - 1) / 365
        ElseIf IsNumeric(prfjev(86, idx)(mesic - 1)) And prutok > 0 Then
            ' The value is multiplied by 1,000,000 and divided by flow to give seconds, then
            ' converted to years; for example, 31.536 at flow 1 gives exactly 1 year.
            Tretence = prfjev(86, idx)(mesic - 1) * 1000000 / prutok / 365 / 24 / 3600
        ElseIf IsNumeric(prfjev(86, idx)(mesic - 1)) And prutok = 0 Then
            ' Zero flow means unbounded retention; in the VL model this drives the pass-through
            ' toward 0, so nearly all inflow is returned as removed.
            Tretence = Double.MaxValue
        Else
            Return 0
        End If


        Dim jednotka As String = ukjak(4, ukidx)
        Dim sekundy As Integer

        'vypocet odredovani
        If mtd(0) = metnaOE Then       'model OE
            ' Seconds in the month. 31 * 86400 still fits in an Integer.
            sekundy = dnyvmesici(mesic - 1) * 86400
            Dim prevod As Integer
            'kontrola jednotky jakostniho cile
            If jednotka = "mg/l" Then
                ' The unit of ukjak(4, ukidx) sets the divisor in the OE formula; any other unit
                ' is an error.
                prevod = 1000
            ElseIf jednotka = "µg/l" Then
                prevod = 1
            Else
                GoTo Err_

            End If

            If Not IsNumeric(prutok) Then GoTo Err_

            'vypocet odbourani
            'urceni koeficientu pro model
            koefk1 = -999999
            koefk2 = -999999
            For j = 1 To UBound(mtd) Step 2
                If mtd(j) = metnakfOEK1 Then
                    koefk1 = mtd(j + 1)
                ElseIf mtd(j) = metnakfOEK2 Then
                    koefk2 = mtd(j + 1)
                Else
                    GoTo Err_
                End If
            Next j
            ' Both OE coefficients are required; the pass-through is k1·(load/(1+√T))^k2 ·
            ' (flow·seconds·10⁻⁶/prevod)^(1−k2), capped at the load.
            If koefk1 = -999999 Or koefk2 = -999999 Then
                GoTo Err_
            End If
            'vypocet odbourani
            odredovani = koefk1 * (mnozstvi / (1 + Math.Sqrt(Tretence))) ^ koefk2 _
                    * (prutok * sekundy * (10 ^ -6) / prevod) ^ (1 - koefk2)

            'omezeni na hodnotu pritoku
            If odredovani > mnozstvi Then odredovani = mnozstvi

        ElseIf mtd(0) = metnaVL Then   'model VL
            koefred = -999999
            For j = 1 To UBound(mtd) Step 2
                If mtd(j) = metnakfVLK1 Then
                    koefred = mtd(j + 1)
                Else
                    GoTo Err_
                End If
            Next j
            ' The VL expression simplifies to load/(1+k·√T); for example, k=1 and T=1 pass half
            ' the load, so half is returned.
            If koefred = -999999 Then
                GoTo Err_
            End If
            'vypocet odbourani
            odredovani = mnozstvi * (1 - koefred * Tretence ^ 0.5 / (1 + koefred * Tretence ^ 0.5))
            'omezeni na hodnotu pritoku
            If odredovani > mnozstvi Then odredovani = mnozstvi

        ElseIf mtd(0) = metnaZL Then   'model ZL
            koefmn = -999999
            For j = 1 To UBound(mtd) Step 2
                If mtd(j) = metnakfZLMN Then
                    koefmn = mtd(j + 1)
                Else
                    GoTo Err_
                End If
            Next j
            If koefmn = -999999 Then
                GoTo Err_
            End If
            'vypocet odbourani
            odredovani = mnozstvi - koefmn
            ' The ZL coefficient is subtracted once, so the return value is min(coefficient,
            ' inflow).
            If odredovani < 0 Then odredovani = 0
        Else
            GoTo Err_
        End If

        'vypocet vystupu
        odbouravaniNadrz = pritoklatky - odredovani
        Exit Function
        'osetreni chyb
Err_:
        Return Double.MinValue
    End Function

    ''' <summary>
    ''' Returns the removed fraction of the input; for example, rate 0.1 and distance 10 give 1−e⁻¹
    ''' ≈ 0.632 of vstup.
    ''' </summary>
    Public Function odbouravaniREDP(vstup As Object, koefredp As Object, vzdalenost As Object) As Double
        'vypocet odredovani
        On Error GoTo err_


        odbouravaniREDP = vstup * (1 - Math.Exp(-1 * koefredp * vzdalenost))

        Exit Function
        'osetreni chyb
err_:
        Return Double.MinValue
    End Function

    Public Function ovlivneniQOVL(idx As Object, pritoklatky As Object) As Double
        'ovlivneni toku zdrojem z radaqovl
        'idx - index ovlivneneho toku
        'prfcasj(4,idx) - prutok ovlivneneho toku
        'prfjev(89,idx) - index zdroje ovlivnujiciho tok (-1 = bez ovlivneni)
        'pritoklatky - tok znecisteni
        On Error GoTo Error_

        ' No influencing source, or a source with zero flow, contributes nothing.
        If prfjev(89, idx) = -1 OrElse radaqovl(5, prfjev(89, idx)) = 0 Then
            ovlivneniQOVL = 0
        ElseIf prfcasj(4, idx) <= radaqovl(5, prfjev(89, idx)) Then
            ovlivneniQOVL = pritoklatky
        Else
            ' Example: reach flow 10, source flow 2 and load 8 give 8·2/8 = 2.
            ovlivneniQOVL = pritoklatky * radaqovl(5, prfjev(89, idx)) / (prfcasj(4, idx) - radaqovl(5, prfjev(89, idx)))
        End If

        Exit Function
        'osetreni chyb
Error_:
        Return Double.MinValue
    End Function

    ''' <summary>
    ''' Processing pending messages and forcing a repaint makes the new label text visible
    ''' immediately.
    ''' </summary>
    Private Sub LblUk_TextChanged(sender As Object, e As EventArgs) Handles LblUk.TextChanged
        Application.DoEvents()
        Me.Refresh()
    End Sub

    Private Sub LblUkN_TextChanged(sender As Object, e As EventArgs) Handles LblUkN.TextChanged
        Application.DoEvents()
        Me.Refresh()
    End Sub

    Private Sub LblMin_Click(sender As Object, e As EventArgs) Handles LblMin.Click
        WindowState = FormWindowState.Minimized
    End Sub

    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Stores the cursor offset from the form's top-left corner in screen coordinates so that
    ''' MouseMove can keep that offset while dragging.
    ''' </summary>
    Private Sub LblHead_MouseDown(sender As Object, e As MouseEventArgs) Handles LblHead.MouseDown
        drag = True
        mousex = Cursor.Position.X - Me.Left
        mousey = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub LblHead_MouseMove(sender As Object, e As MouseEventArgs) Handles LblHead.MouseMove
        If drag Then
            Me.Top = Cursor.Position.Y - mousey
            Me.Left = Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub LblHead_MouseUp(sender As Object, e As MouseEventArgs) Handles LblHead.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Finds the longest prefix of the caption narrower than the label width minus 5; if the
    ''' caption was cut and the prefix is longer than 3 characters, the last 3 characters become
    ''' "...". If no prefix fits, the full caption stays.
    ''' </summary>
    Private Sub FrmMain_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        LblHead.Text = Text
        For i As Object = Text.Length To 1 Step -1
            If TextRenderer.MeasureText(Text.Substring(0, i), LblHead.Font).Width < LblHead.Width - 5 Then
                LblHead.Text = Text.Substring(0, i)
                If LblHead.Text.Length < Text.Length And LblHead.Text.Length > 3 Then LblHead.Text = LblHead.Text.Substring(0, LblHead.Text.Length - 3) & "..."
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Resizing changes the label width, so the caption is fitted again.
    ''' </summary>
    Private Sub FrmMain_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        FrmMain_TextChanged(Me, Nothing)
    End Sub

End Class
