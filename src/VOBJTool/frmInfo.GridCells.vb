' Builds and fills the SourceGrid2 grids that show and edit a loaded object's polygons and
' animation entries. BasicGridFormat sizes a grid from the form's current size and attaches the
' focus, getting and setting handlers. BuildSG2DataModels creates the shared editors, whose ranges
' come from oVOBJin's point and color counts, so it has to run after oVOBJin is loaded and before
' any row is built. BuildPolyItem and BuildAnimRow each insert one row and attach those shared
' editors, inline or through SetSG2Cell. BuildPolyItem also raises usage counters in GridData and
' GridColor for each point and color the polygon uses.
Option Compare Text
Option Explicit On
Imports VOBJTool.Interfaces
Imports SourceGrid2
Imports SourceGrid2.DataModels
Imports SourceGrid2.Cells.Editors
Imports SourceGrid2.Conditions
Imports SourceGrid2.Cells
Imports SourceLibrary.ComponentModel.Validator

Namespace VOBJTool
Partial Public Class frmInfo
    Inherits System.Windows.Forms.Form

#Region "SG2"
    Public Sub BasicGridFormat(ByVal Grid As SourceGrid2.Grid)
        ' The grid stays hidden until some other code sets Visible again.
        Grid.Visible = False
        Grid.BorderStyle = BorderStyle.FixedSingle
        Grid.Top = 55
        Grid.Left = 10
        ' Size is taken from the form once, at call time: an 800 by 600 form gives a 760 by 390
        ' grid placed at 10, 55.
        Grid.Width = Width - 40
        Grid.Height = Height - 210
        Grid.BackColor = Color.White
        Grid.Selection.SelectionMode = GridSelectionMode.Cell
        ' AddHandler stacks, so calling this twice on the same grid makes every handler run twice
        ' per event.
        AddHandler Grid.CellGotFocus, AddressOf CellFocus
        AddHandler Grid.CellLostFocus, AddressOf CellLostFocus
        AddHandler Grid.GettingCell, AddressOf CellGetting
        AddHandler Grid.SettingCell, AddressOf UpdateCounts
    End Sub

    Public Sub BuildSG2DataModels()
        'Build Datamodels
        'Point Index
        l_TextBoxPoint = Utility.CreateDataModel(GetType(Integer))
        l_TextBoxPoint.MinimumValue = 0
        ' Valid point indices run from 0 to PointCount - 1, so 8 points allow 0 to 7. The model is
        ' one shared object, so later writes to its bounds reach every cell that uses it.
        l_TextBoxPoint.MaximumValue = oVOBJin.PointCount - 1
        l_TextBoxPoint.DefaultValue = 0
        l_TextBoxPoint.AllowNull = False
        'Build data model for animation distance
        l_TextBoxD = Utility.CreateDataModel(GetType(Double))
        l_TextBoxD.DefaultValue = 0
        l_TextBoxD.AllowNull = False
        'Build data model for animation offset
        l_TextBoxDOff = Utility.CreateDataModel(GetType(Double))
        l_TextBoxDOff.DefaultValue = 0.0
        ' The upper bound is 720. No minimum is set here; BuildAnimRow sets 0 on each offset cell.
        l_TextBoxDOff.MaximumValue = 360.0R * 2
        l_TextBoxDOff.AllowNull = False
        'Build data model for shadow width
        l_TextBoxShadow = Utility.CreateDataModel(GetType(Integer))
        l_TextBoxShadow.MinimumValue = 0
        l_TextBoxShadow.MaximumValue = 100
        l_TextBoxShadow.DefaultValue = 10
        l_TextBoxShadow.AllowNull = False
        'Build data model for shadow alpha
        l_TextBoxAlpha = Utility.CreateDataModel(GetType(Integer))
        l_TextBoxAlpha.MinimumValue = 0
        l_TextBoxAlpha.MaximumValue = 255
        l_TextBoxAlpha.DefaultValue = 255
        l_TextBoxAlpha.AllowNull = False
        'Build data model for color textbox
        l_TextBoxCol = Utility.CreateDataModel(GetType(Integer))
        l_TextBoxCol.MinimumValue = 1
        ' Color IDs are 1-based here, from 1 up to ColorCount.
        l_TextBoxCol.MaximumValue = oVOBJin.ColorCount
        l_TextBoxCol.DefaultValue = 1
        l_TextBoxCol.AllowNull = False
        'Build data model for textbox
        l_TextBox = Utility.CreateDataModel(GetType(Integer))
    End Sub

    ''' <summary>
    ''' Each entry in nums sets the column at the same position. A negative entry turns autosizing
    ''' on, and any other entry fixes the width: {20, -1, 50} gives column 0 a width of 20,
    ''' autosizes column 1 and gives column 2 a width of 50.
    ''' </summary>
    Public Sub SG2SetAutoSize(ByVal nums() As Integer, ByRef Grid As SourceGrid2.Grid)
        Dim iNum As Integer = 0
        Dim iCnt As Integer = 0
        For Each n As Integer In nums
            iNum = n
            If iNum < 0 Then 'Then you need to change your AutoSizeMode if they check for negative
                Grid.Columns(iCnt).AutoSizeMode = SourceGrid2.AutoSizeMode.EnableAutoSize
            Else
                Grid.Columns(iCnt).Width = iNum
                Grid.Columns(iCnt).AutoSizeMode = SourceGrid2.AutoSizeMode.None
            End If
            iCnt += 1
        Next
        ' Runs only after the loop, so the size modes set above are in place when the grid
        ' resizes.
        Grid.AutoSizeAll()
    End Sub

    Public Sub BuildPolyItem(ByVal CNt As Integer, _
                        ByVal P1 As Integer, _
                        ByVal P2 As Integer, _
                        ByVal P3 As Integer, _
                        ByVal P4 As Integer, _
                        ByVal Color As Integer, _
                        ByVal Alpha As Integer, _
                        ByVal Shadow As Integer)
        Dim oCountCell As Object
        ' Row CNt holds polygon number CNt - 1, so inserting at CNt = 1 shows 0 in column 1.
        GridPoly.Rows.Insert(CNt)
        GridPoly(CNt, 0) = New Button(">")

        Dim cTB As SourceGrid2.Cells.Cell = New Cell(CNt - 1, GetType(Integer))
        cTB.BackColor = ColorRGBtoColor(InputRGB(225, 225, 225))
        cTB.TextAlignment = ContentAlignment.MiddleCenter
        GridPoly(CNt, 1) = cTB

        ' With no data model the index cell has no editor, so the user cannot change the polygon
        ' number.
        GridPoly(CNt, 1).DataModel = Nothing
        ' Columns 2 to 5 hold the four point indices, each with a tooltip of that point's
        ' coordinates as "X, Y, Z". Each call also rewrites the bounds on the shared
        ' l_TextBoxPoint.
        SetSG2Cell(GridPoly, CNt, 2, P1, GetType(Integer), l_TextBoxPoint, False, 0, 0, oVOBJin.PointCount - 1, _
                    oVOBJin.PointIndex(P1).X & ", " & oVOBJin.PointIndex(P1).Y & ", " & oVOBJin.PointIndex(P1).Z)
        ' GridData rows are offset by one from point indices, so point 0 is counted in row 1. The
        ' IncrementValue call is late bound and is resolved at run time against the object stored
        ' in that cell.
        oCountCell = GridData.GetCell(P1 + 1, iPolyU)
        oCountCell.IncrementValue()
        SetSG2Cell(GridPoly, CNt, 3, P2, GetType(Integer), l_TextBoxPoint, False, 0, 0, oVOBJin.PointCount - 1, _
                    oVOBJin.PointIndex(P2).X & ", " & oVOBJin.PointIndex(P2).Y & ", " & oVOBJin.PointIndex(P2).Z)
        oCountCell = GridData.GetCell(P2 + 1, iPolyU)
        oCountCell.IncrementValue()
        SetSG2Cell(GridPoly, CNt, 4, P3, GetType(Integer), l_TextBoxPoint, False, 0, 0, oVOBJin.PointCount - 1, _
                    oVOBJin.PointIndex(P3).X & ", " & oVOBJin.PointIndex(P3).Y & ", " & oVOBJin.PointIndex(P3).Z)
        oCountCell = GridData.GetCell(P3 + 1, iPolyU)
        oCountCell.IncrementValue()
        SetSG2Cell(GridPoly, CNt, 5, P4, GetType(Integer), l_TextBoxPoint, False, 0, 0, oVOBJin.PointCount - 1, _
                    oVOBJin.PointIndex(P4).X & ", " & oVOBJin.PointIndex(P4).Y & ", " & oVOBJin.PointIndex(P4).Z)
        oCountCell = GridData.GetCell(P4 + 1, iPolyU)
        oCountCell.IncrementValue()
        SetSG2Cell(GridPoly, CNt, 6, Color, GetType(Integer), l_TextBoxCol, False, 1, 1, oVOBJin.ColorCount)
        ' Color IDs match GridColor rows directly, with no offset, and each color's usage count
        ' lives in column 6.
        oCountCell = GridColor.GetCell(Color, 6)
        oCountCell.IncrementValue()
        ' oCol is a form field and is overwritten on every call.
        oCol = CType(oVOBJin.ColorByID(Color), Structures.OColor)
        ' The swatch cell holds only blank text, shows the polygon's color through BackColor, and
        ' gets no editor.
        Dim cblah As SourceGrid2.Cells.Cell = New Cell("   ", GetType(String))
        cblah.BackColor = ColorRGBtoColor(InputRGB((oCol.R), (oCol.G), (oCol.B)))
        GridPoly(CNt, 7) = cblah
        GridPoly(CNt, 7).DataModel = Nothing
        ' These ranges, 0 to 255 for alpha and 0 to 100 for shadow, match the ranges set in
        ' BuildSG2DataModels.
        SetSG2Cell(GridPoly, CNt, 8, Alpha, GetType(Integer), l_TextBoxAlpha, False, 0, 0, 255)
        SetSG2Cell(GridPoly, CNt, 9, Shadow, GetType(Integer), l_TextBoxShadow, False, 0, 0, 100)
    End Sub

    ''' <summary>
    ''' Places a centered cell and attaches model, then writes AllowNull, DefaultValue, MinimumValue
    ''' and MaximumValue onto the model itself. Models are shared, so the most recent call decides
    ''' the limits for every cell using that model. Leaving min or max out writes Nothing into that
    ''' bound.
    ''' </summary>
    Public Sub SetSG2Cell(ByVal Grid As SourceGrid2.Grid, ByVal row As Integer, ByVal col As Integer, ByVal val As Object, ByVal valtype As Type, _
                      ByVal model As SourceGrid2.DataModels.IDataModel, _
                      Optional ByVal bAllowNull As Boolean = False, Optional ByVal def As Object = Nothing, Optional ByVal min As Object = Nothing, _
                      Optional ByVal max As Object = Nothing, Optional ByVal tooltip As String = "")

        Dim cTB As Object = New Cell(val, valtype)
        cTB.TextAlignment = ContentAlignment.MiddleCenter
        ' An empty tooltip leaves the cell's tooltip untouched.
        If tooltip <> "" Then cTB.ToolTipText = tooltip
        Grid(row, col) = CType(cTB, SourceGrid2.Cells.ICell)
        Grid(row, col).DataModel = model
        ' The cast requires the model to implement IValidator.
        CType(Grid(row, col).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).AllowNull = bAllowNull
        CType(Grid(row, col).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).DefaultValue = def
        CType(Grid(row, col).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).MinimumValue = min
        CType(Grid(row, col).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).MaximumValue = max
    End Sub

    ''' <summary>
    ''' Builds one animation row: an arrow button, then point index, size, speed, offset and a type
    ''' combo.
    ''' </summary>
    Public Sub BuildAnimRow(ByVal Grid As SourceGrid2.Grid, ByVal Cnt As Integer, ByVal Point As Integer, ByVal Size As Double, ByVal Speed As Double, ByVal AOffset As Double, ByVal AType As Integer)
        Grid.Rows.Insert(Cnt)
        Grid(Cnt, 0) = New Button(">")

        Dim cTB As SourceGrid2.Cells.Cell = New Cell(Point, GetType(Integer))
        cTB.BackColor = Color.WhiteSmoke
        cTB.TextAlignment = ContentAlignment.MiddleCenter
        Grid(Cnt, 1) = cTB
        ' Unlike the polygon index, this point cell can be edited, within 0 to PointCount - 1.
        Grid(Cnt, 1).DataModel = l_TextBoxPoint
        CType(Grid(Cnt, 1).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).AllowNull = False
        CType(Grid(Cnt, 1).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).DefaultValue = 0
        CType(Grid(Cnt, 1).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).MinimumValue = 0
        CType(Grid(Cnt, 1).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).MaximumValue = oVOBJin.PointCount - 1

        Grid(Cnt, 2) = New Cell(Size, GetType(Double))
        ' Size and speed share l_TextBoxD, which has no minimum or maximum, so any double is
        ' accepted.
        Grid(Cnt, 2).DataModel = l_TextBoxD
        CType(Grid(Cnt, 2).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).AllowNull = False
        CType(Grid(Cnt, 2).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).DefaultValue = 0
        Grid(Cnt, 3) = New Cell(Speed, GetType(Double))
        Grid(Cnt, 3).DataModel = l_TextBoxD
        CType(Grid(Cnt, 3).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).AllowNull = False
        CType(Grid(Cnt, 3).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).DefaultValue = 0
        Grid(Cnt, 4) = New Cell(AOffset, GetType(Double))
        Grid(Cnt, 4).DataModel = l_TextBoxDOff
        CType(Grid(Cnt, 4).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).AllowNull = False
        CType(Grid(Cnt, 4).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).DefaultValue = 0
        CType(Grid(Cnt, 4).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).MinimumValue = 0.0R
        ' The offset is kept between 0 and 720.
        CType(Grid(Cnt, 4).DataModel, SourceLibrary.ComponentModel.Validator.IValidator).MaximumValue = 360.0R * 2

        ' A new combo is built for each row and limited to the values 0, 1 and 2. Because
        ' StandardValuesExclusive is set, no other value can be entered.
        Dim dataOptions() As Integer = {0, 1, 2}
        Dim comboSomething As New SourceGrid2.DataModels.EditorComboBox(GetType(Integer))
        comboSomething.StandardValues = dataOptions
        comboSomething.StandardValuesExclusive = True
        comboSomething.AllowStringConversion = False
        Dim mapping As New SourceLibrary.ComponentModel.Validator.ValueMapping
        ' The mapping pairs each value with a label by position, so a stored 1 is shown as "Jump
        ' (1)".
        mapping.ValueList = dataOptions
        mapping.DisplayStringList = New String() {"Swing (0)", "Jump (1)", "Reversed Jump (2)"}
        mapping.BindValidator(comboSomething)
        Grid(Cnt, 5) = New SourceGrid2.Cells.Cell(AType, comboSomething)
    End Sub
#End Region

End Class
End Namespace
