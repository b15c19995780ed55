' Loads three XML files from the startup folder into datasets and shows them in three grids:
' chapters, nations and data rows. Button1 turns the rows picked in the first two grids into a
' DataView RowFilter expression, rereads the data file and shows the filtered view in the third
' grid. The grids' own selection changes are cancelled, and mouse clicks toggle rows in
' SelectedRows instead, so the selections that Button1 reads come only from those click handlers.
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml
Public Class Form1
    ''' <summary>
    ''' Each stream is opened, read into its dataset and closed straight away; the grids bind to the
    ''' dataset tables, which keep their rows after the stream closes.
    ''' </summary>
    Public fsLinkCHPT As FileStream
    Public dtsetLinkCHPT As New DataSet
    Public fsLinkCTRY As FileStream
    Public dtsetLinkCTRY As New DataSet
    Public fsLinkAOP5 As FileStream
    Public dtsetLinkAOP5 As New DataSet

    'LINKDATA
    Public fsLinkdata As FileStream
    Public dtsetLinkdata As New DataSet

    ''' <summary>
    ''' Each block clears its dataset before ReadXml so that rows are not added to earlier ones,
    ''' then binds the grid to the first table read.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'LINKCHAPTER GRID
        fsLinkCHPT = New IO.FileStream(Application.StartupPath & "\Chapters.xml", FileMode.Open, FileAccess.Read)
        dtsetLinkCHPT.Clear()
        dtsetLinkCHPT.ReadXml(fsLinkCHPT)
        fsLinkCHPT.Close()
        C1TrueDBGrid1.DataSource = dtsetLinkCHPT.Tables(0)

        'COUNTRY GRID
        fsLinkCTRY = New IO.FileStream(Application.StartupPath & "\Nations.xml", FileMode.Open, FileAccess.Read)
        dtsetLinkCTRY.Clear()
        dtsetLinkCTRY.ReadXml(fsLinkCTRY)
        fsLinkCTRY.Close()
        C1TrueDBGrid2.DataSource = dtsetLinkCTRY.Tables(0)
        ' Columns are hidden by position here: the first, second and fourth stay out of view, and
        ' the third and any later ones show.
        C1TrueDBGrid2.Splits(0).DisplayColumns(0).Visible = False
        C1TrueDBGrid2.Splits(0).DisplayColumns(1).Visible = False
        C1TrueDBGrid2.Splits(0).DisplayColumns(3).Visible = False

        'AOP5D
        fsLinkdata = New IO.FileStream(Application.StartupPath & "\AOP5D.xml", FileMode.Open, FileAccess.Read)
        dtsetLinkdata.Clear()
        dtsetLinkdata.ReadXml(fsLinkdata)
        fsLinkdata.Close()
        C1TrueDBGrid3.DataSource = dtsetLinkdata.Tables(0)
        ' Hides SCOUNTRY and FiF by name and the fourth column by position.
        C1TrueDBGrid3.Splits(0).DisplayColumns("SCOUNTRY").Visible = False
        C1TrueDBGrid3.Splits(0).DisplayColumns("FiF").Visible = False
        C1TrueDBGrid3.Splits(0).DisplayColumns(3).Visible = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The filter gets one country clause per picked country when no chapter is picked, one
        ' chapter clause per chapter when no country is picked, and one combined clause per
        ' country and chapter pair when both are picked.
        If RadioButton2.Checked = True Then
            Dim LinkFilter As String = ""

            If C1TrueDBGrid1.SelectedRows.Count = 0 Then
                For i As Integer = 0 To C1TrueDBGrid2.SelectedRows.Count - 1
                    Dim ct As String
                    ' Only a cell reading exactly "BELGIUM" gives "BEL"; any other country name
                    ' gives "USA".
                    If C1TrueDBGrid2.Columns("COUNTRYNAME").CellText(C1TrueDBGrid2.SelectedRows(i)) = "BELGIUM" Then
                        ct = "BEL"
                    Else
                        ct = "USA"
                    End If
                    ' The field name in the filter is the caption of the data grid's COUNTRY
                    ' column, in brackets so that spaces in it still parse, and every clause ends
                    ' in " OR" for the trim below.
                    LinkFilter = LinkFilter & "[" & C1TrueDBGrid3.Columns("COUNTRY").Caption & "]='" & ct & "' OR"
                Next
            Else
                ' If chapters are picked but no countries, each chapter gives its own clause.
                If C1TrueDBGrid2.SelectedRows.Count = 0 Then
                    For i As Integer = 0 To C1TrueDBGrid1.SelectedRows.Count - 1
                        ' LIKE with the chapter text plus % matches SN values that begin with that
                        ' chapter code.
                        LinkFilter = LinkFilter & "[" & C1TrueDBGrid3.Columns("SN").Caption & "] LIKE'" & C1TrueDBGrid1.Columns("CHPT").CellText(C1TrueDBGrid1.SelectedRows(i)) & "%' OR"
                    Next
                End If
                For l As Integer = 0 To C1TrueDBGrid2.SelectedRows.Count - 1
                    For i As Integer = 0 To C1TrueDBGrid1.SelectedRows.Count - 1

                        Dim ct As String
                        If C1TrueDBGrid2.Columns("COUNTRYNAME").CellText(C1TrueDBGrid2.SelectedRows(l)) = "BELGIUM" Then
                            ct = "BEL"
                        Else
                            ct = "USA"
                        End If
                        ' Two countries and three chapters give six clauses of the form
                        ' [COUNTRY]='BEL' AND [SN] LIKE'xx%', joined by OR.
                        LinkFilter = LinkFilter & "[" & C1TrueDBGrid3.Columns("COUNTRY").Caption & "]='" & ct & "'" & " AND" & " [" & C1TrueDBGrid3.Columns("SN").Caption & "] LIKE'" & C1TrueDBGrid1.Columns("CHPT").CellText(C1TrueDBGrid1.SelectedRows(i)) & "%'" & " OR"

                    Next
                Next
            End If

            ' Drops the trailing " OR", so "[COUNTRY]='BEL' OR[COUNTRY]='USA' OR" ends at 'USA'.
            ' With nothing picked the filter stays empty.
            If LinkFilter.Length >= 3 Then
                LinkFilter = LinkFilter.Remove(LinkFilter.Length - 3, 3)
            End If
            Console.WriteLine(LinkFilter)

            Dim LinkView As DataView

            'LINKDATA GET DATA
            fsLinkdata = New IO.FileStream(Application.StartupPath & "\AOP5D.xml", FileMode.Open, FileAccess.Read)
            ' The data file is read again before each filter, so the view reflects the file as it
            ' is now; the Clear keeps old rows out.
            dtsetLinkdata.Clear()
            dtsetLinkdata.ReadXml(fsLinkdata)
            fsLinkdata.Close()

            'LINKDATA
            LinkView = New DataView(dtsetLinkdata.Tables(0))
            ' An empty RowFilter leaves every row visible.
            LinkView.RowFilter = LinkFilter
            C1TrueDBGrid3.DataSource = LinkView

        End If

        ' Checks the empty selections in the opposite order from the other branch but ends up with
        ' the same three kinds of filter.
        If RadioButton1.Checked = True Then
            Dim LinkFilter As String = ""

            If C1TrueDBGrid2.SelectedRows.Count = 0 Then

                For l As Integer = 0 To C1TrueDBGrid1.SelectedRows.Count - 1
                    LinkFilter = LinkFilter & "[" & C1TrueDBGrid3.Columns("SN").Caption & "] LIKE'" & C1TrueDBGrid1.Columns("CHPT").CellText(C1TrueDBGrid1.SelectedRows(l)) & "%' OR"
                Next
            ElseIf C1TrueDBGrid1.SelectedRows.Count = 0 Then

                For l As Integer = 0 To C1TrueDBGrid2.SelectedRows.Count - 1
                    Dim ct As String
                    If C1TrueDBGrid2.Columns("COUNTRYNAME").CellText(C1TrueDBGrid2.SelectedRows(l)) = "BELGIUM" Then
                        ct = "BEL"
                    Else
                        ct = "USA"
                    End If
                    LinkFilter = LinkFilter & "[" & C1TrueDBGrid3.Columns("COUNTRY").Caption & "]='" & ct & "' OR"
                Next
            Else
                ' The country code is worked out once for each country and reused for every
                ' chapter in the inner loop.
                For l As Integer = 0 To C1TrueDBGrid2.SelectedRows.Count - 1

                    Dim ct As String
                    If C1TrueDBGrid2.Columns("COUNTRYNAME").CellText(C1TrueDBGrid2.SelectedRows(l)) = "BELGIUM" Then
                        ct = "BEL"
                    Else
                        ct = "USA"
                    End If


                    For i As Integer = 0 To C1TrueDBGrid1.SelectedRows.Count - 1
                        LinkFilter = LinkFilter & "[" & C1TrueDBGrid3.Columns("COUNTRY").Caption & "]='" & ct & "'" & " AND" & " [" & C1TrueDBGrid3.Columns("SN").Caption & "] LIKE'" & C1TrueDBGrid1.Columns("CHPT").CellText(C1TrueDBGrid1.SelectedRows(i)) & "%'" & " OR"
                    Next
                Next
            End If
            If LinkFilter.Length >= 3 Then
                LinkFilter = LinkFilter.Remove(LinkFilter.Length - 3, 3)
            End If
            Console.WriteLine(LinkFilter)

            Dim LinkView As DataView

            'LINKDATA GET DATA
            fsLinkdata = New IO.FileStream(Application.StartupPath & "\AOP5D.xml", FileMode.Open, FileAccess.Read)
            dtsetLinkdata.Clear()
            dtsetLinkdata.ReadXml(fsLinkdata)
            fsLinkdata.Close()


            'LINKDATA
            LinkView = New DataView(dtsetLinkdata.Tables(0))
            LinkView.RowFilter = LinkFilter
            C1TrueDBGrid3.DataSource = LinkView
        End If


    End Sub

    ''' <summary>
    ''' Cancelling stops the grid from changing its own selection, so MouseDown below is the only
    ''' thing that changes SelectedRows.
    ''' </summary>
    Private Sub C1TrueDBGrid1_SelChange(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles C1TrueDBGrid1.SelChange
        e.Cancel = True
    End Sub

    Private Sub C1TrueDBGrid1_MouseDown(sender As Object, e As MouseEventArgs) Handles C1TrueDBGrid1.MouseDown
        ' RowContaining gives -1 when the click is not over a data row, for example below the last
        ' row, and then nothing changes.
        Dim hitInfo As Integer = C1TrueDBGrid1.RowContaining(e.Y)

        If hitInfo <> -1 Then
            ' IndexOf finds the row's bookmark in SelectedRows: -1 means not yet picked, so the
            ' row is added; otherwise it is removed. Plain clicks therefore toggle rows on and off
            ' and can pick several at once.
            Dim index As Integer = C1TrueDBGrid1.SelectedRows.IndexOf(C1TrueDBGrid1.RowBookmark(hitInfo))
            If index <> -1 Then

                C1TrueDBGrid1.SelectedRows.RemoveAt(index)
            Else
                C1TrueDBGrid1.SelectedRows.Add(C1TrueDBGrid1.RowBookmark(hitInfo))
            End If
        End If ' End of hitTest conditional.
    End Sub

    ''' <summary>
    ''' Uses the same toggle on the country grid, so several countries can be picked with plain
    ''' clicks.
    ''' </summary>
    Private Sub C1TrueDBGrid2_MouseDown(sender As Object, e As MouseEventArgs) Handles C1TrueDBGrid2.MouseDown
        Dim hitInfo As Integer = C1TrueDBGrid2.RowContaining(e.Y)

        If hitInfo <> -1 Then
            Dim index As Integer = C1TrueDBGrid2.SelectedRows.IndexOf(C1TrueDBGrid2.RowBookmark(hitInfo))
            If index <> -1 Then

                C1TrueDBGrid2.SelectedRows.RemoveAt(index)
            Else
                C1TrueDBGrid2.SelectedRows.Add(C1TrueDBGrid2.RowBookmark(hitInfo))
            End If
        End If ' End of hitTest conditional.
    End Sub

    ''' <summary>
    ''' Cancelled for the same reason as in the chapter grid.
    ''' </summary>
    Private Sub C1TrueDBGrid2_SelChange(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles C1TrueDBGrid2.SelChange
        e.Cancel = True
    End Sub

End Class
