' Stand-in for the SourceGrid2 grid library, written from the callers in src/VOBJTool/frmInfo*.vb:
' the grid control. It draws its cells itself (header rows stay on top while the rest scroll), keeps the
' focused and selected cells, edits a cell in place through the cell's data model and raises the events
' the form handles.
Imports System.ComponentModel
Imports SourceGrid2.Cells

Namespace SourceGrid2

    Public Class Grid
        Inherits Panel

        Private ReadOnly m_Rows As RowInfoCollection
        Private ReadOnly m_Cols As New ColumnInfoCollection
        Private ReadOnly m_Selection As Selection
        Private ReadOnly m_VS As New VScrollBar
        Private ReadOnly m_HS As New HScrollBar
        Private ReadOnly m_Tip As New ToolTip
        Private ReadOnly m_Editor As Editors.CellEditor
        Private m_FixedRows As Integer
        Private m_FirstRow As Integer          ' first scrolled row shown below the fixed rows
        Private m_ScrollX As Integer
        Private m_Widths() As Integer          ' column widths as drawn (stretched to the client width)
        Private m_LayoutDirty As Boolean = True
        Private m_Suspend As Integer
        Private m_FocusRow As RowInfo
        Private m_FocusCol As Integer
        Private m_Anchor As Position
        Private m_TipText As String

        Public AutoSizeMinHeight As Integer = 10
        Public AutoSizeMinWidth As Integer = 10
        Public AutoStretchColumnsToFitWidth As Boolean
        ''' <summary>
        ''' This stub stores the flag but never reads it, so rows are never stretched to fill the
        ''' client height the way the library's setting does; only AutoStretchColumnsToFitWidth
        ''' takes effect here.
        ''' </summary>
        Public AutoStretchRowsToFitHeight As Boolean
        Public ContextMenuStyle As ContextMenuStyle
        Public CustomSort As Boolean
        Public FocusStyle As FocusStyle
        Public GridToolTipActive As Boolean = True
        Public SpecialKeys As GridSpecialKeys

        ''' <summary>Raised before the focused cell changes, for the cell losing focus; Cancel keeps it.</summary>
        Public Event CellLostFocus As PositionCancelEventHandler
        ''' <summary>Raised before the focused cell changes, for the cell getting focus; Cancel keeps the old one.</summary>
        Public Event CellGotFocus As PositionCancelEventHandler
        ''' <summary>Raised when an editor reads a cell's value to start editing it.</summary>
        Public Event GettingCell As PositionEventHandler
        ''' <summary>Raised after an edit has stored a new value in a cell.</summary>
        Public Event SettingCell As PositionEventHandler

        Public Sub New()
            m_Rows = New RowInfoCollection(Me)
            m_Selection = New Selection(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor, True)
            TabStop = True
            m_VS.Visible = False
            m_HS.Visible = False
            Controls.Add(m_VS)
            Controls.Add(m_HS)
            AddHandler m_VS.ValueChanged, AddressOf Scrolled
            AddHandler m_HS.ValueChanged, AddressOf Scrolled
            m_Editor = New Editors.CellEditor(Me)
        End Sub

#Region "Rows, columns and cells"

        Public ReadOnly Property Rows As RowInfoCollection
            Get
                Return m_Rows
            End Get
        End Property

        Public ReadOnly Property Columns As ColumnInfoCollection
            Get
                Return m_Cols
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return m_Selection
            End Get
        End Property

        ''' <summary>All rows, the fixed header rows included.</summary>
        Public ReadOnly Property RowsCount As Integer
            Get
                Return m_Rows.Count
            End Get
        End Property

        Public Property ColumnsCount As Integer
            Get
                Return m_Cols.Count
            End Get
            Set(ByVal value As Integer)
                EndEdit(False)
                Do While m_Cols.Count < value
                    m_Cols.List.Add(New ColumnInfo(Me))
                Loop
                If m_Cols.Count > value Then m_Cols.List.RemoveRange(value, m_Cols.Count - value)
                For Each r As RowInfo In m_Rows.List
                    r.Resize(value)
                Next
                RowsChanged()
            End Set
        End Property

        ''' <summary>Rows at the top that stay in view while the others scroll, and that cannot be selected.</summary>
        Public Property FixedRows As Integer
            Get
                Return m_FixedRows
            End Get
            Set(ByVal value As Integer)
                m_FixedRows = value
                RowsChanged()
            End Set
        End Property

        ''' <summary>The cell object at row, col. Setting places the cell itself in the grid.</summary>
        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As ICell
            Get
                Return m_Rows(row).Cells(col)
            End Get
            Set(ByVal value As ICell)
                Dim r As RowInfo = m_Rows(row)
                Dim old As Cells.Cell = r.Cells(col)
                If old IsNot Nothing Then old.m_Grid = Nothing : old.m_Row = Nothing
                Dim c As Cells.Cell = DirectCast(value, Cells.Cell)
                If c IsNot Nothing Then
                    c.m_Grid = Me
                    c.m_Row = r
                    c.m_Col = col
                End If
                r.Cells(col) = c
                Repaint()
            End Set
        End Property

        Public Function GetCell(ByVal row As Integer, ByVal col As Integer) As ICell
            Return Item(row, col)
        End Function

        ''' <summary>Sizes every auto-size column to its widest text.</summary>
        Public Sub AutoSizeAll()
            Using g As Graphics = CreateGraphics()
                For c As Integer = 0 To m_Cols.Count - 1
                    If m_Cols(c).AutoSizeMode <> SourceGrid2.AutoSizeMode.EnableAutoSize Then Continue For
                    Dim w As Integer = AutoSizeMinWidth
                    For Each r As RowInfo In m_Rows.List
                        Dim cell As Cells.Cell = r.Cells(c)
                        If cell Is Nothing Then Continue For
                        Dim f As Font = If(cell.Font, Font)
                        w = Math.Max(w, TextRenderer.MeasureText(g, cell.DisplayText(), f).Width + 8)
                    Next
                    m_Cols(c).Width = w
                Next
            End Using
        End Sub

        Public Sub SuspendLayoutGrid()
            m_Suspend += 1
        End Sub

        Public Sub ResumeLayoutGrid()
            If m_Suspend > 0 Then m_Suspend -= 1
            If m_Suspend = 0 Then RowsChanged()
        End Sub

        Friend Sub RowsChanged()
            m_LayoutDirty = True
            If m_FocusRow IsNot Nothing AndAlso (m_FocusRow.m_Index >= m_Rows.Count OrElse m_Rows(m_FocusRow.m_Index) IsNot m_FocusRow) Then m_FocusRow = Nothing
            Repaint()
        End Sub

        Friend Sub Repaint()
            If m_Suspend = 0 Then MyBase.Invalidate()
        End Sub

#End Region

#Region "Layout"

        ''' <summary>
        ''' In this stub every row, header rows included, gets this one height, taken from the font
        ''' and AutoSizeMinHeight, unlike the library, where each RowInfo carries its own Height.
        ''' </summary>
        Private ReadOnly Property RowHeight As Integer
            Get
                Return Math.Max(AutoSizeMinHeight, Font.Height + 4)
            End Get
        End Property

        ''' <summary>Area for the cells: the client area less the scroll bars that are shown.</summary>
        Private ReadOnly Property CellArea As Rectangle
            Get
                Dim r As Rectangle = ClientRectangle
                If m_VS.Visible Then r.Width -= m_VS.Width
                If m_HS.Visible Then r.Height -= m_HS.Height
                Return r
            End Get
        End Property

        ''' <summary>Rows that fit under the fixed rows.</summary>
        Private Function PageRows() As Integer
            Return Math.Max(1, (CellArea.Height - m_FixedRows * RowHeight) \ RowHeight)
        End Function

        ''' <summary>Works out drawn column widths and the scroll bars, once after any change.</summary>
        Private Sub EnsureLayout()
            If Not m_LayoutDirty Then Return
            m_LayoutDirty = False
            Dim total As Integer = 0
            For Each c As ColumnInfo In m_Cols.List
                total += c.Width
            Next
            Dim client As Rectangle = ClientRectangle
            Dim scrollRows As Integer = m_Rows.Count - m_FixedRows
            Dim needV As Boolean = m_FixedRows * RowHeight + scrollRows * RowHeight > client.Height
            Dim needH As Boolean = total > client.Width - If(needV, m_VS.Width, 0)
            If needH AndAlso Not needV Then needV = (m_FixedRows + scrollRows) * RowHeight > client.Height - m_HS.Height
            m_VS.Visible = needV
            m_HS.Visible = needH
            Dim area As Rectangle = CellArea
            ReDim m_Widths(m_Cols.Count - 1)
            ' the extra width goes to the auto-size columns (to all when there are none)
            Dim extra As Integer = If(AutoStretchColumnsToFitWidth AndAlso total < area.Width, area.Width - total, 0)
            Dim autoCols As Integer = 0
            For Each c As ColumnInfo In m_Cols.List
                If c.AutoSizeMode = SourceGrid2.AutoSizeMode.EnableAutoSize Then autoCols += 1
            Next
            Dim k As Integer = 0
            For i As Integer = 0 To m_Cols.Count - 1
                m_Widths(i) = m_Cols(i).Width
                If autoCols = 0 OrElse m_Cols(i).AutoSizeMode = SourceGrid2.AutoSizeMode.EnableAutoSize Then
                    m_Widths(i) += extra \ Math.Max(1, If(autoCols = 0, m_Cols.Count, autoCols)) + If(k < extra Mod Math.Max(1, If(autoCols = 0, m_Cols.Count, autoCols)), 1, 0)
                    k += 1
                End If
            Next
            m_VS.SetBounds(client.Right - m_VS.Width, client.Top, m_VS.Width, area.Height)
            m_HS.SetBounds(client.Left, client.Bottom - m_HS.Height, area.Width, m_HS.Height)
            Dim page As Integer = PageRows()
            m_VS.Minimum = 0
            m_VS.LargeChange = page
            m_VS.SmallChange = 1
            m_VS.Maximum = Math.Max(0, scrollRows - 1)
            m_HS.Minimum = 0
            m_HS.LargeChange = Math.Max(1, area.Width)
            m_HS.SmallChange = 20
            m_HS.Maximum = Math.Max(0, total - 1)
            SetScroll(m_FirstRow, m_ScrollX)
        End Sub

        ''' <summary>Sets the first scrolled row and the horizontal offset, kept within range.</summary>
        Private Sub SetScroll(ByVal firstRow As Integer, ByVal scrollX As Integer)
            Dim maxFirst As Integer = Math.Max(m_FixedRows, m_Rows.Count - PageRows())
            m_FirstRow = Math.Max(m_FixedRows, Math.Min(firstRow, maxFirst))
            Dim total As Integer = 0
            For Each w As Integer In m_Widths
                total += w
            Next
            m_ScrollX = Math.Max(0, Math.Min(scrollX, total - CellArea.Width))
            If Not m_HS.Visible Then m_ScrollX = 0
            RemoveHandler m_VS.ValueChanged, AddressOf Scrolled
            RemoveHandler m_HS.ValueChanged, AddressOf Scrolled
            m_VS.Value = Math.Min(m_VS.Maximum, m_FirstRow - m_FixedRows)
            m_HS.Value = Math.Min(m_HS.Maximum, m_ScrollX)
            AddHandler m_VS.ValueChanged, AddressOf Scrolled
            AddHandler m_HS.ValueChanged, AddressOf Scrolled
            MyBase.Invalidate()
        End Sub

        Private Sub Scrolled(ByVal sender As Object, ByVal e As EventArgs)
            EndEdit(True)
            SetScroll(m_VS.Value + m_FixedRows, m_HS.Value)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            m_LayoutDirty = True
            EndEdit(True)
            MyBase.OnResize(e)
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            m_LayoutDirty = True
            MyBase.OnFontChanged(e)
        End Sub

        ''' <summary>Where a cell is drawn, or an empty rectangle when it is scrolled out of view.</summary>
        Friend Function CellRect(ByVal p As Position) As Rectangle
            EnsureLayout()
            Dim area As Rectangle = CellArea
            Dim y As Integer
            If p.Row < m_FixedRows Then
                y = area.Top + p.Row * RowHeight
            ElseIf p.Row >= m_FirstRow Then
                y = area.Top + (m_FixedRows + p.Row - m_FirstRow) * RowHeight
                If y >= area.Bottom Then Return Rectangle.Empty
            Else
                Return Rectangle.Empty
            End If
            Dim x As Integer = area.Left - m_ScrollX
            For c As Integer = 0 To p.Column - 1
                x += m_Widths(c)
            Next
            Return New Rectangle(x, y, m_Widths(p.Column), RowHeight)
        End Function

        ''' <summary>The cell under a point of the client area; Row is -1 when there is none.</summary>
        Private Function HitTest(ByVal pt As Point) As Position
            EnsureLayout()
            Dim area As Rectangle = CellArea
            If Not area.Contains(pt) Then Return New Position(-1, -1)
            Dim line As Integer = (pt.Y - area.Top) \ RowHeight
            Dim row As Integer = If(line < m_FixedRows, line, m_FirstRow + line - m_FixedRows)
            Dim x As Integer = area.Left - m_ScrollX
            For c As Integer = 0 To m_Cols.Count - 1
                If pt.X >= x AndAlso pt.X < x + m_Widths(c) AndAlso row < m_Rows.Count Then Return New Position(row, c)
                x += m_Widths(c)
            Next
            Return New Position(-1, -1)
        End Function

        ''' <summary>Scrolls so that the cell is in view.</summary>
        Private Sub EnsureVisible(ByVal p As Position)
            EnsureLayout()
            Dim first As Integer = m_FirstRow
            If p.Row >= m_FixedRows Then
                If p.Row < first Then first = p.Row
                If p.Row >= first + PageRows() Then first = p.Row - PageRows() + 1
            End If
            Dim x As Integer = 0
            For c As Integer = 0 To p.Column - 1
                x += m_Widths(c)
            Next
            Dim sx As Integer = m_ScrollX
            If x < sx Then sx = x
            If x + m_Widths(p.Column) > sx + CellArea.Width Then sx = x + m_Widths(p.Column) - CellArea.Width
            SetScroll(first, sx)
        End Sub

