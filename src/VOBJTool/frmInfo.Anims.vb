' Handles adding X, Y or Z animation point definitions from an input panel: btnAAdd_Click
' validates the text fields, checks point indices against oVOBJin.PointCount, and adds one row or
' a stepped range of rows through BuildAnimRow. Duplicates are found with FindID, and each added
' point increments its axis column in GridData. The axis comes from btnAAdd.Tag, which the handler
' reads twice, once to pick the grid and column and once to store the new count. The file also has
' lookups by point ID, the save-button flag, tooltip cursor handling, a clickable row-header cell
' and a grid visual model. Option Compare Text makes string comparisons here ignore case.
Option Compare Text

Imports SourceGrid2

Namespace VOBJTool
Partial Public Class frmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first member is set to 1 and the rest count up by one, so each Delete item is odd and
    ''' each Add item is even, from Delete_Selected_Point = 1 to Add_New_3DBall = 14.
    ''' </summary>
    Public Enum ContextMenuItems
        Delete_Selected_Point = 1
        Add_New_Data_Point

        Delete_Selected_Color
        Add_New_Color

        Delete_Selected_Polygon
        Add_New_Polygon

        Delete_Selected_AnimX
        Add_New_AnimX

        Delete_Selected_AnimY
        Add_New_AnimY

        Delete_Selected_AnimZ
        Add_New_AnimZ

        Delete_Selected_3DBalls
        Add_New_3DBall
    End Enum

#Region "Form Controls"

#End Region

#Region "Form Variables"

#End Region

