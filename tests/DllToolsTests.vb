Imports System.IO
Imports Xunit
Imports DLLTOOLS

Public Class ClassIOTests

    ''' <summary>
    ''' Each call makes a new folder under the temp path, named with a fresh GUID, so no two tests
    ''' share a table file; it returns the path of a file in that folder without creating the file.
    ''' </summary>
    Private Shared Function novySoubor() As String
        Dim adresar As String = Path.Combine(Path.GetTempPath(), "testy-io-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(adresar)
        Return Path.Combine(adresar, "tabulka.txt")
    End Function

    <Fact>
    Public Sub TableWrittenIsReadBackByHeaderNames()
        Dim soubor As String = novySoubor()
        ' pole(sloupec, radek): three columns, two rows
        Dim pole(,) As Object = {{"A", "B"}, {1.5, 2}, {"x", ""}}
        ' The literal fills pole(column, row), giving three columns of two rows; zapsatSoubor is
        ' expected to return the number of data rows it wrote, here 2.
        Assert.Equal(2, ClassIO.zapsatSoubor(pole, soubor, False, ";", "ALL", "KOD;HODNOTA;POZN", "C;N;C"))

        ' The columns are requested in another order than they were written, so the asserts check
        ' matching by header name: result column 0 holds POZN, column 1 KOD and column 2 HODNOTA.
        Dim nacteno(,) As Object = ClassIO.nacistSoubor(soubor, "POZN;KOD;HODNOTA", "C;C;N", ";", -1, Nothing)
        Assert.Equal(1, UBound(nacteno, 2))
        Assert.Equal("x", nacteno(0, 0))
        Assert.Equal("A", nacteno(1, 0))
        Assert.Equal(1.5, nacteno(2, 0))
        Assert.Equal("B", nacteno(1, 1))
        ' The Integer 2 written into an N column is expected back as the Double 2.0.
        Assert.Equal(2.0, nacteno(2, 1))

        ' one column of one-character values: every row is written
        soubor = novySoubor()
        Dim kody(,) As Object = {{"A", "B"}}
        Assert.Equal(2, ClassIO.zapsatSoubor(kody, soubor, False, ";", "ALL", "KOD", "C"))
        ' The file is expected to hold the header and then one line per value, with no separator
        ' after it.
        Assert.Equal({"KOD", "A", "B"}, File.ReadAllLines(soubor))
    End Sub

    <Fact>
    Public Sub ColumnMissingInFileStaysEmpty()
        Dim soubor As String = novySoubor()
        File.WriteAllText(soubor, "KOD;HODNOTA" & vbCrLf & "A;1" & vbCrLf)
        Dim nacteno(,) As Object = ClassIO.nacistSoubor(soubor, "KOD;CHYBI", "C;N", ";", -1, Nothing)
        Assert.Equal("A", nacteno(0, 0))
        ' A requested column that the header lacks is expected to come back as Nothing, not as an
        ' empty string.
        Assert.Null(nacteno(1, 0))
    End Sub

    <Fact>
    Public Sub NonNumericValueInNumberColumnFailsTheRead()
        Dim soubor As String = novySoubor()
        File.WriteAllText(soubor, "KOD;HODNOTA" & vbCrLf & "A;1" & vbCrLf & "B;abc" & vbCrLf)
        Dim nacteno(,) As Object = ClassIO.nacistSoubor(soubor, "KOD;HODNOTA", "C;N", ";", -1, Nothing)
        ' One unreadable number under type N is expected to fail the whole read, with both bounds
        ' -1, rather than return the rows read before it.
        Assert.Equal(-1, UBound(nacteno, 1))
        Assert.Equal(-1, UBound(nacteno, 2))
    End Sub

End Class

Public Class ClassArraysTests

    <Fact>
    Public Sub SortsByNumberDescendingThenByText()
        Dim pole(,) As Object = {{"b", "a", "c", "d"}, {2, 2, 5, "x"}}
        ' Columns "1;0" with "N;C" and "D;A": first by the number in column 1 descending, then the
        ' tie of "a" and "b" (both 2) by text ascending.
        Dim serazeno(,) As Object = ClassArrays.raditPole2d(pole, "1;0", "N;C", "D;A")
        ' non-numeric values sort lowest, so they come last when descending
        Assert.Equal({"c", "a", "b", "d"}, {serazeno(0, 0), serazeno(0, 1), serazeno(0, 2), serazeno(0, 3)})
    End Sub

    <Fact>
    Public Sub FilterKeepsOnlyMatchingRows()
        Dim pole(,) As Object = {{"a", "", "c"}, {"1", "2", "3"}}
        Dim vysledek(,) As Object = ClassArrays.filtrovatPole2d(pole, "0", "#NOTNULL#")
        Assert.Equal(1, UBound(vysledek, 2))
        Assert.Equal("1", vysledek(1, 0))
        Assert.Equal("3", vysledek(1, 1))
        ' Only row 1 holds "2" in column 1, so one row remains, keeping the empty string of its
        ' column 0.
        vysledek = ClassArrays.filtrovatPole2d(pole, "1", "2")
        Assert.Equal(0, UBound(vysledek, 2))
        Assert.Equal("", vysledek(0, 0))
    End Sub

End Class

Public Class ClassDataGridsTests

    Private Shared Function mrizka() As DataGridView
        ' AllowUserToAddRows gives the grid a trailing new row, which the sort is expected to
        ' leave last.
        Dim grid As New DataGridView With {.AllowUserToAddRows = True}
        grid.Columns.Add("KOD", "KOD")
        grid.Columns.Add("HODNOTA", "HODNOTA")
        Return grid
    End Function

    <Fact>
    Public Sub GridRowsSortWithTheirTagsAndNewRowStaysLast()
        Dim grid As DataGridView = mrizka()
        For Each radek In {({"b", "2"}), ({"a", "10"}), ({"c", "1"})}
            Dim i As Integer = grid.Rows.Add(radek)
            grid.Rows(i).Cells(0).Tag = "tag-" & radek(0)
        Next
        ' As numbers descending, "10" leads (as text, "2" would); the result 3 counts the data
        ' rows without the new row, and the Tag assert checks that tags move with their rows.
        Assert.Equal(3, ClassDataGrids.raditDataGrid(grid, "1", "N", "D"))
        Assert.Equal({"a", "b", "c"}, {grid.Rows(0).Cells(0).Value, grid.Rows(1).Cells(0).Value, grid.Rows(2).Cells(0).Value})
        Assert.Equal("tag-a", grid.Rows(0).Cells(0).Tag)
        Assert.True(grid.Rows(grid.Rows.Count - 1).IsNewRow)
    End Sub

    <Fact>
    Public Sub EmptyGridSortsNothingAndABadColumnIsAnError()
        Dim grid As DataGridView = mrizka()
        ' An empty grid is expected to give 0; a column index past the two columns gives -1.
        Assert.Equal(0, ClassDataGrids.raditDataGrid(grid, "0", "C", "A"))
        grid.Rows.Add("a", "1")
        grid.Rows.Add("b", "2")
        Assert.Equal(-1, ClassDataGrids.raditDataGrid(grid, "5", "C", "A"))
    End Sub

End Class

Public Class ClassProgressTests

    <Fact>
    Public Sub ProgressSetsTheBarAndLogsOneLine()
        Dim log As String = Path.Combine(Path.GetTempPath(), "testy-" & Guid.NewGuid().ToString("N") & ".log")
        Dim bar As New ProgressBar, popis As New Label With {.Width = 400}, detail As New Label
        ' phase 2 of 4 at 40 %: one finished phase (25 %) plus 40 % of a quarter (10 %)
        DLLTOOLS.ClassProgress.zpracProgress("2/4", 40, "načtení dat" & vbCrLf & "tabulky", bar, popis, detail, log, Now, "PRGTEST")
        Assert.Equal(35, bar.Value)
        ' The line break in the text is expected to become a space, in one log line led by the
        ' date, the time and the program name.
        Dim radky As String() = File.ReadAllLines(log)
        Assert.Single(radky)
        Assert.Matches("^\d\d\.\d\d\.\d{4} \d\d:\d\d:\d\d PRGTEST: načtení dat tabulky$", radky(0))
        Assert.Contains("probíhá fáze výpočtu: 2/4", detail.Text)
    End Sub

End Class
