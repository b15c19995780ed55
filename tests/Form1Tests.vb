Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports C1.Win.C1TrueDBGrid
Imports WindowsApp1
Imports Xunit

''' <summary>
''' Each test opens its own Form1 and reads results through the grids' public members, so tests
''' share no form state.
''' </summary>
Public Class Form1Tests
    ' A shown Form1, whose Load has read the XML files beside the tests.
    Private Shared Function Open() As Form1
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    ' Raises the grid's MouseDown at client y, as a click there does.
    Private Shared Sub Click(grid As C1TrueDBGrid, y As Integer)
        ' OnMouseDown is protected, so it is reached by reflection; Invoke still runs
        ' C1TrueDBGrid's override. The x of 10 does not matter, since RowContaining reads only y.
        Dim onMouseDown As MethodInfo = GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        onMouseDown.Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, 10, y, 0)})
    End Sub

    Private Shared Sub ClickRow(grid As C1TrueDBGrid, row As Integer)
        ' With False the rectangle is the whole row in client coordinates, even when part of it is
        ' scrolled out of view, so its vertical middle lies in that row.
        Dim bounds As Rectangle = grid.GetRowDisplayRectangle(row, False)
        Click(grid, bounds.Top + bounds.Height \ 2)
    End Sub

    Private Shared Function Texts(grid As C1TrueDBGrid, column As String) As String()
        ' AllowUserToAddRows is False in the grid, so Rows.Count holds only data rows and no empty
        ' new row.
        Return Enumerable.Range(0, grid.Rows.Count).Select(Function(row) grid.Columns(column).CellText(row)).ToArray()
    End Function

    Private Shared Function VisibleColumns(grid As C1TrueDBGrid) As String()
        ' The order is that of the column collection, not any display order.
        Return grid.Splits(0).DisplayColumns.Cast(Of DataGridViewColumn)().Where(Function(column) column.Visible).Select(Function(column) column.Name).ToArray()
    End Function

    ' Picks the chapter and nation rows, chooses the search type and presses Search; gives the
    ' products that Output then shows, as "SN COUNTRY".
    Private Shared Function Search(chapters As Integer(), nations As Integer(), matchingOnly As Boolean) As String()
        ' Dispose runs after the texts are read; the grid's Dispose clears its selection before
        ' the base Dispose.
        Using form As Form1 = Open()
            For Each row As Integer In chapters
                ClickRow(form.C1TrueDBGrid1, row)
            Next
            For Each row As Integer In nations
                ClickRow(form.C1TrueDBGrid2, row)
            Next
            If matchingOnly Then form.RadioButton2.PerformClick() Else form.RadioButton1.PerformClick()
            form.Button1.PerformClick()
            ' Both arrays come from the same rows, so Zip pairs each SN with its own country.
            Dim sn As String() = Texts(form.C1TrueDBGrid3, "SN")
            Dim country As String() = Texts(form.C1TrueDBGrid3, "COUNTRY")
            Return sn.Zip(country, Function(s, c) s & " " & c).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub LoadFillsTheThreeGridsAndHidesTheNamedColumns()
        ' Another reader holds AOP5D.xml open, which lets no writer in.
        Using reader As New FileStream(Path.Combine(Application.StartupPath, "AOP5D.xml"), FileMode.Open, FileAccess.Read, FileShare.Read),
              form As Form1 = Open()
            ' Reaching these asserts means Load filled the grids while the file was open with read
            ' sharing only.
            Assert.Equal({"01", "12", "84"}, Texts(form.C1TrueDBGrid1, "CHPT"))
            Assert.Equal({"BELGIUM", "USA"}, Texts(form.C1TrueDBGrid2, "COUNTRYNAME"))
            Assert.Equal({"010121", "010121", "120190", "120721", "847130", "847150"}, Texts(form.C1TrueDBGrid3, "SN"))
            Assert.Equal({"CHPT", "DESCRIPTION"}, VisibleColumns(form.C1TrueDBGrid1))
            Assert.Equal({"COUNTRYNAME"}, VisibleColumns(form.C1TrueDBGrid2))
            Assert.Equal({"SN", "COUNTRY", "DESCRIPTION"}, VisibleColumns(form.C1TrueDBGrid3))
        End Using
    End Sub

    <Fact>
    Public Sub AClickTogglesItsRowInSelectedRows()
        Using form As Form1 = Open()
            For Each grid As C1TrueDBGrid In {form.C1TrueDBGrid1, form.C1TrueDBGrid2}
                ClickRow(grid, 1)
                ClickRow(grid, 0)
                ' Both stay picked: the grid's own selection change, to the clicked row alone, was cancelled.
                Assert.Equal({1, 0}, grid.SelectedRows)
                ClickRow(grid, 1)
                Assert.Equal({0}, grid.SelectedRows)
                ' Below the last row RowContaining gives -1, so SelChange is not raised and the
                ' grid's own selection, still only row 0, is copied back into SelectedRows.
                Click(grid, grid.GetRowDisplayRectangle(grid.Rows.Count - 1, False).Bottom + 10)
                Assert.Equal({0}, grid.SelectedRows)
                ' Scrolled down a row, a click still toggles the row under the pointer.
                grid.Height = grid.ColumnHeadersHeight + grid.Rows(0).Height * 3 \ 2
                grid.FirstDisplayedScrollingRowIndex = 1
                ClickRow(grid, 1)
                Assert.Equal({0, 1}, grid.SelectedRows)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub AllAvailableFiltersByThePickedChaptersAndNations()
        ' Chapter rows 0 and 1 hold 01 and 12, and each expected SN starts with one of them. With
        ' no nation picked, both countries appear.
        Assert.Equal({"010121 BEL", "010121 USA", "120190 BEL", "120721 USA"}, Search({0, 1}, {}, False))
        Assert.Equal({"010121 USA", "120721 USA", "847130 USA"}, Search({}, {1}, False))
        Assert.Equal({"120190 BEL", "847150 BEL"}, Search({1, 2}, {0}, False))
        ' With nothing picked, all six products from the Load test are expected.
        Assert.Equal(6, Search({}, {}, False).Length)
    End Sub

    <Fact>
    Public Sub MatchingRecordsOnlyFiltersByThePickedNationsAndTheirChapters()
        ' Nation row 0 is BELGIUM, and its products from all three chapters are expected.
        Assert.Equal({"010121 BEL", "120190 BEL", "847150 BEL"}, Search({}, {0}, True))
        Assert.Equal({"010121 BEL", "010121 USA"}, Search({0}, {0, 1}, True))
        ' With no nation picked, chapter 01 gives its products in both countries.
        Assert.Equal({"010121 BEL", "010121 USA"}, Search({0}, {}, True))
    End Sub
End Class