#Region "Common Form Procs"

    ''' <summary>
    ''' Validates in two passes. The first pass only checks that each field is numeric, and the
    ''' second checks ranges after converting the text. Nothing is added unless both passes set no
    ''' error.
    ''' </summary>
    Private Sub btnAAdd_Click(sender As Object, e As EventArgs) Handles btnAAdd.Click
        Dim iCellTo As Object
        Dim iAnimCurCount               'Frm1.AnimXCnt
        Dim iAnimCurAIndex As Integer       'Frm1.iAnimXU
        Dim iAnimIter As Integer
        Dim iAnimToCntr As Integer
        Dim iAnimTo As Integer
        Dim bError As Boolean = False
        Dim dsize As Double
        Dim intspeed As Integer
        Dim intoff As Integer
        Dim intatype As Integer
        Dim iRange As Integer
        Dim iNewCount As Integer
        Dim iNewSkipped As Integer
        Dim iSrcIndex
        Dim sAnimPrefix As String
        ' Every input goes through TextInputOkay before any check, and only the inputs that then
        ' fail a check are passed to TextInputError.
        TextInputOkay(inAnimFrom)
        TextInputOkay(inAnimTo)
        TextInputOkay(inAnimInterval)
        TextInputOkay(ASize)
        TextInputOkay(ASpeed)
        TextInputOkay(AOff)
        If inAnimFrom.Text = "" Or Not IsNumeric(inAnimFrom.Text) Then
            TextInputError(inAnimFrom)
            bError = True
        End If

        ' Determin the Max Point Index (To) is add a continous range...
        If inAnimTo.Text = "" Then
            'Nothing is Required to see if the list is being mucked with...
        Else
            If inAnimTo.Text <> "" And Not IsNumeric(inAnimTo.Text) Then
                TextInputError(inAnimTo)
                bError = True
            End If
            If inAnimInterval.Text = "" Or Not IsNumeric(inAnimInterval.Text) Then
                TextInputError(inAnimInterval)
                bError = True
            End If

        End If

        If ASize.Text = "" Or Not IsNumeric(ASize.Text) Then
            TextInputError(ASize)
            bError = True
        End If
        If ASpeed.Text = "" Or Not IsNumeric(ASpeed.Text) Then
            TextInputError(ASpeed)
            bError = True
        End If
        If AOff.Text = "" Or Not IsNumeric(AOff.Text) Then
            TextInputError(AOff)
            bError = True
        End If

        If Not bError Then
            iNewCount = 0
            iNewSkipped = 0
            ' The text is converted to Integer implicitly, so a numeric entry with a fraction is
            ' rounded, e.g. "2.5" gives 2 and "3.7" gives 4.
            iAnimIter = inAnimFrom.Text
            ' An iAnimTo of -1 marks single-point mode, and a step of 1 is the default when no
            ' range is given.
            iAnimTo = -1
            iAnimToCntr = 1
            dsize = ASize.Text
            intspeed = ASpeed.Text
            intoff = AOff.Text
            intatype = AType.Text
            ' RowsCount - 1 skips the header row, so a grid with a header and 3 rows gives a
            ' current count of 3. iAnimCurAIndex is the GridData column that counts this axis.
            Select Case btnAAdd.Tag
                Case "X"
                    iAnimCurCount = GridAnimX.RowsCount - 1
                    iAnimCurAIndex = iAnimXU
                Case "Y"
                    iAnimCurCount = GridAnimY.RowsCount - 1
                    iAnimCurAIndex = iAnimYU
                Case "Z"
                    iAnimCurCount = GridAnimZ.RowsCount - 1
                    iAnimCurAIndex = iAnimZU
            End Select

            If inAnimTo.Text <> "" Then
                iAnimTo = inAnimTo.Text
                iAnimToCntr = inAnimInterval.Text
            End If
            ' The start point must be a valid index, from 0 to PointCount - 1.
            If iAnimIter < 0 Or iAnimIter > oVOBJin.PointCount - 1 Then
                TextInputError(inAnimFrom)
                bError = True
            End If
            If iAnimTo >= 0 Then
                ' The step sign must match the direction. For example, From 10 To 4 needs a
                ' negative interval, and From 4 To 10 needs a positive one.
                If iAnimTo > oVOBJin.PointCount - 1 Or (iAnimTo < iAnimIter And iAnimToCntr >= 0) Or (iAnimTo > iAnimIter And iAnimToCntr < 0) Then
                    TextInputError(inAnimTo)
                    bError = True
                End If
                If iAnimToCntr = 0 Then
                    TextInputError(inAnimInterval)
                    bError = True
                End If

                If iAnimTo > iAnimIter Then
                    iRange = iAnimTo - iAnimIter
                Else
                    iRange = iAnimIter - iAnimTo
                End If
            End If
            ' The offset is only accepted from 0 to 720 inclusive.
            If intoff < 0 Or intoff > 720 Then
                TextInputError(AOff)
                bError = True
            End If

            If Not bError Then
                If iAnimTo < 0 Then    'Only Adding a Single Item...
                    ' A point that already has a definition is refused. The error flag then stops
                    ' the success message, and no second message appears because nothing was
                    ' skipped.
                    If FindID(iAnimIter) Then
                        MsgBox("An " & btnAAdd.Tag & "-Animation for Point ID: " & iAnimIter & "is already defined.", , "Could not Add New Anim Definition")
                        bError = True
                    Else
                        iAnimCurCount += 1
                        iNewCount = 1
                        BuildAnimRow(MyGrid, iAnimCurCount, iAnimIter, dsize, intspeed, intoff, intatype)
                        ' GridData rows are offset by one for the header, so point 5 updates row 6
                        ' in this axis's column.
                        iCellTo = GridData.GetCell(iAnimIter + 1, iAnimCurAIndex)
                        iCellTo.IncrementValue()
                    End If
                Else    'We are adding a repeating set of definitions...
                    ' The loop stops at the last value the step reaches without passing To. From 0
                    ' To 10 Step 4 visits 0, 4 and 8. From 9 To 3 Step -3 visits 9, 6 and 3.
                    For iSrcIndex = iAnimIter To iAnimTo Step iAnimToCntr

                        If FindID(iSrcIndex) Then       'This one already exists.... Be sure to skip it...
                            iNewSkipped += 1
                        Else                            'Add it.. Counting added items...
                            iNewCount += 1
                            iAnimCurCount += 1
                            BuildAnimRow(MyGrid, iAnimCurCount, iSrcIndex, dsize, intspeed, intoff, intatype)
                            iCellTo = GridData.GetCell(iSrcIndex + 1, iAnimCurAIndex)
                            iCellTo.IncrementValue()
                        End If
                        ' Lets the form repaint and respond while a long range is added.
                        My.Application.DoEvents()
                    Next
                End If


            End If

            UpdateCounts(Nothing, Nothing)
            ' The axis count, the changed flag and closing the panel are only updated when at
            ' least one row was added. Otherwise the panel stays open for corrections.
            If iNewCount > 0 Then       'If one added, then stuff really did change...
                Select Case btnAAdd.Tag
                    Case "X"
                        ' The stored count is the last row index written. For example, 3 existing
                        ' rows plus 2 added gives 5.
                        AXCnt = iAnimCurCount
                    Case "Y"
                        AYCnt = iAnimCurCount
                    Case "Z"
                        AZCnt = iAnimCurCount
                End Select

                sAnimPrefix = iNewCount & " Anim" & btnAAdd.Tag & " Animation Point Definitions added."
                If iNewSkipped > 0 Then
                    sAnimPrefix &= vbNewLine & iNewSkipped & " items were skipped, because a definition for them already existed."
                End If
                MsgBox(sAnimPrefix, , "Anim Point Definitions Added")
                ObjectChanged(True)
                inpAddAnim.Visible = False
                dropShadow.Visible = False
            Else
                ' A range where every point already existed reports the skipped total instead of a
                ' success message.
                If iNewSkipped > 0 Then
                    MsgBox("All " & iNewSkipped & " definitions that you attempted to create already exist for this object.", , "No Anim Point Definition Added")
                End If
            End If
            UpdateCounts(Nothing, Nothing)
        End If

    End Sub
    ''' <summary>
    ''' Scans column 1 of MyGrid from row 1, so the header row is never compared, and stops at the
    ''' first match. Its cost grows with the number of rows.
    ''' </summary>
    Public Function FindID(ByVal id As Integer) As Boolean
        Dim iRow As Integer
        Dim bReturn As Boolean = False

        For iRow = 1 To MyGrid.RowsCount - 1
            If MyGrid(iRow, 1).Value = id Then
                bReturn = True
                Exit For
            End If
        Next

        'Returns false if the point id is not part of the definition...
        Return bReturn
    End Function
    ''' <summary>
    ''' Performs the same linear scan as FindID, but over GridAnimX.
    ''' </summary>
    Public Function findanimx(ByVal id As Integer) As Boolean
        Dim iRow As Integer
        Dim bReturn As Boolean = False

        For iRow = 1 To GridAnimX.RowsCount - 1
            If GridAnimX(iRow, 1).Value = id Then
                bReturn = True
                Exit For
            End If
        Next

        'Returns false if the point id is not part of the definition...
        Return bReturn
    End Function
    ''' <summary>
    ''' Performs the same linear scan over GridAnimY.
    ''' </summary>
    Public Function findanimy(ByVal id As Integer) As Boolean
        Dim iRow As Integer
        Dim bReturn As Boolean = False

        For iRow = 1 To GridAnimY.RowsCount - 1
            If GridAnimY(iRow, 1).Value = id Then
                bReturn = True
                Exit For
            End If
        Next

        'Returns false if the point id is not part of the definition...
        Return bReturn
    End Function
    ''' <summary>
    ''' Performs the same linear scan over GridAnimZ.
    ''' </summary>
    Public Function findanimz(ByVal id As Integer) As Boolean
        Dim iRow As Integer
        Dim bReturn As Boolean = False

        For iRow = 1 To GridAnimZ.RowsCount - 1
            If GridAnimZ(iRow, 1).Value = id Then
                bReturn = True
                Exit For
            End If
        Next

        'Returns false if the point id is not part of the definition...
        Return bReturn
    End Function

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles nfoMinMax.Paint

    End Sub


    ''' <summary>
    ''' Any edit to the name marks the object as changed and enables Save.
    ''' </summary>
    Private Sub objName_TextChanged(sender As Object, e As EventArgs) Handles objName.TextChanged
        ObjectChanged(True)
    End Sub

    ''' <summary>
    ''' The parameter defaults to False, so calling it with no argument clears the flag and disables
    ''' Save. The Save button always mirrors objChanged.
    ''' </summary>
    Public Overloads Sub ObjectChanged(Optional bchanged As Boolean = False)
        objChanged = bchanged
        If objChanged Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False

        End If
    End Sub


    ''' <summary>
    ''' Sets the tooltip text and hooks the cursor handlers below, so hovering a control also
    ''' changes its cursor.
    ''' </summary>
    Private Sub ToolTipAndEvents(ByVal fctrl As Control, ByVal sStr As String)

        ToolTip1.SetToolTip(fctrl, sStr)
        AddHandler fctrl.MouseHover, AddressOf tooltip_MouseHover
        AddHandler fctrl.MouseLeave, AddressOf tooltip_MouseLeave
    End Sub

    Private Sub tooltip_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Controls already showing the Hand cursor keep it, so clickable controls still look
        ' clickable.
        If sender.Cursor <> Cursors.Hand Then
            sender.Cursor = Cursors.Help
        End If
    End Sub
    Private Sub tooltip_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Restores Default only if the cursor is still Help, so a cursor set elsewhere while
        ' hovering is left alone.
        If sender.cursor = Cursors.Help Then
            sender.Cursor = Cursors.Default
        End If
    End Sub
#End Region

End Class


#Region "Custom RowHeader Classes"

''' <summary>
''' A SourceGrid2 cell that can act as a clickable row header.
''' </summary>
Public Class Button
    Inherits Cell
