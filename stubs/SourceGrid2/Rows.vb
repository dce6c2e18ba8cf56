' Stand-in for the SourceGrid2 grid library, written from the callers in src/VOBJTool/frmInfo*.vb:
' the rows and columns of a grid and its selection.
Namespace SourceGrid2

    ''' <summary>One grid row: its cells and which of them are selected. Index follows inserts and removals.</summary>
    Public Class RowInfo
        Friend ReadOnly m_Grid As Grid
        Friend m_Index As Integer
        Friend Cells() As Cells.Cell
        Friend Sel() As Boolean
        Friend SelCount As Integer

        Friend Sub New(ByVal g As Grid, ByVal cols As Integer)
            m_Grid = g
            ReDim Cells(cols - 1)
            ReDim Sel(cols - 1)
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return m_Index
            End Get
        End Property

        ''' <summary>True when a cell of the row is selected; setting it selects or unselects the whole row.</summary>
        Public Property [Select] As Boolean
            Get
                Return SelCount > 0
            End Get
            Set(ByVal value As Boolean)
                For c As Integer = 0 To Sel.Length - 1
                    SetSelected(c, value)
                Next
                m_Grid.Repaint()
            End Set
        End Property

        Friend Sub SetSelected(ByVal col As Integer, ByVal value As Boolean)
            If Sel(col) = value Then Return
            Sel(col) = value
            SelCount += If(value, 1, -1)
        End Sub

        Friend Sub Resize(ByVal cols As Integer)
            ReDim Preserve Cells(cols - 1)
            ReDim Preserve Sel(cols - 1)
            SelCount = 0
            For Each b As Boolean In Sel
                If b Then SelCount += 1
            Next
        End Sub
    End Class

    Public Class RowInfoCollection
        Private ReadOnly m_Grid As Grid
        Friend ReadOnly List As New List(Of RowInfo)

        Friend Sub New(ByVal g As Grid)
            m_Grid = g
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As RowInfo
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>Inserts one empty row at index; the rows from there on move down.</summary>
        Public Sub Insert(ByVal index As Integer)
            m_Grid.EndEdit(True)
            List.Insert(index, New RowInfo(m_Grid, m_Grid.ColumnsCount))
            Renumber(index)
            m_Grid.RowsChanged()
        End Sub

        ''' <summary>Removes count rows from start; their cells leave the grid and the selection.</summary>
        Public Sub RemoveRange(ByVal start As Integer, ByVal count As Integer)
            m_Grid.EndEdit(False)
            For i As Integer = start To start + count - 1
                For Each c As Cells.Cell In List(i).Cells
                    If c IsNot Nothing Then c.m_Grid = Nothing : c.m_Row = Nothing
                Next
            Next
            List.RemoveRange(start, count)
            Renumber(start)
            m_Grid.RowsChanged()
        End Sub

        Private Sub Renumber(ByVal from As Integer)
            For i As Integer = from To List.Count - 1
                List(i).m_Index = i
            Next
        End Sub
    End Class

    Public Class ColumnInfo
        Private ReadOnly m_Grid As Grid
        Private m_Width As Integer = 50
        Public AutoSizeMode As AutoSizeMode = AutoSizeMode.EnableAutoSize

        Friend Sub New(ByVal g As Grid)
            m_Grid = g
        End Sub

        Public Property Width As Integer
            Get
                Return m_Width
            End Get
            Set(ByVal value As Integer)
                m_Width = value
                m_Grid.RowsChanged()
            End Set
        End Property
    End Class

    Public Class ColumnInfoCollection
        Friend ReadOnly List As New List(Of ColumnInfo)

        Default Public ReadOnly Property Item(ByVal index As Integer) As ColumnInfo
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The selected cells of a grid. In Row mode a click selects whole rows. SelectedRows lists, top down, every row
    ''' with at least one selected cell.
    ''' </summary>
    Public Class Selection
        Private ReadOnly m_Grid As Grid
        Public SelectionMode As GridSelectionMode = GridSelectionMode.Cell

        Friend Sub New(ByVal g As Grid)
            m_Grid = g
        End Sub

        Public ReadOnly Property SelectedRows As RowInfo()
            Get
                Dim l As New List(Of RowInfo)
                For Each r As RowInfo In m_Grid.Rows.List
                    If r.SelCount > 0 Then l.Add(r)
                Next
                Return l.ToArray()
            End Get
        End Property

        Friend Sub Clear()
            For Each r As RowInfo In m_Grid.Rows.List
                If r.SelCount > 0 Then
                    For c As Integer = 0 To r.Sel.Length - 1
                        r.Sel(c) = False
                    Next
                    r.SelCount = 0
                End If
            Next
            m_Grid.Repaint()
        End Sub

        ''' <summary>Selects (or unselects) the cell, or its whole row in Row mode.</summary>
        Friend Sub SetCell(ByVal row As RowInfo, ByVal col As Integer, ByVal value As Boolean)
            If SelectionMode = GridSelectionMode.Row Then
                row.Select = value
            Else
                row.SetSelected(col, value)
                m_Grid.Repaint()
            End If
        End Sub

        ''' <summary>Selects the rectangle between two cells (whole rows in Row mode).</summary>
        Friend Sub SetRange(ByVal a As Position, ByVal b As Position)
            For r As Integer = Math.Min(a.Row, b.Row) To Math.Max(a.Row, b.Row)
                If r < m_Grid.FixedRows Then Continue For
                For c As Integer = Math.Min(a.Column, b.Column) To Math.Max(a.Column, b.Column)
                    SetCell(m_Grid.Rows(r), c, True)
                Next
            Next
        End Sub
    End Class

End Namespace
