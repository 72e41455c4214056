' Opens a folder in Windows Explorer, or shows a critical message box if the folder does not
' exist. It also declares a structure holding four integer rectangle edges.
Imports System.IO
Imports System.Reflection
Imports DLLTOOLS

Partial Module ModulePublic
#Region "Zobrazeni slozky fce"
    Public Sub zobrazitSlozku(ByVal slozka As String)
        Try
            If Not Directory.Exists(slozka) Then
                FrmMsgBox.zprava(FrmMain.Text, "Složka nebyla nalezena!", False, False, "CRITICAL", "", "", "")
                Exit Sub
            End If
            ' Any exception from starting Explorer is caught and discarded.
            Process.Start("explorer.exe", slozka)
        Catch ex As Exception
        End Try
    End Sub
#End Region

    Public Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure
End Module