#Region "Constructor"


    ''' <summary>
    ''' This overload only centres the text and adds no button behavior or click handler.
    ''' </summary>
    Public Sub New(ByVal p_Value As Object)
        MyBase.New(p_Value)
        TextAlignment = ContentAlignment.MiddleCenter
    End Sub

    ''' <summary>
    ''' Adds button behavior and header styling. A Nothing handler is allowed and simply not
    ''' attached.
    ''' </summary>
    Public Sub New(ByVal p_Value As Object, ByVal p_click As PositionEventHandler)
        MyBase.New(p_Value)
        Me.Behaviors.Add(BehaviorModels.Button.Default)
        Me.VisualModel = VisualModels.Header.Default
        If p_click IsNot Nothing Then
            AddHandler Click, p_click
        End If
    End Sub

#End Region

#Region "Events"
    Public Event Click As PositionEventHandler

#End Region

    ''' <summary>
    ''' The base handling and the Click event run first. A click in column 0 then selects the whole
    ''' row and puts the grid into row selection mode.
    ''' </summary>
    Public Overrides Sub OnClick(ByVal e As PositionEventArgs)
        MyBase.OnClick(e)
        RaiseEvent Click(Me, e)
        Dim st As String = "Value of cell {0} is '{1}'"

        Dim iCol As Integer = e.Position.Column

        If iCol = 0 Then
            e.Grid.Rows(e.Position.Row).Select = True
            Grid.Selection.SelectionMode = GridSelectionMode.Row

        End If
    End Sub

End Class
#End Region

#Region "Visual Settings for the Grids"
''' <summary>
''' The visual model used for the grids, which sets a yellow text colour and a background built with
''' ColorRGBtoColor for the focused cell.
''' </summary>
Public Class SrcGridVSCommon
    Inherits SourceGrid2.VisualModels.Common
    Sub New()
        MyBase.New()
        Me.FocusBackColor = ColorRGBtoColor(InputRGB(0, 0, 20))
        Me.FocusForeColor = System.Drawing.Color.Yellow
    End Sub
End Class

#End Region
End Namespace
