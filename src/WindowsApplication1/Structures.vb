Namespace WindowsApplication1
''' <summary>
''' Members of a Module need no qualification, so these types are used as plain RGB, Polygon and so
''' on.
''' </summary>
Public Module Structures
#Region "Basic Structs"

    ''' <summary>
    ''' Dim inside a Structure declares a Public field. As a value type, changing a field on a copy
    ''' taken from an array or List leaves the stored element unchanged.
    ''' </summary>
    Public Structure RGB
        ''' <summary>
        ''' RGB Value
        ''' </summary>
        Dim R As Integer
        ''' <summary>
        ''' RGB Value
        ''' </summary>
        Dim G As Integer
        ''' <summary>
        ''' RGB Value
        ''' </summary>
        Dim B As Integer

        ''' <summary>
        ''' Every ToString joins fields with tab, "|", tab, in the same order as Names(), so a
        ''' header line and its value rows line up column for column. A string field left as Nothing
        ''' becomes an empty column, and text that itself holds a tab or "|" splits into extra
        ''' columns.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return R & separator & G & separator & B
        End Function
        ''' <summary>
        ''' Must list exactly the fields ToString writes, in the same order; adding a field to one
        ''' and not the other shifts every later column under the wrong header.
        ''' </summary>
        Public Function Names() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return "R" & separator & "G" & separator & "B"
        End Function  'gives names with extra spaces
    End Structure

    ''' <summary>
    ''' Same layout and header as RGB but with Double channels, so the header line alone does not
    ''' tell the two apart.
    ''' </summary>
    Public Structure RGBColorDBL
        Dim R As Double
        Dim G As Double
        Dim B As Double

        Public Overrides Function ToString() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return R & separator & G & separator & B
        End Function
        Public Function Names() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return "R" & separator & "G" & separator & "B"
        End Function  'gives names with extra spaces
    End Structure

    ''' <summary>
    ''' Three point indices per face; Polygon carries four.
    ''' </summary>
    Public Structure Tri
        Dim P1 As Integer
        Dim P2 As Integer
        Dim P3 As Integer

        Public Overrides Function ToString() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return P1 & separator & P2 & separator & P3
        End Function
        Public Function Names() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return "P1" & separator & "P2" & separator & "P3"
        End Function  'gives names with extra spaces
    End Structure

    ''' <summary>
    ''' Six columns with Name first; a Name of Nothing leaves the first column empty, not missing.
    ''' </summary>
    Public Structure Material
        Dim Name As String
        Dim R As Integer
        Dim G As Integer
        Dim B As Integer
        Dim Alpha As Integer
        Dim ColID As Integer

        Public Overrides Function ToString() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return Name & separator & R & separator & G & separator & B & separator & _
                   Alpha & separator & ColID
        End Function
        Public Function Names() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return "Name" & separator & "R" & separator & "G" & separator & "B" & separator & _
                            "Alpha" & separator & "ColID"
        End Function  'gives names with extra spaces
    End Structure

    Public Structure Vector
        Dim X As Double
        Dim Y As Double
        Dim Z As Double

        Public Overrides Function ToString() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return X & separator & Y & separator & Z
        End Function
        Public Function Names() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return "X" & separator & "Y" & separator & "Z"
        End Function  'gives names with extra spaces
    End Structure

    ''' <summary>
    ''' Eighteen columns; Comment is the 15th and is written as raw text, so it is the field most
    ''' likely to break the column layout.
    ''' </summary>
    Public Structure Vertex
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Dim NX As Double
        Dim NY As Double
        Dim NZ As Double
        Dim VX As Double
        Dim VY As Double
        Dim VZ As Double
        Dim DX As Integer
        Dim DY As Integer
        Dim BallID As Integer
        Dim Size As Integer
        Dim Alpha As Integer
        Dim Comment As String
        Dim StatusFlag As Integer
        Dim Repl As Integer
        Dim OldID As Integer

        Public Overrides Function ToString() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return X & separator & Y & separator & Z & separator & _
                   NX & separator & NY & separator & NZ & separator & _
                   VX & separator & VY & separator & VZ & separator & _
                   DX & separator & DY & separator & BallID & separator & _
                   Size & separator & Alpha & separator & Comment & separator & _
                   StatusFlag & separator & Repl & separator & OldID
        End Function
        Public Function Names() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return "X" & separator & "Y" & separator & "Z" & separator & _
                            "NX" & separator & "NY" & separator & "NZ" & separator & _
                            "VX" & separator & "VY" & separator & "VZ" & separator & _
                            "DX" & separator & "DY" & separator & "BallID" & separator & _
                            "Size" & separator & "Alpha" & separator & "Comment" & separator & _
                            "StatusFlag" & separator & "Repl" & separator & "OldID"
        End Function  'gives names with extra spaces
    End Structure

