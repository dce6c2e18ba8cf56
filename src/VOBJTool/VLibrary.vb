' Defines plain value records for a 3D object tool's data: colors, triangles, materials, vectors,
' vertices, polygons, palette colors, animation points, comment blocks and a group of form
' controls. Every record except FormElements pairs ToString, which joins field values with a
' tab-pipe-tab separator, with Names, which returns the column labels in the same order, so a
' Names header row lines up column by column with ToString rows. A resource module builds one
' ResourceManager the first time it is needed and reuses it to serve the bitmaps, an icon and two
' text resources, each looked up under the optional Culture override. A settings class keeps one
' synchronized default instance, and under the Windows Forms app model its first access registers
' a shutdown handler that saves settings.
Imports System.Math

Namespace VOBJTool

''' <summary>
''' Types declared inside a VB module are reachable by their own names without the module prefix, so
''' callers write Vertex rather than Structures.Vertex.
''' </summary>
Public Module Structures
    ''' <summary>
    ''' Channels are plain Integers with no range check, so values below 0 or above 255 are stored
    ''' and printed as given.
    ''' </summary>
    Public Structure RGB
        Public R, G, B As Integer
        Public Overrides Function ToString() As String
            ' The separator is tab, pipe, tab. With R=255, G=0, B=10 the result is "255", tab,
            ' "|", tab, "0", tab, "|", tab, "10".
            Dim sep As String = vbTab & "|" & vbTab

            Return R.ToString & sep & _
                G.ToString & sep & _
                B.ToString
        End Function
        ''' <summary>
        ''' Returns the header matching ToString's column order. Any field added to ToString must be
        ''' added here in the same position, or headers and values drift apart.
        ''' </summary>
        Public Function Names() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return "R" & sep & _
             "G" & sep & _
             "B"
        End Function
    End Structure
    ''' <summary>
    ''' Same three columns as RGB but stored as Double. Double.ToString follows the current culture,
    ''' so 0.5 may print as "0.5" or as "0,5".
    ''' </summary>
    Public Structure RGBColorDBL
        Public R, G, B As Double
        Public Overrides Function ToString() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return R.ToString & sep & _
                G.ToString & sep & _
                B.ToString
        End Function
        Public Function Names() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return "R" & sep & _
             "G" & sep & _
             "B"
        End Function
    End Structure

    ''' <summary>
    ''' Writes its three integers in the order P1, P2, P3, with Names giving the matching three
    ''' labels.
    ''' </summary>
    Public Structure Tri
        Public P1, P2, P3 As Integer
        Public Overrides Function ToString() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return P1.ToString & sep & _
             P2.ToString & sep & _
             P3.ToString
        End Function
        Public Function Names() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return "P1" & sep & _
             "P2" & sep & _
             "P3"
        End Function
    End Structure

    ''' <summary>
    ''' Name comes first and is a String. If it is Nothing, the &amp; operator treats it as an empty
    ''' string, so the column is still written but empty.
    ''' </summary>
    Public Structure Material
        Public Name As String
        Public R, G, B, Alpha As Integer
        Public ColID As Integer
        Public Overrides Function ToString() As String
            Dim sep As String = vbTab & "|" & vbTab
            ' Example: Name "Steel", R, G and B at 128, Alpha 0 and ColID 3 give six columns
            ' reading Steel, 128, 128, 128, 0, 3, each pair split by the separator.
            Return Name & sep & _
                R.ToString & sep & _
                G.ToString & sep & _
                B.ToString & sep & _
                Alpha.ToString & sep & _
                ColID.ToString
        End Function
        Public Function Names() As String
            Dim sep As String = vbTab & "|" & vbTab
            Return "Name" & sep & _
                "R" & sep & _
                "G" & sep & _
                "B" & sep & _
                "Alpha" & sep & _
                "ColID"
        End Function
    End Structure

    ''' <summary>
    ''' Fields declared with Dim in a Structure are Public, which is what lets Polygon.ToString read
    ''' FaceNormal.X, Y and Z directly.
    ''' </summary>
    Public Structure Vector
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Public Overrides Function ToString() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return X.ToString & sep & _
                 Y.ToString & sep & _
                 Z.ToString
        End Function
        Public Function Names() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return "X" & sep & _
                 "Y" & sep & _
                 "Z"
        End Function
    End Structure

    ''' <summary>
    ''' A new Vertex has every numeric field at zero and Comment at Nothing until the caller sets
    ''' them; being a value type, assigning it to another variable copies all eighteen fields.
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
        ''' <summary>
        ''' Comment is written as it is, with no escaping, so text that itself contains the
        ''' tab-pipe-tab separator reads back as extra columns.
        ''' </summary>
        Dim Comment As String
        Dim StatusFlag As Integer
        Dim Repl As Integer
        Dim OldID As Integer
        ''' <summary>
        ''' Produces eighteen columns: nine Doubles, then the integers, with Comment in the
        ''' fifteenth slot, matching Names one for one.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return X.ToString & sep & _
                     Y.ToString & sep & _
                     Z.ToString & sep & _
                     NX.ToString & sep & _
                     NY.ToString & sep & _
                     NZ.ToString & sep & _
                     VX.ToString & sep & _
                     VY.ToString & sep & _
                     VZ.ToString & sep & _
                     DX.ToString & sep & _
                     DY.ToString & sep & _
                     BallID.ToString & sep & _
                     Size.ToString & sep & _
                     Alpha.ToString & sep & _
                     Comment & sep & _
                     StatusFlag.ToString & sep & _
                     Repl.ToString & sep & _
                     OldID.ToString
        End Function
        ''' <summary>
        ''' Keep this list in step with ToString. Both currently hold eighteen entries in the same
        ''' order.
        ''' </summary>
        Public Function Names() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return "X" & sep & _
                     "Y" & sep & _
                     "Z" & sep & _
                     "NX" & sep & _
                     "NY" & sep & _
                     "NZ" & sep & _
                     "VX" & sep & _
                     "VY" & sep & _
                     "VZ" & sep & _
                     "DX" & sep & _
                     "DY" & sep & _
                     "BallID" & sep & _
                     "Size" & sep & _
                     "Alpha" & sep & _
                     "Comment" & sep & _
                     "StatusFlag" & sep & _
                     "Repl" & sep & _
                     "OldID"
        End Function
    End Structure


    ''' <summary>
    ''' As a value type, Polygon carries its FaceNormal Vector inline, so copying a Polygon copies
    ''' the normal too, and changing the copy leaves the original untouched.
    ''' </summary>
    Public Structure Polygon
        Dim P1 As Integer       ' Reference of a Vertex
        Dim P2 As Integer       ' Reference of a Vertex
        Dim P3 As Integer       ' Reference of a Vertex
        Dim P4 As Integer       ' Reference of a Vertex
        Dim xP1 As Double       ' xP1<0 if Originally non-complant to Comma delimited P1+P2+P3+P4 Face Standard
        Dim xP2 As Double       ' xP2<0 if Originally non-complant to Comma delimited P1+P2+P3+P4 Face Standard
        Dim xP3 As Double       ' xP3<0 if Originally non-complant to Comma delimited P1+P2+P3+P4 Face Standard
        Dim xP4 As Double       ' xP4<0 if Originally non-complant to Comma delimited P1+P2+P3+P4 Face Standard
        Dim Color As Integer    ' Reference of a Color
        Dim Alpha As Integer    ' Percentage up to 99% ' Also know as Transparency
        Dim Shadow As Integer   ' Always Zero
        Dim Comment As String   ' Comment
        Dim StatusFlag As Integer   ' Status Z'00001'0
        'PROPERTIES
        Dim Dups As String              ' All replicate Polygon ID location delimited by comma
        Dim CClockWise As Integer       ' True if Points Rotation is Counter-Clockwise
        Dim Intersect As Integer        ' True if two Non-adjacent line crosses each other
        Dim TriOrdered As Integer       ' -1 Only if Point 1 is the highest "Number Line" Value - Used for Optimizing
        ''' <summary>
        ''' Starts at 0, 0, 0 until a caller assigns it, and is written as one combined column by
        ''' ToString.
        ''' </summary>
        Dim FaceNormal As Vector
        Dim Repl As Integer             ' Which Polygon is this one a replicate of. If negative, it is not a replicate but possibly a replicated (i.e. Point 2 of the 1st Pass).
        Dim OldID As Integer            ' Old Poly ID, will be removed
        Dim Tmp As String              'Temporary Variable
        ''' <summary>
        ''' FaceNormal is flattened into a single column as X, Y and Z joined by commas, so a normal
        ''' of (0, 0, 1) prints as "0,0,1". This keeps the column count at twenty-one, matching the
        ''' single "FaceNormal" label in Names.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return P1.ToString & sep & _
                            P2.ToString & sep & _
                            P3.ToString & sep & _
                            P4.ToString & sep & _
                            xP1.ToString & sep & _
                            xP2.ToString & sep & _
                            xP3.ToString & sep & _
                            xP4.ToString & sep & _
                            Color.ToString & sep & _
                            Alpha.ToString & sep & _
                            Shadow.ToString & sep & _
                            Comment & sep & _
                            StatusFlag.ToString & sep & _
                            Dups & sep & _
                            CClockWise.ToString & sep & _
                            Intersect.ToString & sep & _
                            TriOrdered.ToString & sep & _
                            FaceNormal.X.ToString & "," & FaceNormal.Y.ToString & "," & FaceNormal.Z.ToString & sep & _
                            Repl.ToString & sep & _
                            OldID.ToString & sep & _
                            Tmp

        End Function
        ''' <summary>
        ''' Declared without an access modifier. Inside a Structure that defaults to Public, so it
        ''' is callable like the other Names functions.
        ''' </summary>
        Function Names() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return "P1" & sep & _
                         "P2" & sep & _
                         "P3" & sep & _
                         "P4" & sep & _
                         "xP1" & sep & _
                         "xP2" & sep & _
                         "xP3" & sep & _
                         "xP4" & sep & _
                         "Color" & sep & _
                         "Alpha" & sep & _
                         "Shadow" & sep & _
                         "Comment" & sep & _
                         "StatusFlag" & sep & _
                         "Dups" & sep & _
                         "CClockWise" & sep & _
                         "Intersect" & sep & _
                         "TriOrdered" & sep & _
                         "FaceNormal" & sep & _
                         "Repl" & sep & _
                         "OldID" & sep & _
                         "Tmp"
        End Function
    End Structure

    ''' <summary>
    ''' Unlike RGB, the ID column leads, giving eight columns in all. A Comment of Nothing still
    ''' yields an empty fifth column.
    ''' </summary>
    Public Structure OColor
        Dim ID As Integer
        Dim R As Integer
        Dim G As Integer
        Dim B As Integer
        Dim Comment As String
        Dim StatusFlag As Integer
        Dim Repl As Integer             ' Which Color is this one a replicate of. If negative, it is not a replicate but possibly a replicated (i.e. Point 2 of the 1st Pass).
        Dim OldID As Integer
        ''' <summary>
        ''' Column order is ID, R, G, B, Comment, StatusFlag, Repl, OldID, and Names lists the same
        ''' eight labels in that order.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return ID.ToString & sep & R.ToString & sep & _
                G.ToString & sep & _
                B.ToString & sep & _
                Comment & sep & _
                StatusFlag.ToString & sep & _
                Repl.ToString & sep & _
                OldID.ToString

        End Function
        Public Function Names() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return "ID" & sep & "R" & sep & _
                "G" & sep & _
                "B" & sep & _
                "Comment" & sep & _
                "StatusFlag" & sep & _
                "Repl" & sep & _
                "OldID"

        End Function
    End Structure

    ''' <summary>
    ''' Holds one Point followed by three axis groups. Each group has the same five fields, size,
    ''' speed, offset, type and comment, plus its own status flag, and the record ends with an
    ''' overall StatusFlag, Repl and OldID.
    ''' </summary>
    Public Structure Anim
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
        Dim StatusFlag As Integer
        Dim Repl As Integer
        Dim OldID As Integer         ' Which PolyID is this one a replicate of. If negative, it is not a replicate but possibly a replicated (i.e. Point 2 of the 1st Pass).
        Public Overrides Function ToString() As String
            Dim sep As String = vbTab & "|" & vbTab
            ' Writes twenty-two columns: Point, then the X group, the Y group and the Z group in
            ' the same inner order, then the three record-level fields. Names mirrors this
            ' exactly.
            Return Point.ToString & sep & _
                XSize.ToString & sep & _
                XSpeed.ToString & sep & _
                XOffset.ToString & sep & _
                XAType.ToString & sep & _
                XComment & sep & _
                XStatusFlag.ToString & sep & _
                YSize.ToString & sep & _
                YSpeed.ToString & sep & _
                YOffset.ToString & sep & _
                YAType.ToString & sep & _
                YComment & sep & _
                YStatusFlag.ToString & sep & _
                ZSize.ToString & sep & _
                ZSpeed.ToString & sep & _
                ZOffset.ToString & sep & _
                ZAType.ToString & sep & _
                ZComment & sep & _
                ZStatusFlag.ToString & sep & _
                StatusFlag.ToString & sep & _
                Repl.ToString & sep & _
                OldID.ToString
        End Function
        Public Function Names() As String
            Dim sep As String = vbTab & "|" & vbTab
            'Create Standard Header
            Return "Point" & sep & _
            "XSize" & sep & _
            "XSpeed" & sep & _
            "XOffset" & sep & _
            "XAType" & sep & _
            "XComment" & sep & _
            "XStatusFlag" & sep & _
            "YSize" & sep & _
            "YSpeed" & sep & _
            "YOffset" & sep & _
            "YAType" & sep & _
            "YComment" & sep & _
            "YStatusFlag" & sep & _
            "ZSize" & sep & _
            "ZSpeed" & sep & _
            "ZOffset" & sep & _
            "ZAType" & sep & _
            "ZComment" & sep & _
            "ZStatusFlag" & sep & _
            "StatusFlag" & sep & _
            "Repl" & sep & _
            "OldID"
        End Function
    End Structure

    ''' <summary>
    ''' Holds thirteen String fields that all start as Nothing. ToString on a fresh instance
    ''' therefore gives twelve separators around empty columns.
    ''' </summary>
    Public Structure VOBJComments
        Dim CommentsObj As String
        Dim CommentsC As String
        Dim CommentsD As String
        Dim CommentsP As String
        Dim CommentsAX As String
        Dim CommentsAY As String
        Dim CommentsAZ As String
        Dim CommentsName As String
        Dim CommentsFX As String
        Dim CommentsColors As String
        Dim CommentsPoints As String
        Dim CommentsSurfaces As String
        Dim CommentsAnimPoints As String
        ''' <summary>
        ''' Each field is joined as it stands with no escaping, so one comment containing the
        ''' separator shifts every later column.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return CommentsObj & sep & _
                    CommentsC & sep & _
                    CommentsD & sep & _
                    CommentsP & sep & _
                    CommentsAX & sep & _
                    CommentsAY & sep & _
                    CommentsAZ & sep & _
                    CommentsName & sep & _
                    CommentsFX & sep & _
                    CommentsColors & sep & _
                    CommentsPoints & sep & _
                    CommentsSurfaces & sep & _
                    CommentsAnimPoints
        End Function
        Public Function Names() As String
            Dim sep As String = vbTab & "|" & vbTab

            Return "CommentsObj" & sep & _
                    "CommentsC" & sep & _
                    "CommentsD" & sep & _
                    "CommentsP" & sep & _
                    "CommentsAX" & sep & _
                    "CommentsAY" & sep & _
                    "CommentsAZ" & sep & _
                    "CommentsName" & sep & _
                    "CommentsFX" & sep & _
                    "CommentsColors" & sep & _
                    "CommentsPoints" & sep & _
                    "CommentsSurfaces" & sep & _
                    "CommentsAnimPoints"
        End Function
    End Structure

    ''' <summary>
    ''' Bundles references to five Windows Forms controls, each Nothing until assigned. Copying this
    ''' structure copies the references only, so both copies point at the same controls.
    ''' </summary>
    Public Structure FormElements
        Dim Button As System.Windows.Forms.Button
        Dim RadioButton As RadioButton
        Dim Label As Label
        Dim TextBox As TextBox
        Dim Checkbox As CheckBox
    End Structure
End Module
End Namespace

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        ''' <summary>
        ''' Starts as Nothing and is filled on the first read of ResourceManager. Every later lookup
        ''' reuses that same manager.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' Left at Nothing unless Culture is set. Passing Nothing to the ResourceManager lookups
        ''' makes them use the current thread's CurrentUICulture.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' Lazy creation: the manager is only built when some resource property is first
                ' read, not when the module loads.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' The base name "VOBJTool.Resources" together with this module's assembly
                    ' tells the manager which embedded resource set to search.
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("VOBJTool.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                ' Returns the cached manager, so every property below searches the same resource
                ' set.
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                ' Returns whatever was last assigned, or Nothing if nothing was set, in which case
                ' lookups follow the thread's UI culture.
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                ' The new culture applies to every later lookup through this module. Resources
                ' already returned are not reloaded.
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property _Error() As System.Drawing.Bitmap
            Get
                ' GetObject returns Nothing when the name is not found in the resource set.
                Dim obj As Object = ResourceManager.GetObject("_Error", resourceCulture)
                ' CType turns a missing resource into a Nothing Bitmap, but a resource stored as
                ' some other type makes the cast throw an InvalidCastException.
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        ''' Same lookup-and-cast pattern as _Error. Only the resource name and the resulting image
        ''' differ.
        ''' </summary>
        Friend ReadOnly Property BG25px() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BG25px", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BG25pxg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BG25pxg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clone_off1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clone_off1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clone_on1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clone_on1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Done() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Done", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FormBg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormBg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Processing() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Processing", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REDBorders() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REDBorders", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REDBorders1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("REDBorders1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        ''' The one lookup here cast to Icon rather than Bitmap, so the stored resource must be an
        ''' icon or the cast throws.
        ''' </summary>
        Friend ReadOnly Property QualaZa() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("QualaZa", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        ''' <summary>
        ''' The top_ images all follow the same pattern: look up by exact name, then cast to Bitmap.
        ''' </summary>
        Friend ReadOnly Property top_cog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_cog", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_cone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_cone", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_cube() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_cube", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_cylinder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_cylinder", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_gem() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_gem", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_grid() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_grid", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_para() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_para", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_pyramid() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_pyramid", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_sphere() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_sphere", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_star() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_star", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_torus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_torus", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_torus2l() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_torus2l", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_torus2n() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_torus2n", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_torus2s() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("top_torus2s", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to -------------------------------------------
        '''Vobj Tool  HELP
        '''    *** Various Notes
        '''Please run in &quot;Medium&quot; resolution. 
        '''Unable to get this tool to work in 1024*768 resolution.
        '''This application should work on Windows 95 and up. Though this was only tested on Windows ME and XP.
        '''    *** Main Menu Buttons (Top)
        '''File
        '''  - Import a new VOBJ File to work on.
        '''Options
        '''  - Set Options for File Save and Display.
        '''Palette Manager
        '''        - Manipulates Color Palettes as well as RGB values.
        '''        - If a palette is loaded without RGB, it will  [rest of string was truncated]&quot;;.
        '''</summary>
        Friend ReadOnly Property VOBJToolHelp() As String
            Get
                ' GetString returns Nothing when the name is missing, and throws an
                ' InvalidOperationException if the stored resource is not a string.
                Return ResourceManager.GetString("VOBJToolHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to REM ----------------------------------------------------------
        '''REM       3D Viewer Command File for Volumetric Objects - VOBJ
        '''REM                         Created By VOBJ Tool 1.1
        '''REM              **For Advance Options or Help use Vobjvwr /?
        '''REM             ** Minimum Width and Height: 320 x 240
        '''REM                         Optimized for 1024 x 768
        '''REM           Multiple .vobj are compatible with every commands
        '''REM	 Possible Commands are: (* doesn&apos;t requires any parameters (ie. HideLegend))
        '''REM       Background &lt;color name | RGB (0-255)&gt;
        '''REM       Legend &lt;color name | RGB (0-255)&gt;
        '''REM       LegendPos &lt;-1,0,1&gt;
        '''REM       Som [rest of string was truncated]&quot;;.
        '''</summary>
        Friend ReadOnly Property vobjvwr() As String
            Get
                ' Returns the full stored text, which is longer than the shortened preview in the
                ' summary above.
                Return ResourceManager.GetString("vobjvwr", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        ''' <summary>
        ''' Created once when the class is first used and wrapped by Synchronized, so reads and
        ''' writes to settings from several threads are serialized on this single instance.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    ''' <summary>
    ''' Records whether the shutdown handler has been attached, so it is attached at most once per
    ''' run.
    ''' </summary>
    Private Shared addedHandler As Boolean

    ''' <summary>
    ''' The lock used to guard the check and set of addedHandler.
    ''' </summary>
    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        ' Saves only when the application's SaveMySettingsOnExit flag is on. Otherwise, changes
        ' made during the run are discarded at shutdown.
        If My.Application.SaveMySettingsOnExit Then
            ' My.Settings goes back through Default. Since addedHandler is already True at that
            ' point, no second handler is registered.
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        ''' <summary>
        ''' Always returns the same defaultInstance. Under the Windows Forms app model, the first
        ''' call also wires up auto-save.
        ''' </summary>
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               ' The outer check skips the lock on every call after the first. The inner check
               ' stops two threads that both passed the outer check from adding the handler twice,
               ' which would save the settings twice at shutdown.
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            ' Hooks the application's Shutdown event, so AutoSaveSettings runs
                            ' once as the app exits.
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                ' Without the Windows Forms app model, the block above is compiled out and this
                ' property simply returns the shared instance.
                Return defaultInstance
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    ''' <summary>
    ''' HideModuleName lets callers write My.Settings instead of My.MySettingsProperty.Settings.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        ''' <summary>
        ''' Every My.Settings access passes through here, so the first use of My.Settings anywhere
        ''' is what triggers the auto-save registration in Default.
        ''' </summary>
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                ' Delegates to Default, so all callers share the one synchronized settings
                ' instance.
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
