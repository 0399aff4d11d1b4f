' Stand-in for the FarPoint Spread control: only the members that frmListTimes calls. It keeps
' its sheet's cells and shows them in a read-only grid; the real control is not served here.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace FarPoint.Win.Spread

    Public Enum ScrollBarPolicy
        AsNeeded
    End Enum

    Public Enum TabStripPolicy
        AsNeeded
    End Enum

    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly Grid As New DataGridView()
        Public ReadOnly Property Sheets As New SheetViewCollection(Me)
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property TabStripPolicy As TabStripPolicy
        Public Property TabStripRatio As Double

        Public Sub New()
            Grid.Dock = DockStyle.Fill
            Grid.ReadOnly = True
            Grid.VirtualMode = True
            Grid.AllowUserToAddRows = False
            Grid.RowHeadersVisible = False
            AddHandler Grid.CellValueNeeded, AddressOf GridCellValueNeeded
            Controls.Add(Grid)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ShowSheet()
        End Sub

        ' Lays the grid out from the first sheet: one column a header cell, one row a sheet row.
        Friend Sub ShowSheet()
            If Sheets.Count = 0 Then Exit Sub
            Dim Sheet As SheetView = Sheets(0)
            If Grid.ColumnCount <> Sheet.ColumnCount Then Grid.ColumnCount = Sheet.ColumnCount
            For col As Integer = 0 To Sheet.ColumnCount - 1
                Grid.Columns(col).HeaderText = Sheet.ColumnHeader.Cells(0, col).Text
                Grid.Columns(col).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            Grid.RowCount = Sheet.RowCount
            Grid.Invalidate()
        End Sub

        Private Sub GridCellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            e.Value = Sheets(0).Cells(e.RowIndex, e.ColumnIndex).Text
        End Sub
    End Class

    Public Class SheetViewCollection
        Inherits System.Collections.ObjectModel.Collection(Of SheetView)

        Private ReadOnly Owner As FpSpread

        Friend Sub New(ByVal Owner As FpSpread)
            Me.Owner = Owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As SheetView)
            MyBase.InsertItem(index, item)
            item.Owner = Owner
        End Sub
    End Class

End Namespace