#End Region
#Region "Poly Struct"
    ''' <summary>
    ''' Combined Structure combining Vertex Faces/Tris With Coords 
    ''' </summary>
    ''' <remarks>
    ''' Combined from PolyPoint Structure to include the Vertices structure and more
    ''' </remarks>
    Public Structure Polygon
        ''' <summary>
        ''' Rel #1 to Point array - Defines existing Vertices of this PolyFace
        ''' </summary>
        Dim P1 As Integer 'Rel pointer to vertex array
        ''' <summary>
        ''' Rel #2 to Point array - Defines existing Vertices of this PolyFace
        ''' </summary>
        Dim P2 As Integer
        ''' <summary>
        ''' Rel #3 to Point array - Defines existing Vertices of this PolyFace
        ''' </summary>
        Dim P3 As Integer
        ''' <summary>
        ''' Rel #4 to Point array - Defines existing Vertices of this PolyFace
        ''' </summary>
        Dim P4 As Integer

        ''' <summary>
        ''' Actual #1 to Point Array - Listed if P1 equals zero
        ''' </summary>
        Dim xP1 As Double
        ''' <summary>
        ''' Actual #2 to Point Array - Listed if P2 equals zero
        ''' </summary>
        Dim xP2 As Double
        ''' <summary>
        ''' Actual #3 to Point Array - Listed if P3 equals zero
        ''' </summary>
        Dim xP3 As Double
        ''' <summary>
        ''' Actual #4 to Point Array - Listed if P4 equals zero
        ''' </summary>
        Dim xP4 As Double

        ''' <summary>
        ''' color of surface
        ''' </summary>
        Dim Color As Integer
        ''' <summary>
        ''' Transperency. 255-fully transparent 0 - solid
        ''' </summary>
        Dim Alpha As Integer
        ''' <summary>
        ''' application of alpha to the normal color. if <> 0 then is a dark fade applied
        ''' </summary>
        Dim Shadow As Integer
        ''' <summary>
        ''' comment for this Face
        ''' </summary>
        Dim Comment As String
        ''' <summary>
        ''' Does this Face contain a duplicate Vertex
        ''' </summary>
        Dim StatusFlag As Integer
        ''' <summary>
        ''' Written raw into its own column, like Comment and Tmp.
        ''' </summary>
        Dim Dups As String
        ''' <summary>
        ''' Order of Evaluation clockwise\counterclockwise   1 = CCW , 0 = CW 
        ''' </summary>
        Dim CClockWise As Integer
        Dim Intersect As Integer
        Dim TriOrdered As Integer
        ''' <summary>
        ''' As a Vector value this is never Nothing; an unset normal prints as "0,0,0".
        ''' </summary>
        Dim FaceNormal As Vector
        ''' <summary>
        ''' count of replicates of this point
        ''' </summary>
        Dim Repl As Integer  ' count of replicates of this point
        Dim OldID As Integer
        ''' <summary>
        ''' temp storage 
        ''' </summary>
        Dim Tmp As String

        ''' <summary>
        ''' FaceNormal takes a single column, with X, Y and Z joined by commas, so a row has 21
        ''' columns, the same as Names(). A reader splitting this column on commas gets X, Y and Z
        ''' back only when the current culture's decimal separator is not a comma.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return P1 & separator & P2 & separator & P3 & separator & P4 & separator & _
                   xP1 & separator & xP2 & separator & xP3 & separator & xP4 & separator & _
                   Color & separator & Alpha & separator & Shadow & separator & _
                   Comment & separator & StatusFlag & separator & Dups & separator & _
                   CClockWise & separator & Intersect & separator & _
                   TriOrdered & separator & FaceNormal.X & "," & FaceNormal.Y & "," & FaceNormal.Z & separator & _
                   Repl & separator & OldID & separator & Tmp
        End Function
        ''' <summary>
        ''' FaceNormal is listed once here because ToString writes the three components into one
        ''' column; keep both lists in the same order when adding a field.
        ''' </summary>
        Public Function Names() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return "P1" & separator & "P2" & separator & "P3" & separator & "P4" & separator & _
                            "xP1" & separator & "xP2" & separator & "xP3" & separator & "xP4" & separator & _
                            "Color" & separator & "Alpha" & separator & "Shadow" & separator & _
                            "Comment" & separator & "StatusFlag" & separator & "Dups" & separator & _
                            "CClockWise" & separator & "Intersect" & separator & _
                            "TriOrdered" & separator & "FaceNormal" & separator & _
                             "Repl" & separator & "OldID" & separator & "Tmp"
        End Function  'gives names with extra spaces
    End Structure

