' Keeps a palette of up to 99 numbered RGB colors in Colors slots 1 to Count, and offers RGB
' arithmetic and conversion helpers over Structures.OColor values. Add is the entry point. Without
' a usable ID it reuses an identical color's ID, otherwise takes the lowest free ID, and when all
' IDs are taken it returns the nearest existing color's ID without storing anything. ColorDef
' renders the palette as text lines, DeleteOSDMColorByColorID compacts the array, and SetAltKey
' with GetColorIDbyAlt map an alternate key to an ID through the Repl field.
Option Compare Text

Namespace VOBJTool
    Public Class VOBJColors
        ''' <summary>
        ''' Number of used slots; entries live at indices 1 to Count, slot 0 is never filled by Add,
        ''' and Add never raises Count past 99.
        ''' </summary>
        Public Count As Integer = 0
        Public Colors(99) As Structures.OColor
        ''' <summary>
        ''' When 1, ColorDef appends each non-empty comment after a semicolon; any other value drops
        ''' comments from the output.
        ''' </summary>
        Public PreserveCmts As Integer = 1

        ''' <summary>
        ''' Erase leaves Colors as Nothing, so any later Add, lookup or ColorDef on this instance
        ''' fails; call it only when the palette is no longer needed.
        ''' </summary>
        Public Sub Terminate()
            Erase Me.Colors
        End Sub

        Public Function Add(ByVal ID As Integer, ByVal R As Integer, ByVal G As Integer, ByVal B As Integer, ByVal Cmt As String) As Integer
            ' With the optnoinvispoly setting at 1, pure black is stored as 10,10,10 instead, and
            ' that adjusted value is also what the reuse and nearest-color lookups below compare
            ' against.
            If CInt(ProgSettings.GetProgramSetting("optnoinvispoly")) = 1 Then
                If Me.ColorCompare(Me.ColorInput(R, G, B), Me.ColorInput(0, 0, 0)) = True Then
                    R = 10
                    G = 10
                    B = 10
                End If
            End If
            Dim IDu As Integer
            Dim useid As Integer
            ' An ID of 0 or above 99 means the palette chooses one. An identical RGB entry's ID is
            ' returned without storing a duplicate; otherwise the lowest free ID is used. Example:
            ' with IDs 1 and 2 stored and no entry for 255,0,0, Add(0,255,0,0,"") stores and
            ' returns 3. Any other ID, negative ones included, is stored as given with no check
            ' that it is already used.
            If ID = 0 Or ID > 99 Then
                IDu = Me.GetOSDMColorIDForRGBValue(Me.ColorInput(R, G, B))
                If IDu = -1 Then
                    IDu = Me.DetermineNextAvailableOSDMColorID
                    ' All 99 IDs are taken, so nothing is stored and the ID of the existing color
                    ' nearest by squared RGB distance is returned.
                    If IDu = -1 Then
                        IDu = Me.GetOSDMColorIDForRGBValue(Me.GetClosestExistingRGBColor(Me.ColorInput(R, G, B)))
                        useid = IDu
                        Return useid
                    End If
                Else
                    useid = IDu
                    Return useid
                End If
            Else
                IDu = ID
            End If
            If Me.Count < 99 Then Me.Count = Me.Count + 1
            Me.Colors(Me.Count).ID = IDu
            Me.Colors(Me.Count).R = R
            Me.Colors(Me.Count).G = G
            Me.Colors(Me.Count).B = B
            Me.Colors(Me.Count).Comment = Cmt
            ' StatusFlag 1 marks the entry active, which WavefrontMAT matching requires; Repl of
            ' -1 means no alternate key yet, so GetColorIDbyAlt(-1) matches any entry never given
            ' one.
            Me.Colors(Me.Count).StatusFlag = 1
            Me.Colors(Me.Count).Repl = -1
            Me.Colors(Me.Count).OldID = -1
            useid = IDu

            Return useid
        End Function
        ''' <summary>
        ''' Builds one CRLF-terminated line per entry, "Color ID,R,G,B", plus "; comment" when
        ''' allowed; an empty palette yields an empty string. Example: ID 3, 255,0,0 with comment
        ''' red gives "Color 3,255,0,0; red".
        ''' </summary>
        Public Function ColorDef() As String
            Dim ColDef As String = ""
            Dim CSS As Integer
            If Me.Count <= 0 Then GoTo COut
            For CSS = 1 To Me.Count
                ColDef = ColDef & "Color " & Me.Colors(CSS).ID & "," & Me.Colors(CSS).R & "," & Me.Colors(CSS).G & "," & Me.Colors(CSS).B
                If Me.Colors(CSS).Comment <> "" And Me.PreserveCmts = 1 Then ColDef = ColDef & "; " & Me.Colors(CSS).Comment
                ColDef = ColDef & vbCrLf
            Next
COut:       Return ColDef
        End Function
        ''' <summary>
        ''' Matches on R, G and B only; ID, comment and flags are ignored, so entries with different
        ''' IDs can compare equal.
        ''' </summary>
        Public Function ColorCompare(ByVal A As Structures.OColor, ByVal B As Structures.OColor) As Boolean
            If A.R = B.R And A.G = B.G And A.B = B.B Then Return True Else Return False
        End Function
        Public Function ColorInput(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer) As Structures.OColor
            Dim A As Structures.OColor
            A = New Structures.OColor
            A.R = R
            A.G = G
            A.B = B
            Return A
        End Function
        Public Function ColorRGBToString(ByVal A As Structures.OColor) As String
            Return A.R & "," & A.G & "," & A.B
        End Function
        Public Function ColorNull() As Structures.OColor
            Dim A As Structures.OColor
            A = Me.ColorInput(0, 0, 0)
            Return A
        End Function
        Public Function CheckRGBOSDMColorExists(ByVal Color1 As Structures.OColor) As Boolean
            Dim CSS As Integer = 0
            If Me.Count = 0 Then Return False
            For CSS = 1 To Me.Count
                If Me.ColorCompare(Color1, Me.Colors(CSS)) = True Then Return True
            Next
            Return False
        End Function
        Public Function ColorRGBToLong(ByVal a As Structures.OColor) As Long
            Return CalcRGBValue(a.R, a.G, a.B)
        End Function
        ''' <summary>
        ''' Scales each 0 to 255 channel to 0 to 1 rounded to two decimals, so a round trip through
        ''' RGBDBlToInt can shift a channel: 100 becomes 0.39 and returns as 99, while 128 becomes
        ''' 0.5 and returns as 128.
        ''' </summary>
        Public Function RGBIntToDbl(ByVal A As Structures.OColor) As Structures.RGBColorDBL
            RGBIntToDbl = New Structures.RGBColorDBL
            RGBIntToDbl.R = Math.Round(A.R / 255, 2)
            RGBIntToDbl.G = Math.Round(A.G / 255, 2)
            RGBIntToDbl.B = Math.Round(A.B / 255, 2)
            Return RGBIntToDbl
        End Function
        Public Function RGBDBlToInt(ByVal A As Structures.RGBColorDBL) As Structures.OColor
            RGBDBlToInt = New Structures.OColor
            ' Math.Round defaults to round-half-to-even, so 0.5 gives 127.5, which becomes 128.
            RGBDBlToInt.R = CInt(Math.Round((255 * A.R), 0))
            RGBDBlToInt.G = CInt(Math.Round((255 * A.G), 0))
            RGBDBlToInt.B = CInt(Math.Round((255 * A.B), 0))
            Return RGBDBlToInt
        End Function

        Public Function ColorMonochrome(ByVal intensity As Integer) As Structures.OColor
            Dim t As Structures.OColor
            t = New Structures.OColor
            t.R = intensity
            t.G = intensity
            t.B = intensity
            Return t
        End Function
        Public Function ColorRandom() As Structures.OColor
            Dim MycolorR As Structures.OColor
            Dim mycorowner As Structures.OColor
            mycorowner = New Structures.OColor
            ' Randomize reseeds from the system timer on every call; CInt rounds 255 times Rnd, so
            ' each channel falls in 0 to 255.
            Randomize()
            mycorowner.R = CInt(255 * Rnd())
            mycorowner.G = CInt(255 * Rnd())
            mycorowner.B = CInt(255 * Rnd())
            MycolorR = mycorowner
            Return MycolorR
        End Function
        ''' <summary>
        ''' Per-channel maximum of A and B, while ColorIntersection below takes the per-channel
        ''' minimum; e.g. 10,200,50 and 100,20,50 give 100,200,50 here and 10,20,50 there.
        ''' </summary>
        Public Function ColorUnion(ByVal A As Structures.OColor, ByVal B As Structures.OColor) As Structures.OColor
            ColorUnion = A
            If B.R > ColorUnion.R Then ColorUnion.R = B.R
            If B.G > ColorUnion.G Then ColorUnion.G = B.G
            If B.B > ColorUnion.B Then ColorUnion.B = B.B
        End Function
        Public Function ColorIntersection(ByVal A As Structures.OColor, ByVal B As Structures.OColor) As Structures.OColor
            ColorIntersection = A
            If B.R < ColorIntersection.R Then ColorIntersection.R = B.R
            If B.G < ColorIntersection.G Then ColorIntersection.G = B.G
            If B.B < ColorIntersection.B Then ColorIntersection.B = B.B
        End Function
        ''' <summary>
        ''' Channel-wise difference clamped at 0; ColorAdd below clamps the sum at 255, so 200 minus
        ''' 250 gives 0 and 200 plus 100 gives 255.
        ''' </summary>
        Public Function ColorSubtract(ByVal A As Structures.OColor, ByVal B As Structures.OColor) As Structures.OColor
            ColorSubtract = A
            ColorSubtract.R -= B.R
            If ColorSubtract.R < 0 Then ColorSubtract.R = 0
            ColorSubtract.G -= B.G
            If ColorSubtract.G < 0 Then ColorSubtract.G = 0
            ColorSubtract.B -= B.B
            If ColorSubtract.B < 0 Then ColorSubtract.B = 0
        End Function
        Public Function ColorAdd(ByVal A As Structures.OColor, ByVal B As Structures.OColor) As Structures.OColor
            ColorAdd = A
            ColorAdd.R += B.R
            If ColorAdd.R > 255 Then ColorAdd.R = 255
            ColorAdd.G += B.G
            If ColorAdd.G > 255 Then ColorAdd.G = 255
            ColorAdd.B += B.B

            If ColorAdd.B > 255 Then ColorAdd.B = 255
        End Function

        ''' <summary>
        ''' Removes only the first entry with ColID, shifting later entries down one slot and
        ''' lowering Count. If none matches, the loop leaves Dc1 at Count plus 1, so nothing shifts
        ''' and Count is unchanged.
        ''' </summary>
        Public Sub DeleteOSDMColorByColorID(ByVal ColID As Integer)
            Dim Dc1 As Integer
            If Me.Count = 0 Then Exit Sub
            Dim ColTDel As Boolean = False
            For Dc1 = 1 To Me.Count
                If Me.Colors(Dc1).ID = ColID Then
                    Me.Colors(Dc1) = New Structures.OColor
                    ColTDel = True
                    Exit For
                End If
            Next
            ' After the shift the old last slot still holds a copy of the moved entry, but it lies
            ' beyond Count, so the methods here never read it.
            If Dc1 < Me.Count Then
                For Dc1 = Dc1 To Me.Count - 1
                    Me.Colors(Dc1) = Me.Colors(Dc1 + 1)
                Next
            End If
            If ColTDel = True Then Me.Count = Me.Count - 1
        End Sub
        ''' <summary>
        ''' Stores Alt in Repl of the first entry with this ID; an unknown ID changes nothing.
        ''' </summary>
        Public Sub SetAltKey(ByVal ID As Integer, ByVal Alt As Integer)
            Dim CSS As Integer
            If Me.Count = 0 Then Exit Sub
            For CSS = 1 To Me.Count
                If Me.Colors(CSS).ID = ID Then Me.Colors(CSS).Repl = Alt : Exit For
            Next
        End Sub
        ''' <summary>
        ''' Reverse of SetAltKey: the ID of the first entry whose Repl equals Alt, or -1 when none
        ''' does.
        ''' </summary>
        Public Function GetColorIDbyAlt(ByVal Alt As Integer) As Integer
            Dim CSS As Integer
            If Me.Count = 0 Then Return -1
            For CSS = 1 To Me.Count
                If Me.Colors(CSS).Repl = Alt Then Return Me.Colors(CSS).ID
            Next
            Return -1

        End Function
        Public Function ColorInputDBl(ByVal R As Double, ByVal G As Double, ByVal B As Double) As Structures.RGBColorDBL
            Dim A As Structures.RGBColorDBL
            A = New Structures.RGBColorDBL
            A.R = CDbl(R)
            A.G = CDbl(G)
            A.B = CDbl(B)
            Return A
        End Function
        ''' <summary>
        ''' Returns 1 for an empty palette, else the lowest ID in 1 to 99 held by no entry, or -1
        ''' when all 99 are in use; e.g. IDs 1, 2 and 4 in use give 3. Stored IDs must lie within 0
        ''' to 99 to index the table.
        ''' </summary>
        Private Function DetermineNextAvailableOSDMColorID() As Integer
            Dim AvailColorIDs(99) As Integer
            Dim CSS As Integer
            If Me.Count = 0 Then Return 1

            For CSS = 1 To 99
                AvailColorIDs(CSS) = 1
            Next
            For CSS = 1 To Me.Count
                AvailColorIDs(Me.Colors(CSS).ID) = 0
            Next
            For CSS = 1 To 99
                If AvailColorIDs(CSS) = 1 Then Return CSS
            Next
            Return -1
        End Function

        ''' <summary>
        ''' The first entry with identical RGB wins; -1 means no match, which Add takes as the cue
        ''' to allocate a new ID.
        ''' </summary>
        Private Function GetOSDMColorIDForRGBValue(ByVal Color1 As Structures.OColor) As Integer
            Dim CSS As Integer
            If Me.Count = 0 Then Return -1
            For CSS = 1 To Me.Count
                If Me.ColorCompare(Color1, Me.Colors(CSS)) = True Then Return Me.Colors(CSS).ID
            Next
            Return -1
        End Function

        ''' <summary>
        ''' ColorNull black is returned both for an empty palette and for an unknown ID, so callers
        ''' cannot tell a missing ID from a stored black entry.
        ''' </summary>
        Private Function GetRGBColorForOSDMColorID(ByVal ColID As Integer) As Structures.OColor
            Dim CSS As Integer
            If Me.Count = 0 Then Return Me.ColorNull
            For CSS = 1 To Me.Count
                If Me.Colors(CSS).ID = ColID Then Return Me.Colors(CSS)
            Next
            Return Me.ColorNull
        End Function

        ''' <summary>
        ''' Linear scan keeping the entry nearest to ColorI; since TestColorCloser accepts ties, the
        ''' later of equally near entries wins. Example: for 0,0,0 with 10,0,0 stored before 0,10,0,
        ''' both at distance 100, the second is returned.
        ''' </summary>
        Private Function GetClosestExistingRGBColor(ByVal ColorI As Structures.OColor) As Structures.OColor
            If Me.Count = 0 Then Return Me.ColorNull
            Dim CSS As Integer
            Dim CurrNearestColor As Structures.OColor
            Dim Distance1 As Boolean
            For CSS = 1 To Me.Count
                If CSS = 1 Then CurrNearestColor = Me.Colors(CSS) : GoTo NextC
                Distance1 = Me.TestColorCloser(Me.Colors(CSS), CurrNearestColor, ColorI)
                If Distance1 = True Then CurrNearestColor = Me.Colors(CSS)
