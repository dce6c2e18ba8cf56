' Converts text in the OFF mesh format into objects held by a ConvertToVOBJ instance.
' ConvertObject reads and cleans the file, then reads a header of three integers whose first two
' numbers act as counters. Each later line is matched by regular expression as a face, optionally
' with a colour, or as a vertex. Each face or vertex is added to the object most recently created
' by NewObject, and comment text gathered from # lines is attached to the next element added. When
' the face count is reached, a new header line starts another object, and FinalizeOutput runs once
' after the last line.
Option Compare Text

Imports System.IO
Imports VOBJTool.Collections
Imports VOBJTool.Structures
Imports VOBJTool.Enumerations

Namespace VOBJTool

Public Class OFF2VOBJ
  Public DefaultR As Int32 = 128
  Public DefaultG As Int32 = 128
  Public DefaultB As Int32 = 128
  ''' <summary>
  ''' DefaultShadow and DefaultAlpha set curShadow and curAlpha each time an object starts, so every
  ''' polygon added here carries them.
  ''' </summary>
  Public DefaultShadow As Int32 = 10
  Public DefaultAlpha As Int32 = 255

  Public OutMessage As String = ""

  Private sCol As String

  Sub ConvertObject(ByVal in3 As String, ByVal out3 As String, ByVal oConv As ConvertToVOBJ)
    Dim row, Col, VLI, polID, inObj, curAlpha, curShadow, curTexID
    Dim objHeader, curColor, MapVLI, polVerts
    Dim inp As Object
    Dim cvCol(2) As Double
    Dim row_, dog, group, pt, iPass, j
    Dim TSpl, TLine, TInt
    Dim TData As String
    Dim i
    Dim colR, colG, colB

    TData = Interfaces.ReadFile(in3)
    TData = Interfaces.GeneralCleanUp(TData)
    row_ = True
    If DebuggingEnabled Then Interfaces.WriteFile(System.IO.Path.Combine(DebugPath, "debug_off_cleaned.txt"), TData, True)
    inp = Split(TData, vbCrLf)
    inObj = ""
    MapVLI = 1
    curAlpha = DefaultAlpha
    curShadow = DefaultShadow
    curTexID = ""
    group = False
    iPass = True
    dog = False
    ' Comment lines and the OFF keyword line before the header are kept, with # turned into ;, as
    ' text for the first element added.
    While Microsoft.VisualBasic.Left(inp(row), 1) = "#" Or StrComp(inp(row), "OFF", vbTextCompare) = 0
      inObj = inObj & Replace(inp(row), "#", ";") & vbCrLf
      row += 1
    End While
    ' The header must be exactly three integers. polID takes the first and VLI the second, and the
    ' line loop runs only when both are positive.
    If RegExTest(inp(row), "^[0-9]{1,}\s[0-9]{1,}\s[0-9]{1,}$", 0, -1, -1) Then
      TLine = inp(row)
      TSpl = Split(TLine, " ")
      polID = CInt(TSpl(0))
      VLI = CInt(TSpl(1))
      row += 1
      While Microsoft.VisualBasic.Left(inp(row), 1) = "#"
        inObj = inObj & Replace(inp(row), "#", ";") & vbCrLf
        row += 1
      End While
    End If
    If polID > 0 And VLI > 0 Then
      oConv.NewObject(objHeader)
      curAlpha = DefaultAlpha
      curShadow = DefaultShadow
      curTexID = ""
      curColor = oConv.oColors.ColorInput(colR, colG, colB)
      objHeader = ""
      j = False
      For i = row To UBound(inp)
        TLine = Trim(inp(i))
        If TLine <> "" Then
          If Microsoft.VisualBasic.Left(TLine, 1) = "#" Then
            inObj = inObj & Replace(TLine, "#", ";") & vbCrLf
          Else
            If InStr(TLine, "#") > 0 Then
              ' Text after an inline # is appended to inObj without a line break and is cut from
              ' the line before the line is classified.
              inObj = inObj & ";" & Microsoft.VisualBasic.Right(TLine, Len(TLine) - InStr(TLine, "#"))
              TLine = Trim(Microsoft.VisualBasic.Left(TLine, InStr(TLine, "#") - 1))
            End If
            TInt = LCase(TLine)
            dog = False
            pt = False
            ' Matches a coloured face: a count, at least three indices, then three or four decimal
            ' tokens each starting with 0 or 1, for example "3 0 1 2 1.0 0.5 0.0".
            If RegExTest(TInt, "^(\d+)(\s\d+){3,}(\s(0|1)\.(\d*)){3,4}$", 0, -1, -1) Then
              dog = True
              pt = True
            End If

            ' Matches a plain face of at least four integers. The first integer is the index
            ' count, so "3 0 1 2" gives polVerts "0,1,2".
            If RegExTest(TInt, "^([0-9]{1,5})(\s[0-9]{1,5}){3,}$", 0, -1, -1) Then
              dog = True
            End If

            If dog = True Then
              TSpl = Split(TLine, " ")
              polVerts = ""
              For Col = 1 To CInt(TSpl(0))
                If TSpl(Col) <> "" And IsNumeric(TSpl(Col)) Then
                  polVerts = polVerts & TSpl(Col)
                  If Col < CInt(TSpl(0)) Then polVerts = polVerts & ","
                End If
              Next

              If pt = True Then
                ' Takes the three tokens after the indices as the colour; a fourth (alpha) is not
                ' read. A face without colour reuses the last colour read, or 0,0,0 before any.
                cvCol(0) = TSpl(CInt(TSpl(0)) + 1)
                cvCol(1) = TSpl(CInt(TSpl(0)) + 2)
                cvCol(2) = TSpl(CInt(TSpl(0)) + 3)
                ' Scales components from 0..1 to 0..255. Math.Round sends midpoints to even, so
                ' 0.5 gives 127.5, which becomes 128.
                cvCol(0) = Math.Round(255 * cvCol(0), 0)
                cvCol(1) = Math.Round(255 * cvCol(1), 0)
                cvCol(2) = Math.Round(255 * cvCol(2), 0)
              End If
              MapVLI = oConv.oColors.Add(0, cvCol(0), cvCol(1), cvCol(2), "")
              curColor = oConv.oColors.ColorInput(cvCol(0), cvCol(1), cvCol(2))
              oConv.Objects(oConv.Count - 1).Polygons.Add(polVerts, inObj, MapVLI, curColor, curAlpha, curShadow, curTexID)
              inObj = ""
              ' Once the object holds VLI polygons, both counters drop to zero, which lets the
              ' header check below start a new object.
              If oConv.Objects(oConv.Count - 1).Polygons.Count = VLI Then
                VLI = 0
                polID = 0
              End If
            End If

            If RegExTest(TInt, "^([\-.\d]{1,}[\-\de]{0,10})\s([\-.\d]{1,}[\de\-]{0,10})\s([\-.\d]{1,}[\de\-]{0,10})([\s]{0,})$", 0, -1, -1) Then
              TSpl = Split(TLine, " ")
              If UBound(TSpl) = 2 Or UBound(TSpl) = 3 Then
                ' Coordinates are multiplied by 500, so 0.2 becomes 100.
                oConv.Objects(oConv.Count - 1).Vectors.Add(CDbl(TSpl(0)) * 500, CDbl(TSpl(1)) * 500, CDbl(TSpl(2)) * 500, inObj)
                inObj = ""
              End If
            End If

            If VLI = 0 And polID = 0 Then
              If RegExTest(TInt, "^[0-9]{1,}\s[0-9]{1,}\s[0-9]{1,}$", 0, -1, -1) Then
                TSpl = Split(TInt, " ")
                polID = CInt(TSpl(0))
                VLI = CInt(TSpl(1))
                oConv.NewObject(objHeader)
                curAlpha = DefaultAlpha
                curShadow = DefaultShadow
                curTexID = ""
                curColor = oConv.oColors.ColorInput(colR, colG, colB)
                objHeader = ""
              End If
            End If
          End If
        End If
        ' Yields to the message loop on every line so the UI keeps responding while long files are
        ' read.
        My.Application.DoEvents()
      Next
      oConv.FinalizeOutput()
    End If
  End Sub

End Class

End Namespace
