' Stand-in for ComponentOne's C1FlexGrid: only the members GedRetourWeb calls, handed on to a
' DataGridView. Row 0 is the header row, as in the real grid, so Rows.Count = 1 empties it.
Namespace C1.Win.C1FlexGrid

    Public Class C1FlexGrid
        Inherits DataGridView

        Public Sub New()
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            RowHeadersVisible = False
            Rows = New RowCollection(Me)
        End Sub

        ' Columns as Caption|Type|Editable, separated by ";"
        Public WriteOnly Property ColumnInfo() As String
            Set(ByVal value As String)
                Columns.Clear()
                For Each info As String In value.Split(";"c)
                    Dim parts As String() = info.Split("|"c)
                    Dim column As DataGridViewColumn = If(parts(1) = "Boolean", New DataGridViewCheckBoxColumn, New DataGridViewTextBoxColumn)
                    column.HeaderText = parts(0)
                    column.ValueType = Type.GetType("System." & parts(1))
                    column.ReadOnly = Not Boolean.Parse(parts(2))
                    Columns.Add(column)
                Next
            End Set
        End Property

        Public Shadows ReadOnly Property Rows() As RowCollection

        Default Public Shadows Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return If(row = 0, Columns(col).HeaderText, MyBase.Rows(row - 1).Cells(col).Value)
            End Get
            Set(ByVal value As Object)
                MyBase.Rows(row - 1).Cells(col).Value = value
            End Set
        End Property

        Public Sub AutoSizeCols()
            AutoResizeColumns()
        End Sub

        ' A ticked box counts at once, as in the real grid
        Protected Overrides Sub OnCurrentCellDirtyStateChanged(ByVal e As EventArgs)
            MyBase.OnCurrentCellDirtyStateChanged(e)
            If TypeOf CurrentCell Is DataGridViewCheckBoxCell Then CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub
    End Class

    Public Class RowCollection

        Private ReadOnly _grid As DataGridView

        Friend Sub New(ByVal grid As DataGridView)
            _grid = grid
        End Sub

        ' Number of rows, header row included
        Public Property Count() As Integer
            Get
                Return _grid.Rows.Count + 1
            End Get
            Set(ByVal value As Integer)
                _grid.Rows.Clear()
                For row As Integer = 2 To value
                    Add()
                Next
            End Set
        End Property

        ' Kept only: Mono's DataGridView draws no text in rows as low as the designer's, so its
        ' rows keep their own height
        Public Property DefaultSize() As Integer

        Public Function Add() As Row
            Return New Row(_grid.Rows(_grid.Rows.Add()))
        End Function
    End Class

    Public Class Row

        Private ReadOnly _row As DataGridViewRow

        Friend Sub New(ByVal row As DataGridViewRow)
            _row = row
        End Sub

        Default Public Property Item(ByVal col As Integer) As Object
            Get
                Return _row.Cells(col).Value
            End Get
            Set(ByVal value As Object)
                _row.Cells(col).Value = value
            End Set
        End Property
    End Class
End Namespace