#End Region
#Region "Obj surface vertex/face colors"

    ''' <summary>
    ''' Eight columns, ID first and OldID last.
    ''' </summary>
    Public Structure OColor
        ''' <summary>
        ''' Uniq ID for each color
        ''' </summary>
        Dim ID As Integer
        ''' <summary>
        ''' RGB value
        ''' </summary>
        Dim R As Integer
        ''' <summary>
        ''' RGB Value
        ''' </summary>
        Dim G As Integer
        ''' <summary>
        ''' RGB Value
        ''' </summary>
        Dim B As Integer
        ''' <summary>
        ''' comment for this color
        ''' </summary>
        Dim Comment As String
        ''' <summary>
        ''' what change has occured >> 0=deleted, 1=inserted, 2=changed
        ''' </summary>
        Dim StatusFlag As Integer
        ''' <summary>
        ''' count of replicates of this point
        ''' </summary>
        Dim Repl As Integer
        Dim OldID As Integer

        Public Overrides Function ToString() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return ID & separator & R & separator & G & separator & B & separator & _
                   Comment & separator & StatusFlag & separator & Repl & separator & OldID
        End Function
        Public Function Names() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return "ID" & separator & "R" & separator & "G" & separator & "B" & separator & _
                            "Comment" & separator & "StatusFlag" & separator & _
                             "Repl" & separator & "OldID"
        End Function  'gives names with extra spaces
    End Structure

