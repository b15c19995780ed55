' Stand-in for the ComponentOne True DBGrid control (C1.Win.C1TrueDBGrid), which no package
' registry serves. It holds only the members that Form1 uses, on top of the Windows Forms
' DataGridView, which shows the rows and columns.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class C1TrueDBGrid
    Inherits DataGridView

    ' Settings that the designer assigns; they are kept but change nothing here.
    Public Property GroupByCaption As String
    Public Property PropBag As String
    Public Property UseCompatibleTextRendering As Boolean
    Public ReadOnly Property PreviewInfo As New PreviewInfo
    Public ReadOnly Property PrintInfo As New PrintInfo

    ' The picked rows, by their index in the data source. Exactly these rows are shown highlighted.
    Public Shadows ReadOnly Property SelectedRows As New List(Of Integer)
    Public ReadOnly Property Splits As Split()

    ' Raised when a click on a row would change the grid's own selection.
    Public Event SelChange(sender As Object, e As CancelEventArgs)
    Private ownSelection As Boolean

    Public Sub New()
        Splits = {New Split(MyBase.Columns)}
        AllowUserToAddRows = False
        SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    ' The title, shown in the grid's top left corner.
    Public Property Caption As String
        Get
            Return CStr(TopLeftHeaderCell.Value)
        End Get
        Set(value As String)
            TopLeftHeaderCell.Value = value
            RowHeadersWidth = TextRenderer.MeasureText(value, Font).Width + 8
        End Set
    End Property

    Public Shadows ReadOnly Property Columns(name As String) As GridColumn
        Get
            Return New GridColumn(MyBase.Columns(name))
        End Get
    End Property

    ' The display row at client y, counted from the first row shown, or -1 where there is none.
    Public Function RowContaining(y As Integer) As Integer
        Dim row As Integer = HitTest(RowHeadersWidth \ 2, y).RowIndex
        Return If(row = -1, -1, row - FirstDisplayedScrollingRowIndex)
    End Function

    ' The data source's row index of a display row.
    Public Function RowBookmark(row As Integer) As Integer
        Return row + FirstDisplayedScrollingRowIndex
    End Function

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        Dim change As New CancelEventArgs()
        If RowContaining(e.Y) <> -1 Then RaiseEvent SelChange(Me, change)
        ownSelection = Not change.Cancel
        MyBase.OnMouseDown(e)
        ownSelection = True
        If change.Cancel Then
            ClearSelection()
            For Each row As Integer In SelectedRows
                Rows(row).Selected = True
            Next
        Else
            SelectedRows.Clear()
            For Each row As DataGridViewRow In MyBase.SelectedRows
                SelectedRows.Add(row.Index)
            Next
        End If
        ownSelection = False
    End Sub

    ' The grid's own selection changes only on a click whose SelChange is not cancelled, and
    ' when the rows of SelectedRows are shown.
    Protected Overrides Sub SetSelectedRowCore(rowIndex As Integer, selected As Boolean)
        If ownSelection Then MyBase.SetSelectedRowCore(rowIndex, selected)
    End Sub

    ' Rows of a new data source are other rows, so none of them is picked.
    Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
        SelectedRows.Clear()
        MyBase.OnDataSourceChanged(e)
    End Sub

    ' Mono's grid fails in Dispose while rows are selected, so the selection goes first.
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            ownSelection = True
            ClearSelection()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class

Public Class GridColumn
    Private ReadOnly column As DataGridViewColumn

    Friend Sub New(column As DataGridViewColumn)
        Me.column = column
    End Sub

    ' The header text, which is the bound column's name.
    Public ReadOnly Property Caption As String
        Get
            Return column.HeaderText
        End Get
    End Property

    Public Function CellText(row As Integer) As String
        Return CStr(column.DataGridView.Rows(row).Cells(column.Index).FormattedValue)
    End Function
End Class

Public Class Split
    Friend Sub New(columns As DataGridViewColumnCollection)
        DisplayColumns = columns
    End Sub

    ' The columns by position or name; a column whose Visible is False is hidden.
    Public ReadOnly Property DisplayColumns As DataGridViewColumnCollection
End Class

Public Class CancelEventArgs
    Inherits System.ComponentModel.CancelEventArgs
End Class

Public Class PreviewInfo
    Public Property Location As Point
    Public Property Size As Size
    Public Property ZoomFactor As Double
End Class

Public Class PrintInfo
    Public Enum MeasurementDeviceEnum
        Printer
    End Enum

    Public Property MeasurementDevice As MeasurementDeviceEnum
    Public Property MeasurementPrinterName As String
    Public Property PageSettings As PageSettings
End Class
