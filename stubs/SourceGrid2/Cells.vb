' Stand-in for the SourceGrid2 grid library, written from the callers in src/VOBJTool/frmInfo*.vb:
' the cells a grid holds (value, data model, looks), the row button and the column header.
Imports System.Globalization

Namespace SourceGrid2

    ''' <summary>
    ''' Reached as SourceGrid2.Cell. Being nested in a module, an unqualified "Cell" in a file that imports both
    ''' SourceGrid2 and SourceGrid2.Cells still means SourceGrid2.Cells.Cell.
    ''' </summary>
    Public Module CellModule
        Public Class Cell
            Inherits Cells.Cell
            Public Sub New(ByVal value As Object)
                MyBase.New(value)
            End Sub
            Public Sub New(ByVal value As Object, ByVal valueType As Type)
                MyBase.New(value, valueType)
            End Sub
        End Class
    End Module

    Namespace Cells

        Public Interface ICell
            Property Value As Object
            Property DataModel As DataModels.IDataModel
            Sub Focus()
            Function GetValue(ByVal p As Position) As Object
        End Interface

        ''' <summary>
        ''' A grid cell. It can be edited exactly when it has a DataModel; a change of value, model or looks shows at once.
        ''' </summary>
        Public Class Cell
            Implements ICell
            Private m_Value As Object
            Private m_Model As DataModels.IDataModel
            Private m_BackColor As Color = Color.White
            Private m_ForeColor As Color = Color.Black
            Private m_Font As Font
            Private m_Align As ContentAlignment = ContentAlignment.MiddleLeft
            Public ToolTipText As String
            Public ReadOnly Behaviors As New List(Of BehaviorModels.IBehaviorModel)
            Public VisualModel As VisualModels.Common
            Friend m_Grid As Grid
            Friend m_Row As RowInfo
            Friend m_Col As Integer

            ''' <summary>A read-only cell.</summary>
            Public Sub New(ByVal value As Object)
                m_Value = value
            End Sub
            ''' <summary>A cell holding value as valueType, edited in a text box for that type.</summary>
            Public Sub New(ByVal value As Object, ByVal valueType As Type)
                m_Value = If(value Is Nothing, Nothing, Convert.ChangeType(value, valueType, CultureInfo.InvariantCulture))
                m_Model = Utility.CreateDataModel(valueType)
            End Sub
            Public Sub New(ByVal value As Object, ByVal model As DataModels.IDataModel)
                m_Value = value
                m_Model = model
            End Sub

            Public Property Value As Object Implements ICell.Value
                Get
                    Return m_Value
                End Get
                Set(ByVal value As Object)
                    m_Value = value
                    Invalidate()
                End Set
            End Property

            Public Property DataModel As DataModels.IDataModel Implements ICell.DataModel
                Get
                    Return m_Model
                End Get
                Set(ByVal value As DataModels.IDataModel)
                    m_Model = value
                    Invalidate()
                End Set
            End Property

            Public Property BackColor As Color
                Get
                    Return m_BackColor
                End Get
                Set(ByVal value As Color)
                    m_BackColor = value
                    Invalidate()
                End Set
            End Property
            Public Property ForeColor As Color
                Get
                    Return m_ForeColor
                End Get
                Set(ByVal value As Color)
                    m_ForeColor = value
                    Invalidate()
                End Set
            End Property
            Public Property Font As Font
                Get
                    Return m_Font
                End Get
                Set(ByVal value As Font)
                    m_Font = value
                    Invalidate()
                End Set
            End Property
            Public Property TextAlignment As ContentAlignment
                Get
                    Return m_Align
                End Get
                Set(ByVal value As ContentAlignment)
                    m_Align = value
                    Invalidate()
                End Set
            End Property

            ''' <summary>The grid that holds this cell (Nothing until it is placed).</summary>
            Public ReadOnly Property Grid As Grid
                Get
                    Return m_Grid
                End Get
            End Property

            ''' <summary>Where the cell stands now; rows above it that are inserted or removed move it.</summary>
            Friend ReadOnly Property Position As Position
                Get
                    Return New Position(If(m_Row Is Nothing, -1, m_Row.Index), m_Col)
                End Get
            End Property

            Public Function GetValue(ByVal p As Position) As Object Implements ICell.GetValue
                Return m_Value
            End Function

            ''' <summary>Makes this the grid's focused (and selected) cell and scrolls it into view.</summary>
            Public Sub Focus() Implements ICell.Focus
                If m_Grid IsNot Nothing AndAlso m_Row IsNot Nothing Then m_Grid.FocusCell(Position, True)
            End Sub

            Public Sub IncrementValue()
                Value = CInt(m_Value) + 1
            End Sub
            Public Sub DecrementValue()
                Value = CInt(m_Value) - 1
            End Sub

            ''' <summary>Runs when the user clicks the cell, after the click has set focus and selection.</summary>
            Public Overridable Sub OnClick(ByVal e As PositionEventArgs)
            End Sub

            ''' <summary>The text shown for the value.</summary>
            Friend Function DisplayText() As String
                Dim m As DataModels.EditorTextBox = TryCast(m_Model, DataModels.EditorTextBox)
                If m IsNot Nothing Then Return m.ToDisplay(m_Value)
                Return Convert.ToString(m_Value, CultureInfo.CurrentCulture)
            End Function

            ''' <summary>Drawn as a raised button, like the column headers.</summary>
            Friend Overridable ReadOnly Property IsHeader As Boolean
                Get
                    Return TypeOf VisualModel Is VisualModels.Header
                End Get
            End Property

            Private Sub Invalidate()
                If m_Grid IsNot Nothing Then m_Grid.Repaint()
            End Sub
        End Class

        ''' <summary>A read-only cell drawn as a button.</summary>
        Public Class Button
            Inherits Cell
            Public Sub New(ByVal text As String)
                MyBase.New(text)
                TextAlignment = ContentAlignment.MiddleCenter
            End Sub
            Friend Overrides ReadOnly Property IsHeader As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        Namespace Real
            ''' <summary>The caption of a column, drawn as a raised header.</summary>
            Public Class ColumnHeader
                Inherits Cell
                Public EnableSort As Boolean
                Public Sub New(ByVal text As String)
                    MyBase.New(text)
                    TextAlignment = ContentAlignment.MiddleCenter
                End Sub
                Friend Overrides ReadOnly Property IsHeader As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Namespace

    End Namespace
End Namespace
