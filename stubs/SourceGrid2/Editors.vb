' Stand-in for the SourceGrid2 grid library, written from the callers in src/VOBJTool/frmInfo*.vb:
' the in-place editor (a text box, or a combo box for EditorComboBox models) and how a cell is drawn.
Imports SourceGrid2.DataModels

Namespace SourceGrid2.Cells.Editors

    ''' <summary>
    ''' Edits one cell of a grid at a time. Enter, Tab or an arrow stores the text when the cell's model accepts it
    ''' (otherwise the box turns light red and stays open); Escape, or leaving with a refused text, keeps the old value.
    ''' </summary>
    Public NotInheritable Class CellEditor
        Private ReadOnly m_Grid As Grid
        Private ReadOnly m_Text As New TextBox
        Private ReadOnly m_Combo As New ComboBox
        Private m_Box As Control
        Private m_Cell As Cell
        Private m_Leaving As Boolean

        Friend Sub New(ByVal g As Grid)
            m_Grid = g
            For Each c As Control In New Control() {m_Text, m_Combo}
                c.Visible = False
                g.Controls.Add(c)
                AddHandler c.KeyDown, AddressOf Box_KeyDown
                AddHandler c.Leave, AddressOf Box_Leave
            Next
            m_Text.BorderStyle = BorderStyle.None
            AddHandler m_Combo.SelectionChangeCommitted, AddressOf Combo_Committed
        End Sub

        Friend ReadOnly Property Active As Boolean
            Get
                Return m_Cell IsNot Nothing
            End Get
        End Property

        Friend Sub Begin(ByVal cell As Cell, ByVal bounds As Rectangle, ByVal initial As String)
            Dim model As EditorTextBox = TryCast(cell.DataModel, EditorTextBox)
            If model Is Nothing OrElse bounds.IsEmpty Then Return
            m_Cell = cell
            Dim combo As EditorComboBox = TryCast(model, EditorComboBox)
            If combo IsNot Nothing Then
                m_Combo.Items.Clear()
                If combo.StandardValues IsNot Nothing Then
                    For Each v As Object In combo.StandardValues
                        m_Combo.Items.Add(combo.ToDisplay(v))
                    Next
                End If
                m_Combo.DropDownStyle = If(combo.StandardValuesExclusive AndAlso Not combo.AllowStringConversion, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
                m_Box = m_Combo
            Else
                m_Box = m_Text
            End If
            Dim text As String = If(initial, cell.DisplayText())
            If m_Box Is m_Combo AndAlso m_Combo.DropDownStyle = ComboBoxStyle.DropDownList Then
                m_Combo.SelectedIndex = m_Combo.Items.IndexOf(cell.DisplayText())
            Else
                m_Box.Text = text
            End If
            m_Box.BackColor = Color.White
            m_Box.Font = If(cell.Font, m_Grid.Font)
            m_Box.Bounds = bounds
            m_Box.Visible = True
            m_Box.BringToFront()
            m_Box.Focus()
            If m_Box Is m_Text Then
                If initial Is Nothing Then m_Text.SelectAll() Else m_Text.SelectionStart = m_Text.Text.Length
            End If
        End Sub

        ''' <summary>Stores the edited text in the cell and closes; False (box stays open, light red) when refused.</summary>
        Friend Function Commit() As Boolean
            If m_Cell Is Nothing Then Return True
            Dim v As Object = Nothing
            If Not DirectCast(m_Cell.DataModel, EditorTextBox).TryParse(m_Box.Text, v) Then
                m_Box.BackColor = Color.FromArgb(255, 200, 200)
                Return False
            End If
            Dim cell As Cell = m_Cell
            Dim changed As Boolean = Not Object.Equals(cell.Value, v)
            Close()
            If changed Then
                cell.Value = v
                m_Grid.CellSet(cell)
            End If
            Return True
        End Function

        Friend Sub Cancel()
            Close()
        End Sub

        Private Sub Close()
            m_Cell = Nothing
            Dim hadFocus As Boolean = m_Box.ContainsFocus
            m_Box.Visible = False
            ' focus that goes elsewhere (the user clicked another control) stays there
            If hadFocus AndAlso Not m_Leaving Then m_Grid.Focus()
        End Sub

        Private Sub Box_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If m_Cell Is Nothing Then Return
            Dim p As Position = m_Cell.Position
            Select Case e.KeyCode
                Case Keys.Escape
                    Cancel()
                Case Keys.Enter
                    Commit()
                Case Keys.Tab
                    If Commit() Then m_Grid.MoveFocus(p, If(e.Shift, -1, 1))
                Case Keys.Up, Keys.Down
                    If m_Box Is m_Combo Then Return
                    If Commit() Then m_Grid.MoveFocus(p, e.KeyCode)
                Case Else
                    Return
            End Select
            e.Handled = True
            e.SuppressKeyPress = True
        End Sub

        Private Sub Box_Leave(ByVal sender As Object, ByVal e As EventArgs)
            m_Leaving = True
            If m_Cell IsNot Nothing AndAlso Not Commit() Then Cancel()
            m_Leaving = False
        End Sub

        Private Sub Combo_Committed(ByVal sender As Object, ByVal e As EventArgs)
            If m_Cell IsNot Nothing AndAlso m_Combo.DropDownStyle = ComboBoxStyle.DropDownList Then Commit()
        End Sub
    End Class

End Namespace

Namespace SourceGrid2.Cells.Views

    ''' <summary>Draws one cell: headers and buttons raised, others filled with their BackColor; selection and focus on top.</summary>
    Public NotInheritable Class CellView
        Private Shared ReadOnly LineColor As Color = Color.FromArgb(210, 210, 210)

        Friend Shared Sub Paint(ByVal g As Graphics, ByVal cell As Cell, ByVal rc As Rectangle, ByVal selected As Boolean, ByVal focused As Boolean, ByVal gridFont As Font)
            Dim header As Boolean = cell IsNot Nothing AndAlso cell.IsHeader
            Dim back As Color = If(header, SystemColors.Control, If(cell Is Nothing, Color.White, cell.BackColor))
            If selected AndAlso Not header Then
                Dim h As Color = SystemColors.Highlight
                back = Color.FromArgb((back.R + h.R * 2) \ 3, (back.G + h.G * 2) \ 3, (back.B + h.B * 2) \ 3)
            End If
            Using b As New SolidBrush(back)
                g.FillRectangle(b, rc)
            End Using
            If header Then
                ControlPaint.DrawBorder3D(g, rc, If(selected, Border3DStyle.Sunken, Border3DStyle.Raised))
            Else
                Using p As New Pen(LineColor)
                    g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                    g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                End Using
            End If
            If cell IsNot Nothing Then
                Dim fore As Color = If(selected AndAlso Not header, SystemColors.HighlightText, cell.ForeColor)
                TextRenderer.DrawText(g, cell.DisplayText(), If(cell.Font, gridFont), Rectangle.Inflate(rc, -3, 0), fore, Flags(cell.TextAlignment))
            End If
            If focused Then
                Using p As New Pen(Color.FromArgb(0, 0, 60), 2)
                    g.DrawRectangle(p, rc.Left + 1, rc.Top + 1, rc.Width - 3, rc.Height - 3)
                End Using
            End If
        End Sub

        Private Shared Function Flags(ByVal a As ContentAlignment) As TextFormatFlags
            Dim f As TextFormatFlags = TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
            Select Case a
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                    f = f Or TextFormatFlags.Top
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    f = f Or TextFormatFlags.Bottom
                Case Else
                    f = f Or TextFormatFlags.VerticalCenter
            End Select
            Select Case a
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    f = f Or TextFormatFlags.HorizontalCenter
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    f = f Or TextFormatFlags.Right
            End Select
            Return f
        End Function
    End Class

End Namespace