NextC:      Next
            Return CurrNearestColor
        End Function

        ''' <summary>
        ''' Compares squared Euclidean RGB distances, skipping the square root because it does not
        ''' change the order; true when Color1 is at least as near as CurrNearCol.
        ''' </summary>
        Private Function TestColorCloser(ByVal Color1 As Structures.OColor, ByVal CurrNearCol As Structures.OColor, ByVal CompColor As Structures.OColor) As Boolean
            Dim Distance1, Distance2 As Double
            Distance2 = ((CurrNearCol.R - CompColor.R) ^ 2) + ((CurrNearCol.G - CompColor.G) ^ 2) + _
                        ((CurrNearCol.B - CompColor.B) ^ 2)
            Distance1 = ((Color1.R - CompColor.R) ^ 2) + ((Color1.G - CompColor.G) ^ 2) + _
                        ((Color1.B - CompColor.B) ^ 2)
            If Distance1 <= Distance2 Then Return True Else Return False
        End Function
        ''' <summary>
        ''' Builds a fixed-width text table, one row per entry with right-aligned ID and channels
        ''' and the comment padded or cut to 32 characters. An exception is reported on the console
        ''' and the text built so far is returned.
        ''' </summary>
        Public Function DebugDump(ByVal iIndent As Integer) As String
            Dim ColorHex As String = ""
            Try
                ColorHex = ColorHex & Space(iIndent) & "Count=" & Me.Count.ToString & " | PreserveCmts=" & Me.PreserveCmts.ToString & vbCrLf
                ColorHex = ColorHex & Space(iIndent) & vbCrLf
                ColorHex = ColorHex & Space(iIndent) & "Colors:" & vbCrLf
                ColorHex = ColorHex & Space(iIndent) & "#    |   ID|    R|    G|    B| Comment " & vbCrLf
                ColorHex = ColorHex & Space(iIndent) & Replace(Space(63), " ", "-") & vbCrLf
                If Me.Count = 0 Then ColorHex = ColorHex & Space(iIndent) & "no-data" & vbCrLf : GoTo OutL
                Dim PClrDump As Integer
                For PClrDump = 1 To Me.Count
                    ColorHex = ColorHex & Space(iIndent) & Left(PClrDump.ToString & Space(5), 5) & "|"
                    ColorHex = ColorHex & Space(iIndent) & Right(Space(5) & Me.Colors(PClrDump).ID.ToString, 5) & "|"
                    ColorHex = ColorHex & Space(iIndent) & Right(Space(5) & Me.Colors(PClrDump).R.ToString, 5) & "|"
                    ColorHex = ColorHex & Space(iIndent) & Right(Space(5) & Me.Colors(PClrDump).G.ToString, 5) & "|"
                    ColorHex = ColorHex & Space(iIndent) & Right(Space(5) & Me.Colors(PClrDump).B.ToString, 5) & "|"
                    ColorHex = ColorHex & Space(iIndent) & Left(Me.Colors(PClrDump).Comment & Space(32), 32) & vbCrLf
                Next PClrDump
            Catch ex As Exception
                Console.WriteLine("Error During DebugDump of VOBJColors")
            End Try
OutL:       Return ColorHex
        End Function
    End Class
End Namespace
