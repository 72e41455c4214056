Imports System.IO

Partial Module ModulePublic


    ''' <summary>
    ''' Routes a help request by typ: fixed names first, then the DM prefix, web and mail links, and
    ''' anything else is taken as a help file name.
    ''' </summary>
    Public Sub napoveda(ByVal typ As String, Optional ByVal nadpis As String = "")
        'Zještění nápovědy k aplikaci
        'typ   ... název scriptu, nebo adresa www

        On Error Resume Next

        If typ = "ABOUT" Then
            FrmSplash.Show()
            FrmSplash.Refresh()
        ElseIf typ = "STARTDLG" Then
            FrmUvod.Show()
            FrmUvod.Refresh()
        ElseIf Mid(typ, 1, 2) = "DM" Then
            ' The text after "DM" becomes the listing type, so "DMX" sets vmTYP to "X".
            vmTYP = Mid(typ, 3)
            vmFILTRSESTAVENI = True
            vmVSECHNYTABULKY = False
            vmSKRYTPOZADI = False
            vypisDatovehoModelu()
        ElseIf Mid(typ, 1, 3) = "DAT" Then
            vmTYP = "D"
            vmFILTRSESTAVENI = True
            vmVSECHNYTABULKY = False
            vmSKRYTPOZADI = False
            vmTABLE = Mid(typ, 5)
            ' Paging starts over for the table, as when it is picked in the list.
            FrmViewHtml.WBMenuDNum.Tag = Nothing
            FrmViewHtml.WBMenuDInfo.Tag = Nothing
            vypisDatovehoModelu()

        ElseIf LCase(Mid(typ, 1, 7)) = "http://" Then
            System.Diagnostics.Process.Start(typ, 1)
            Exit Sub
        ElseIf LCase(Mid(typ, 1, 7)) = "mailto:" Then
            System.Diagnostics.Process.Start(typ, 1)
            Exit Sub
        Else
            ' The help file is looked up only in the adresarexe folder.
            Dim s = adresarexe & "\" & typ
            ' ".pdf" is matched anywhere in the path and ignoring case, so only those files go to
            ' the built-in viewer and all others are launched.
            If File.Exists(s) And InStr(s, ".pdf", CompareMethod.Text) > 0 Then
                DLLTOOLS.FrmFileView.fileView(nadpis, s, False, FrmMain)
            ElseIf File.Exists(s) Then
                spustitAplikaci(s, "", False, False, True)
            Else
                DLLTOOLS.FrmMsgBox.zprava(FrmMain.Text, "Soubor nápovědy """ & s & """ nebyl nalezen !", False, False, "CRITICAL", "", "", "")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Starts the program, optionally centres its main window over FrmMain, minimises FrmMain while
    ''' it runs and restores it afterwards.
    ''' </summary>
    Public Sub spustitAplikaci(ByVal program As String, ByVal parametry As String, ByVal minimalizovatui As Boolean, ByVal cekat As Boolean, ByVal nastavenipozice As Boolean)
        'Spuštění zadané aplikace  
        'program - OBSAHUJE NÁZEV PROGRAMU A PŘÍPADNĚ ADRESÁŘ, POKUD JE VE STRINGU .exe, není ho nutné uvodovat
        'pokud není pojmenování programu uvozovkami, v případě mezery v cestě k programu se program nespustí
        'parametry - parametry spouštěné aplikace
        'minimalizovatui - True, pokud má být UI po vstupu v program zminimalizováno
        'cekat - True pokud se má čekat na ukončení spouštěného programu
        'nastavenipozice - True, pokud se má v případě překrytí s UI UI přesunout tak, aby nebylo spuštěné okno překryto

        Dim pr As Process
        ' Under Mono the program's path goes without quotes and with forward slashes (so that Mono
        ' finds the program's folder and its .config), and the arguments are split by shell rules
        ' in which a backslash escapes, so each is doubled to reach the program as written.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            program = Replace(Replace(program, Chr(34), ""), "\", "/")
            parametry = Replace(parametry, "\", "\\")
        End If
        pr = Process.Start(program, parametry)

        '******************************************************************************************
        'Nastavení pozice spuštěného okna vůči UI - provedou se pouze v případě překrytí okenn
        '******************************************************************************************
        If nastavenipozice = True And FrmMain.WindowState <> FormWindowState.Minimized Then
            Dim rc As RECT = Nothing
            Dim st As Object

            'počkám na naplnění okna
            pr.WaitForInputIdle()

            'získám souřadnice okna
            st = GetWindowRect(pr.MainWindowHandle, rc)

            ' If the rectangle cannot be read, the window stays where it opened.
            If st = True Then
                'uložím šířku a výšku okna procesu aplikace
                Dim sirka = rc.Right - rc.Left
                Dim vyska = rc.Bottom - rc.Top
                ' Centres over FrmMain: with Top 100, Height 600 and a window 200 high, vys = 100
                ' + 300 - 100 = 300.
                Dim vys = FrmMain.Top + (FrmMain.Height / 2) - (vyska / 2)
                Dim vlevo = FrmMain.Left + (FrmMain.Width / 2) - (sirka / 2)
                If vys < 1 Then vys = 1 'this will handle mulit monitor less than zero issue
                SetWindowPos(pr.MainWindowHandle, 0, vlevo, vys, sirka, vyska, 0)
            End If
        End If
        '******************************************************************************************


        '******************************************************************************************
        'minimalizace aplikace - pokud je zadáno
        Dim UIstate

        If minimalizovatui = True Then
            ' UIstate is saved only here, and it is read back only under the same condition.
            UIstate = FrmMain.WindowState
            FrmMain.WindowState = FormWindowState.Minimized
            FrmMain.ShowInTaskbar = False
        End If
        '******************************************************************************************

        '******************************************************************************************
        'pokud se má ještě čekat, než aplikace skončí
        If cekat = True Then
            ' Without cekat the restore below runs at once, so FrmMain stays minimised only for
            ' the length of this call.
            pr.WaitForExit()
        End If
        '******************************************************************************************

        '******************************************************************************************
        'pokud se minimalizovalo UI, obnoví se
        If minimalizovatui = True Then
            FrmMain.ShowInTaskbar = True
            FrmMain.WindowState = UIstate
        End If
        '******************************************************************************************

    End Sub
End Module
