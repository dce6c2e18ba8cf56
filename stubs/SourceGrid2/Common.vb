' Stand-in for the SourceGrid2 grid library, written from the callers in src/VOBJTool/frmInfo*.vb:
' positions, event arguments, delegates and the enums the form sets.
Namespace SourceGrid2

    Public Structure Position
        Public ReadOnly Row As Integer
        Public ReadOnly Column As Integer
        Public Sub New(ByVal row As Integer, ByVal column As Integer)
            Me.Row = row
            Me.Column = column
        End Sub
    End Structure

    Public Class PositionEventArgs
        Inherits EventArgs
        Private ReadOnly m_Position As Position
        Private ReadOnly m_Grid As Grid
        Public Sub New(ByVal p As Position, ByVal g As Grid)
            m_Position = p
            m_Grid = g
        End Sub
        Public ReadOnly Property Position As Position
            Get
                Return m_Position
            End Get
        End Property
        Public ReadOnly Property Grid As Grid
            Get
                Return m_Grid
            End Get
        End Property
    End Class

    Public Class PositionCancelEventArgs
        Inherits PositionEventArgs
        Public Cancel As Boolean
        Public Sub New(ByVal p As Position, ByVal g As Grid)
            MyBase.New(p, g)
        End Sub
    End Class

    Public Delegate Sub PositionEventHandler(ByVal sender As Object, ByVal e As PositionEventArgs)
    Public Delegate Sub PositionCancelEventHandler(ByVal sender As Object, ByVal e As PositionCancelEventArgs)

    <Flags()> Public Enum GridSpecialKeys
        None = 0
        Ctrl_C = 1
        Ctrl_V = 2
        Ctrl_X = 4
        Delete = 8
        Arrows = 16
        Tab = 32
        PageDownUp = 64
        Enter = 128
        Escape = 256
    End Enum

    Public Enum FocusStyle
        None
    End Enum

    Public Enum ContextMenuStyle
        None
    End Enum

    Public Enum AutoSizeMode
        None
        EnableAutoSize
    End Enum

    Public Enum GridSelectionMode
        Cell
        Row
    End Enum

    Namespace VisualModels
        ''' <summary>Colours a cell may take from; a Header model draws the cell as a raised header.</summary>
        Public Class Common
            Public FocusBackColor As Color = SystemColors.Highlight
            Public FocusForeColor As Color = SystemColors.HighlightText
            Public Sub New()
            End Sub
        End Class
        Public Class Header
            Inherits Common
            Public Shared ReadOnly [Default] As New Header()
        End Class
    End Namespace

    Namespace BehaviorModels
        Public Interface IBehaviorModel
        End Interface
        ''' <summary>A cell with this behaviour is clicked like a button (its OnClick runs as for any cell).</summary>
        Public Class Button
            Implements IBehaviorModel
            Public Shared ReadOnly [Default] As New Button()
        End Class
    End Namespace

End Namespace
