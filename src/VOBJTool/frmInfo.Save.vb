' Rebuilds the object being edited from the form's grids and saves it, asks the user to confirm
' quitting, and lays out the form's bottom controls. The save handler turns each grid into a text
' description: count headers first, then Color, Data, Poly and AnimX/Y/Z lines. It feeds that text
' back into the object, recomputes it, and shows the new bounds. It then writes the object to the
' path held in the main form's tool settings.
Option Compare Text

Namespace VOBJTool
Partial Public Class frmInfo

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row 0 of every grid is skipped, so each count is RowsCount - 1 and each loop runs from 1 to
    ''' RowsCount - 1.
    ''' </summary>
    Private Sub btnSave_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oVOBJin.ResetAll()
        ' The name is set on the object after the reset and is also written into the text as a
        ' Name= line.
        oVOBJin.Name = objName.Text
        Dim indx As Integer
        Dim newo As String
        newo = ""
        newo = newo & "FX=" & oVOBJin.FX & vbCrLf
        newo = newo & "Name=" & objName.Text & vbCrLf
        ' Option Compare Text and vbTextCompare make this match case-insensitive. Colors and
        ' Surfaces are written for every FX but "3DBall".
        If StrComp(oVOBJin.FX, "3DBall", vbTextCompare) <> 0 And GridColor.RowsCount > 1 Then
            ' A colour grid with 5 rows gives "Colors=4" here and four Color lines below.
            newo = newo & "Colors=" & GridColor.RowsCount - 1 & vbCrLf
        End If
        If GridData.RowsCount > 1 Then
            newo = newo & "Points=" & GridData.RowsCount - 1 & vbCrLf
        End If
        If StrComp(oVOBJin.FX, "3DBall", vbTextCompare) <> 0 And GridPoly.RowsCount > 1 Then
            newo = newo & "Surfaces=" & GridPoly.RowsCount - 1 & vbCrLf
        End If
        'Colors
        If StrComp(oVOBJin.FX, "3DBall", vbTextCompare) <> 0 And GridColor.RowsCount > 1 Then
            For indx = 1 To GridColor.RowsCount - 1
                newo = newo & "Color " & GridColor(indx, 1).Value & "," & GridColor(indx, 2).Value & "," & GridColor(indx, 3).Value & "," & GridColor(indx, 4).Value & vbCrLf
            Next
        End If
        'Data
        If GridData.RowsCount > 1 Then
            For indx = 1 To GridData.RowsCount - 1
                ' 3DBall Data lines carry six values from columns 2 to 7, while every other FX
                ' carries only columns 2 to 4; column 1 is never written.
                If StrComp(oVOBJin.FX, "3DBall", vbTextCompare) = 0 Then
                    newo = newo & "Data " & GridData(indx, 2).Value & "," & GridData(indx, 3).Value & "," & GridData(indx, 4).Value & "," & GridData(indx, 5).Value & "," & GridData(indx, 6).Value & "," & GridData(indx, 7).Value & vbCrLf
                Else
                    newo = newo & "Data " & GridData(indx, 2).Value & "," & GridData(indx, 3).Value & "," & GridData(indx, 4).Value & vbCrLf
                End If
            Next
        End If

        'Surfaces
        If StrComp(oVOBJin.FX, "3DBall", vbTextCompare) <> 0 And GridPoly.RowsCount > 1 Then
            For indx = 1 To GridPoly.RowsCount - 1
                ' Poly lines use columns 2 to 6, then 8 and 9; columns 1 and 7 are not saved.
                newo = newo & "Poly " & GridPoly(indx, 2).Value & "," & GridPoly(indx, 3).Value & "," & GridPoly(indx, 4).Value & "," & GridPoly(indx, 5).Value & "," & GridPoly(indx, 6).Value & "," & GridPoly(indx, 8).Value & "," & GridPoly(indx, 9).Value & vbCrLf
            Next
        End If

        'AnimX
        If GridAnimX.RowsCount > 1 Then
            For indx = 1 To GridAnimX.RowsCount - 1
                ' Unlike Data and Poly, the animation lines start at column 1 and take columns 1
                ' to 5.
                newo = newo & "AnimX " & GridAnimX(indx, 1).Value & "," & GridAnimX(indx, 2).Value & "," & GridAnimX(indx, 3).Value & "," & GridAnimX(indx, 4).Value & "," & GridAnimX(indx, 5).Value & vbCrLf
            Next
        End If

        'AnimY
        If GridAnimY.RowsCount > 1 Then
            For indx = 1 To GridAnimY.RowsCount - 1
                newo = newo & "AnimY " & GridAnimY(indx, 1).Value & "," & GridAnimY(indx, 2).Value & "," & GridAnimY(indx, 3).Value & "," & GridAnimY(indx, 4).Value & "," & GridAnimY(indx, 5).Value & vbCrLf
            Next
        End If

        'AnimZ
        If GridAnimZ.RowsCount > 1 Then
            For indx = 1 To GridAnimZ.RowsCount - 1
                newo = newo & "AnimZ " & GridAnimZ(indx, 1).Value & "," & GridAnimZ(indx, 2).Value & "," & GridAnimZ(indx, 3).Value & "," & GridAnimZ(indx, 4).Value & "," & GridAnimZ(indx, 5).Value & vbCrLf
            Next
        End If

        ' The object is rebuilt only from this text, so a grid value reaches the object only if
        ' one of the loops above writes it.
        oVOBJin.LoadObjectFromString(newo)
        ' PolyCalc runs before the Min, Max and Size values are copied into the labels below.
        oVOBJin.PolyCalc()
        ' DoEvents lets pending window messages run before the labels are refilled.
        My.Application.DoEvents()
        'call Object and Save Back to Save Array.
        objName.Text = oVOBJin.Name
        valMinX.Text = oVOBJin.MinX
        valMinY.Text = oVOBJin.MinY
        valMinZ.Text = oVOBJin.MinZ
        valMaxX.Text = oVOBJin.MaxX
        valMaxY.Text = oVOBJin.MaxY
        valMaxZ.Text = oVOBJin.MaxZ
        valSizeX.Text = oVOBJin.SizeX
        valSizeY.Text = oVOBJin.SizeY
        valSizeZ.Text = oVOBJin.SizeZ
        ' oTemp is typed Object, so In1 is resolved by late binding at run time, which needs
        ' Option Strict Off.
        Dim oTemp As Object
        oTemp = frmMain.GetToolSettings
        oVOBJin.WriteObject(oTemp.In1)

        MsgBox("Object Saved as " & oTemp.In1)
        ' ObjectChanged(False) is called only after the write and the confirmation message.
        ObjectChanged(False)
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only a Yes answer closes the form and ends the program; No leaves everything as it was.
        If MsgBox("Are you sure that you would like to Quit the VOBJTOOL?", vbYesNo, "Quit Application") = vbYes Then
            Me.Close()
            ' The one-second sleep blocks this thread between closing the form and calling
            ' QuitProgram.
            System.Threading.Thread.Sleep(1000)
            frmMain.QuitProgram()
        End If
    End Sub

    ''' <summary>
    ''' Controls are placed from the form's current Height and Width. With Height 600 and a 23-pixel
    ''' button, Top is 600 - 23 - 40 = 537. Close, Refresh and Save are chained left to right with
    ''' 15-pixel gaps, and Quit sits 30 pixels from the right edge.
    ''' </summary>
    Private Sub PositionFormControls()
        If btnClose IsNot Nothing Then
            btnClose.Top = Me.Height - btnClose.Height - 40
            btnClose.Left = 15
            btnClose.Visible = True
            btnClose.BringToFront()
        End If
        If btnRefresh IsNot Nothing Then
            btnRefresh.Top = Me.Height - btnRefresh.Height - 40
            btnRefresh.Left = btnClose.Left + btnClose.Width + 15
            btnRefresh.Visible = True
            btnRefresh.BringToFront()
        End If
        If btnSave IsNot Nothing Then
            btnSave.Top = Me.Height - btnSave.Height - 40
            btnSave.Left = btnRefresh.Left + btnRefresh.Width + 15
            btnSave.Visible = True
            btnSave.BringToFront()
        End If
        If btnQuit IsNot Nothing Then
            btnQuit.Top = Me.Height - btnQuit.Height - 40
            btnQuit.Left = Me.Width - btnQuit.Width - 30
            btnQuit.Visible = True
        End If
        ' The six count labels are blanked each time the layout runs.
        cntColors.Text = ""
        cntData.Text = ""
        cntPoly.Text = ""
        cntAnimX.Text = ""
        cntAnimY.Text = ""
        cntAnimZ.Text = ""
        ' The count labels form one row 55 pixels above Close, each 5 pixels after the previous
        ' one. nfoMinMax follows them, 10 pixels higher.
        If btnClose IsNot Nothing Then
            cntColors.Left = 10
            cntColors.Top = btnClose.Top - 55
            cntData.Left = cntColors.Left + cntColors.Width + 5
            cntData.Top = cntColors.Top
            cntPoly.Top = cntColors.Top
            cntAnimX.Top = cntColors.Top
            cntAnimY.Top = cntColors.Top
            cntAnimZ.Top = cntColors.Top
            cntPoly.Left = cntData.Left + cntData.Width + 5
            cntAnimX.Left = cntPoly.Left + cntPoly.Width + 5
            cntAnimY.Left = cntAnimX.Left + cntAnimX.Width + 5
            cntAnimZ.Left = cntAnimY.Left + cntAnimY.Width + 5
            nfoMinMax.Left = cntAnimZ.Left + cntAnimZ.Width + 5
            nfoMinMax.Top = cntColors.Top - 10
        End If
        ' Panel1 becomes a 25-pixel strip at Top 34, with a 10-pixel margin on each side, behind
        ' the other controls.
        Panel1.SendToBack()
        Panel1.Top = 34
        Panel1.Left = 10
        Panel1.Width = Me.Width - 20
        Panel1.Height = 25
        ' The file name shown comes from the main form's In1 text box.
        varFileName.Text = frmMain.In1.Text
        varFileName.BringToFront()
        My.Application.DoEvents()
    End Sub


End Class
End Namespace