#End Region

#Region "Painting"

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            EnsureLayout()
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = CellArea
            g.Clear(If(BackColor.A = 0, Color.White, BackColor))
            Dim fp As Position = FocusPosition
            Dim rows As New List(Of Integer)
            For r As Integer = 0 To Math.Min(m_FixedRows, m_Rows.Count) - 1
                rows.Add(r)
            Next
            For r As Integer = m_FirstRow To Math.Min(m_Rows.Count - 1, m_FirstRow + PageRows())
                rows.Add(r)
            Next
            g.SetClip(area)
            For Each r As Integer In rows
                Dim ri As RowInfo = m_Rows(r)
                For c As Integer = 0 To m_Cols.Count - 1
                    Dim rc As Rectangle = CellRect(New Position(r, c))
                    If rc.IsEmpty OrElse rc.Right < area.Left OrElse rc.Left > area.Right Then Continue For
                    Views.CellView.Paint(g, ri.Cells(c), rc, ri.Sel(c), r = fp.Row AndAlso c = fp.Column, Font)
                Next
            Next
            g.ResetClip()
            MyBase.OnPaint(e)
        End Sub

#End Region

#Region "Focus and selection"

        ''' <summary>The focused cell, or row -1.</summary>
        Friend ReadOnly Property FocusPosition As Position
            Get
                If m_FocusRow Is Nothing Then Return New Position(-1, -1)
                Return New Position(m_FocusRow.m_Index, m_FocusCol)
            End Get
        End Property

        ''' <summary>
        ''' Moves the focus to p, raising CellLostFocus and CellGotFocus (either may cancel). With selectIt the
        ''' selection becomes just that cell (its row in Row mode). Returns False when the move was cancelled.
        ''' </summary>
        Friend Function FocusCell(ByVal p As Position, ByVal selectIt As Boolean) As Boolean
            If p.Row < m_FixedRows OrElse p.Row >= m_Rows.Count OrElse p.Column < 0 OrElse p.Column >= m_Cols.Count Then Return False
            Dim old As Position = FocusPosition
            If old.Row <> p.Row OrElse old.Column <> p.Column Then
                EndEdit(True)
                If old.Row >= 0 Then
                    Dim el As New PositionCancelEventArgs(old, Me)
                    RaiseEvent CellLostFocus(Me, el)
                    If el.Cancel Then Return False
                End If
                Dim eg As New PositionCancelEventArgs(p, Me)
                RaiseEvent CellGotFocus(Me, eg)
                If eg.Cancel Then Return False
                m_FocusRow = m_Rows(p.Row)
                m_FocusCol = p.Column
            End If
            If selectIt Then
                m_Selection.Clear()
                m_Selection.SetCell(m_FocusRow, p.Column, True)
                m_Anchor = p
            End If
            EnsureVisible(p)
            If Not Focused AndAlso Not m_Editor.Active Then Focus()
            Repaint()
            Return True
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            EndEdit(True)
            Focus()
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim p As Position = HitTest(e.Location)
            If p.Row < m_FixedRows Then Return
            Dim wasFocused As Boolean = (p.Row = FocusPosition.Row AndAlso p.Column = FocusPosition.Column)
            If (ModifierKeys And Keys.Control) <> 0 Then
                If Not FocusCell(p, False) Then Return
                m_Selection.SetCell(m_Rows(p.Row), p.Column, Not m_Rows(p.Row).Sel(p.Column))
                m_Anchor = p
            ElseIf (ModifierKeys And Keys.Shift) <> 0 AndAlso m_Anchor.Row >= m_FixedRows AndAlso m_Anchor.Row < m_Rows.Count Then
                If Not FocusCell(p, False) Then Return
                m_Selection.Clear()
                m_Selection.SetRange(m_Anchor, p)
            Else
                If Not FocusCell(p, True) Then Return
                If wasFocused Then BeginEdit(p, Nothing)
            End If
            Dim cell As Cells.Cell = m_Rows(p.Row).Cells(p.Column)
            If cell IsNot Nothing Then cell.OnClick(New PositionEventArgs(p, Me))
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim p As Position = HitTest(e.Location)
            If e.Button = MouseButtons.Left AndAlso p.Row >= m_FixedRows AndAlso m_Anchor.Row >= m_FixedRows AndAlso
               m_Anchor.Row < m_Rows.Count AndAlso (p.Row <> FocusPosition.Row OrElse p.Column <> FocusPosition.Column) Then
                ' dragging extends the selection from where the button went down
                If FocusCell(p, False) Then
                    m_Selection.Clear()
                    m_Selection.SetRange(m_Anchor, p)
                End If
            End If
            Dim tip As String = Nothing
            If GridToolTipActive AndAlso p.Row >= 0 AndAlso m_Rows(p.Row).Cells(p.Column) IsNot Nothing Then tip = m_Rows(p.Row).Cells(p.Column).ToolTipText
            If tip <> m_TipText Then
                m_TipText = tip
                m_Tip.SetToolTip(Me, tip)
            End If
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            Dim p As Position = FocusPosition
            If p.Row >= 0 Then BeginEdit(p, Nothing)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            EndEdit(True)
            EnsureLayout()
            SetScroll(m_FirstRow - Math.Sign(e.Delta) * 3, m_ScrollX)
        End Sub

#End Region

#Region "Keys"

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Tab, Keys.Enter, Keys.Escape, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim p As Position = FocusPosition
            If e.Control AndAlso e.KeyCode = Keys.C AndAlso (SpecialKeys And GridSpecialKeys.Ctrl_C) <> 0 Then
                CopySelection()
                e.Handled = True
                Return
            End If
            If p.Row < 0 Then
                If m_Rows.Count > m_FixedRows AndAlso m_Cols.Count > 0 Then FocusCell(New Position(m_FixedRows, 0), True)
                Return
            End If
            Select Case e.KeyCode
                Case Keys.Enter, Keys.F2
                    If e.KeyCode = Keys.F2 OrElse (SpecialKeys And GridSpecialKeys.Enter) <> 0 Then BeginEdit(p, Nothing)
                Case Keys.Tab
                    If (SpecialKeys And GridSpecialKeys.Tab) <> 0 Then MoveFocus(p, If(e.Shift, -1, 1))
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right
                    If (SpecialKeys And GridSpecialKeys.Arrows) <> 0 Then MoveFocus(p, e.KeyCode)
                Case Keys.PageUp, Keys.PageDown
                    If (SpecialKeys And GridSpecialKeys.PageDownUp) <> 0 Then
                        Dim r As Integer = p.Row + If(e.KeyCode = Keys.PageDown, 1, -1) * PageRows()
                        FocusCell(New Position(Math.Max(m_FixedRows, Math.Min(m_Rows.Count - 1, r)), p.Column), True)
                    End If
                Case Else
                    Return
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            Dim p As Position = FocusPosition
            If Not e.Handled AndAlso p.Row >= 0 AndAlso Not Char.IsControl(e.KeyChar) Then
                BeginEdit(p, e.KeyChar.ToString())
                e.Handled = True
            End If
        End Sub

        ''' <summary>Moves the focus by Tab (step +1/-1 along the rows) or by an arrow key.</summary>
        Friend Sub MoveFocus(ByVal p As Position, ByVal how As Integer)
            Dim r As Integer = p.Row, c As Integer = p.Column
            Select Case how
                Case Keys.Up : r -= 1
                Case Keys.Down : r += 1
                Case Keys.Left : c -= 1
                Case Keys.Right : c += 1
                Case 1, -1
                    c += how
                    If c >= m_Cols.Count Then c = 0 : r += 1
                    If c < 0 Then c = m_Cols.Count - 1 : r -= 1
            End Select
            If r < m_FixedRows OrElse r >= m_Rows.Count OrElse c < 0 OrElse c >= m_Cols.Count Then Return
            FocusCell(New Position(r, c), True)
        End Sub

        ''' <summary>Puts the selected cells on the clipboard, tab between cells and a line a row.</summary>
        Private Sub CopySelection()
            Dim sb As New System.Text.StringBuilder
            For Each r As RowInfo In m_Selection.SelectedRows
                Dim first As Boolean = True
                For c As Integer = 0 To m_Cols.Count - 1
                    If Not r.Sel(c) Then Continue For
                    If Not first Then sb.Append(vbTab)
                    If r.Cells(c) IsNot Nothing Then sb.Append(r.Cells(c).DisplayText())
                    first = False
                Next
                sb.Append(vbCrLf)
            Next
            If sb.Length > 0 Then Clipboard.SetText(sb.ToString())
        End Sub

#End Region

#Region "Editing"

        ''' <summary>Opens the editor over p when its cell has a data model; initial replaces the text when given.</summary>
        Friend Sub BeginEdit(ByVal p As Position, ByVal initial As String)
            Dim cell As Cells.Cell = m_Rows(p.Row).Cells(p.Column)
            If cell Is Nothing OrElse cell.DataModel Is Nothing Then Return
            EnsureVisible(p)
            RaiseEvent GettingCell(Me, New PositionEventArgs(p, Me))
            m_Editor.Begin(cell, CellRect(p), initial)
        End Sub

        ''' <summary>Ends an open edit, storing the text when commit and it is valid; otherwise the old value stays.</summary>
        Friend Sub EndEdit(ByVal commit As Boolean)
            If m_Editor IsNot Nothing AndAlso m_Editor.Active Then
                If Not (commit AndAlso m_Editor.Commit()) Then m_Editor.Cancel()
            End If
        End Sub

        ''' <summary>Called by the editor after it stored a new value.</summary>
        Friend Sub CellSet(ByVal cell As Cells.Cell)
            RaiseEvent SettingCell(Me, New PositionEventArgs(cell.Position, Me))
        End Sub

        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            EndEdit(True)
            m_LayoutDirty = True
            MyBase.OnVisibleChanged(e)
        End Sub

#End Region

    End Class

End Namespace