#End Region
#Region "Structures for Anim Vobject Script points"

    ''' <summary>
    ''' Twenty-two columns: Point, then six fields for each axis in X, Y, Z order, then StatusFlag,
    ''' Repl and OldID. The per-axis status flags are separate fields from the overall StatusFlag.
    ''' </summary>
    Public Structure Anim
        ''' <summary>
        ''' the point for which motion is applied
        ''' </summary>
        Dim Point As Integer
        Dim XSize As Double
        Dim XSpeed As Integer
        Dim XOffset As Integer
        Dim XAType As Integer
        Dim XComment As String
        Dim XStatusFlag As Integer
        Dim YSize As Double
        Dim YSpeed As Integer
        Dim YOffset As Integer
        Dim YAType As Integer
        Dim YComment As String
        Dim YStatusFlag As Integer
        Dim ZSize As Double
        Dim ZSpeed As Integer
        Dim ZOffset As Integer
        Dim ZAType As Integer
        Dim ZComment As String
        Dim ZStatusFlag As Integer
        ''' <summary>
        ''' what change has occured >> 0=deleted, 1=inserted, 2=changed
        ''' </summary>
        Dim StatusFlag As Integer
        Dim Repl As Integer
        Dim OldID As Integer

        Public Overrides Function ToString() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return Point & separator & XSize & separator & XSpeed & separator & XOffset & separator & XAType & separator & XComment & separator & XStatusFlag & separator & _
            YSize & separator & YSpeed & separator & YOffset & separator & YAType & separator & YComment & separator & YStatusFlag & separator & _
            ZSize & separator & ZSpeed & separator & ZOffset & separator & ZAType & separator & ZComment & separator & ZStatusFlag & separator & _
            StatusFlag & separator & Repl & separator & OldID
        End Function
        Public Function Names() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return "Point" & separator & "XSize" & separator & "XSpeed" & separator & "XOffset" & separator & "XAType" & separator & "XComment" & separator & "XStatusFlag" & separator & _
                    "YSize" & separator & "YSpeed" & separator & "YOffset" & separator & "YAType" & separator & "YComment" & separator & "YStatusFlag" & separator & _
                    "ZSize" & separator & "ZSpeed" & separator & "ZOffset" & separator & "ZAType" & separator & "ZComment" & separator & "ZStatusFlag" & separator & _
                    "StatusFlag" & separator & "Repl" & separator & "OldID"
        End Function  'gives names with extra spaces
    End Structure
#End Region
#Region "Structure for Vobject Comments"

    ''' <summary>
    ''' Thirteen columns, one per comment section, in declaration order; a section never filled in
    ''' prints as an empty column.
    ''' </summary>
    Public Structure VOBJComments
        Dim CommentsObj As String      'Parsing 1st comments section
        Dim CommentsC As String        'Parsing 2nd comments section
        Dim CommentsD As String        'Parsing 3rd comments section
        Dim CommentsP As String        'Parsing 4th comments section
        Dim CommentsAX As String        'Parsing 5th comments section
        Dim CommentsAY As String        'Parsing 6th comments section
        Dim CommentsAZ As String        'Parsing 7th comments section
        Dim CommentsName As String
        Dim CommentsFX As String        'file type FX  new vobj version
        Dim CommentsColors As String    'Parsing 6th comments section
        Dim CommentsPoints As String    'Parsing 7th comments section
        Dim CommentsSurfaces As String  'Parsing 8th comments section  Surfaces(ColorID Selectors)
        Dim CommentsAnimPoints As String  'Parsing 9th comments section  

        Public Overrides Function ToString() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return CommentsObj & separator & CommentsC & separator & CommentsD & separator & CommentsP & separator & _
            CommentsAX & separator & CommentsAY & separator & CommentsAZ & separator & CommentsName & separator & _
            CommentsFX & separator & CommentsColors & separator & CommentsPoints & separator & CommentsSurfaces & separator & CommentsAnimPoints
        End Function
        Public Function Names() As String
            Dim separator As String = vbTab & "|" & vbTab
            Return "CommentsObj" & separator & "CommentsC" & separator & "CommentsD" & separator & "CommentsP" & separator & _
            "CommentsAX" & separator & "CommentsAY" & separator & "CommentsAZ" & separator & "CommentsName" & separator & _
            "CommentsFX" & separator & "CommentsColors" & separator & "CommentsPoints" & separator & "CommentsSurfaces" & separator & "CommentsAnimPoints"
        End Function  'gives names with extra spaces
    End Structure

#End Region
#Region "Structures List for Form Elements, Chkboxes, Radiobuttons, etcc  Dynamic Form ELements"

    ''' <summary>
    ''' Struct stores the vairious form object properly
    ''' </summary>
    Public Structure FormElements
        ''' <summary>
        ''' These hold references to controls, so a copy of the structure points at the same
        ''' controls as the original; any member never assigned stays Nothing.
        ''' </summary>
        Dim Button As Button
        Dim RadioButton As RadioButton
        Dim Label As Label
        Dim TextBox As TextBox
        Dim Checkbox As CheckBox
    End Structure

#End Region
End Module
End Namespace
