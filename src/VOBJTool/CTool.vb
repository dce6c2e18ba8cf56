Option Strict Off
Option Explicit On 
Namespace VOBJTool
''' <summary>
''' Holds one run's conversion settings; the constructor sets the neutral defaults, so a fresh
''' instance changes nothing unless properties are set.
''' </summary>
Public Class CTool
    ''' <summary>
    ''' Fields are assigned directly here rather than through the properties, so no setter side
    ''' effects run during construction.
    ''' </summary>
    Sub New()
        ' The input and output paths start as empty strings, so reading In1, In2 or Out before
        ' they are set returns "" rather than Nothing.
        sIn1 = ""
        sIn2 = ""
        sOut = ""
        ' Centring and flipping start off on all three axes.
        bCenterX = False
        bCenterY = False
        bCenterZ = False
        bFlipX = False
        bFlipY = False
        bFlipZ = False
        ' Shifts start at zero on every axis, and each axis is stored independently of the others.
        fShiftX = 0
        fShiftY = 0
        fShiftZ = 0
        ' Scale factors default to 1, not 0, because 1 leaves the coordinates unchanged.
        fScaleX = 1
        fScaleY = 1
        fScaleZ = 1
        ' Rotations are held as Integer, so with Option Strict Off a fractional value passed to
        ' RotateX, RotateY or RotateZ is converted by rounding half to even; for example, 2.5
        ' becomes 2 and 3.5 becomes 4.
        iRotateX = 0
        iRotateY = 0
        iRotateZ = 0
        ' Clone starts false to match the zero clone shifts below; only UpdCloneProp changes it
        ' afterwards.
        bClone = False
        fCShiftX = 0
        fCShiftY = 0
        fCShiftZ = 0
        ' Clone scales default to 1 like the main scales, and they have no effect on whether Clone
        ' is set.
        fCScaleX = 1
        fCScaleY = 1
        fCScaleZ = 1
        ' Precision starts at -1, outside the range of real digit counts.
        iPrecision = -1
        ' The default colour starts as R=200, G=200, B=250.
        iDefColR = 200
        iDefColG = 200
        iDefColB = 250
        ' Shadow starts at 10 and Alpha at 255, the top of the byte range. Neither setter checks
        ' its range, so larger or negative values are kept as given.
        iShadow = 10
        iAlpha = 255
        ' ScaleFactor starts at 1, like the per-axis scales.
        dScaleFactor = 1
        ' The per-object, comment, auto-scale and centre-object options are Integer values
        ' starting at 0, and their setters accept any Integer.
        iNewColPerObj = 0
        iNewFilePerObj = 0
        iPreserveCmts = 0
        iAutoScale = 0
        iCenterObject = 0
    End Sub

    Public Property FormTop() As Integer
        Set(ByVal Value As Integer)

            Dim tmp As Object

            tmp = Value

        End Set
        Get

            Dim tmp As Object

            Return tmp

        End Get
    End Property

    Public Property FormLeft() As Integer
        Set(ByVal Value As Integer)

            Dim tmp As Object

            tmp = Value

        End Set
        Get

            Dim tmp As Object

            Return tmp

        End Get
    End Property

    Public Property FormWidth() As Integer
        Set(ByVal Value As Integer)

            Dim tmp As Object

            tmp = Value

        End Set
        Get

            Dim tmp As Object

            Return tmp

        End Get
    End Property

    Public Property FormHeight() As Integer
        Set(ByVal Value As Integer)

            Dim tmp As Object

            tmp = Value

        End Set
        Get

            Dim tmp As Object

            Return tmp

        End Get
    End Property

    ''' <summary>
    ''' sIn1 backs In1. Its setter stores the value unchanged, including Nothing, so In1 can return
    ''' Nothing after an explicit assignment even though the constructor starts it at "".
    ''' </summary>
    Private sIn1 As String

    Public Property In1() As String
        Set(ByVal Value As String)
            sIn1 = Value
        End Set
        Get
            Return sIn1
        End Get
    End Property

    Private sIn2 As String

    Public Property In2() As String
        Set(ByVal Value As String)
            sIn2 = Value
        End Set
        Get
            Return sIn2
        End Get
    End Property

    Private sOut As String

    Public Property Out() As String
        Set(ByVal Value As String)
            sOut = Value
        End Set
        Get
            Return sOut
        End Get
    End Property

    ''' <summary>
    ''' The centre and flip flags are plain Booleans, and setting one has no effect on any other
    ''' setting.
    ''' </summary>
    Private bCenterX As Boolean

    Public Property CenterX() As Boolean
        Set(ByVal Value As Boolean)
            bCenterX = Value
        End Set
        Get
            Return bCenterX
        End Get
    End Property

    Private bCenterY As Boolean

    Public Property CenterY() As Boolean
        Set(ByVal Value As Boolean)
            bCenterY = Value
        End Set
        Get
            Return bCenterY
        End Get
    End Property

    Private bCenterZ As Boolean

    Public Property CenterZ() As Boolean
        Set(ByVal Value As Boolean)
            bCenterZ = Value
        End Set
        Get
            Return bCenterZ
        End Get
    End Property

    Private bFlipX As Boolean

    Public Property FlipX() As Boolean
        Set(ByVal Value As Boolean)
            bFlipX = Value
        End Set
        Get
            Return bFlipX
        End Get
    End Property

    Private bFlipY As Boolean

    Public Property FlipY() As Boolean
        Set(ByVal Value As Boolean)
            bFlipY = Value
        End Set
        Get
            Return bFlipY
        End Get
    End Property

    Private bFlipZ As Boolean

    Public Property FlipZ() As Boolean
        Set(ByVal Value As Boolean)
            bFlipZ = Value
        End Set
        Get
            Return bFlipZ
        End Get
    End Property

    ''' <summary>
    ''' Shift values are Doubles stored exactly as assigned; nothing here combines them with the
    ''' scales or rotations.
    ''' </summary>
    Private fShiftX As Double

    Public Property ShiftX() As Double
        Set(ByVal Value As Double)
            fShiftX = Value
        End Set
        Get
            Return fShiftX
        End Get
    End Property

    Private fShiftY As Double

    Public Property ShiftY() As Double
        Set(ByVal Value As Double)
            fShiftY = Value
        End Set
        Get
            Return fShiftY
        End Get
    End Property

    Private fShiftZ As Double

    Public Property ShiftZ() As Double
        Set(ByVal Value As Double)
            fShiftZ = Value
        End Set
        Get
            Return fShiftZ
        End Get
    End Property

    ''' <summary>
    ''' Scale setters accept any Double, including 0 or negative values; nothing here rejects them.
    ''' </summary>
    Private fScaleX As Double

    Public Property ScaleX() As Double
        Set(ByVal Value As Double)
            fScaleX = Value
        End Set
        Get
            Return fScaleX
        End Get
    End Property

    Private fScaleY As Double

    Public Property ScaleY() As Double
        Set(ByVal Value As Double)
            fScaleY = Value
        End Set
        Get
            Return fScaleY
        End Get
    End Property

    Private fScaleZ As Double

    Public Property ScaleZ() As Double
        Set(ByVal Value As Double)
            fScaleZ = Value
        End Set
        Get
            Return fScaleZ
        End Get
    End Property

    Private iRotateX As Integer

    Public Property RotateX() As Integer
        Set(ByVal Value As Integer)
            iRotateX = Value
        End Set
        Get
            Return iRotateX
        End Get
    End Property

    Private iRotateY As Integer

    Public Property RotateY() As Integer
        Set(ByVal Value As Integer)
            iRotateY = Value
        End Set
        Get
            Return iRotateY
        End Get
    End Property

    Private iRotateZ As Integer

    Public Property RotateZ() As Integer
        Set(ByVal Value As Integer)
            iRotateZ = Value
        End Set
        Get
            Return iRotateZ
        End Get
    End Property

    ''' <summary>
    ''' bClone is written only by the constructor and by UpdCloneProp. There is no public setter, so
    ''' callers control it only through the clone shifts.
    ''' </summary>
    Private bClone As Boolean

    ''' <summary>
    ''' Clone is read-only and derived from the clone shifts. Returned through Integer, True becomes
    ''' -1 and False becomes 0.
    ''' </summary>
    Public ReadOnly Property Clone() As Integer
        Get
            Return bClone
        End Get
    End Property

    Private fCShiftX As Double

    Public Property CShiftX() As Double
        Set(ByVal Value As Double)
            ' The field must be written before UpdCloneProp runs, because that method reads all
            ' three shift fields. Reversing the order would leave Clone one assignment behind the
            ' actual shifts.
            fCShiftX = Value
            ' Each clone shift setter re-evaluates Clone, so the flag always follows the latest
            ' shift values.
            UpdCloneProp()
        End Set
        Get
            Return fCShiftX
        End Get
    End Property

    Private fCShiftY As Double

    Public Property CShiftY() As Double
        Set(ByVal Value As Double)
            ' For example, with X and Z already zero, setting CShiftY to 0 turns Clone off, and
            ' setting it to 1.5 turns Clone on.
            fCShiftY = Value
            UpdCloneProp()
        End Set
        Get
            Return fCShiftY
        End Get
    End Property

    Private fCShiftZ As Double

    Public Property CShiftZ() As Double
        Set(ByVal Value As Double)
            ' Z follows the same assign-then-update order as X and Y.
            fCShiftZ = Value
            UpdCloneProp()
        End Set
        Get
            Return fCShiftZ
        End Get
    End Property

    Private fCScaleX As Double

    ''' <summary>
    ''' The clone scales start at 1 and are printed by DebugOutPut, but they never feed into the
    ''' Clone flag.
    ''' </summary>
    Public Property CScaleX() As Double
        Set(ByVal Value As Double)
            ' Unlike the clone shifts, setting a clone scale does not update Clone.
            fCScaleX = Value
        End Set
        Get
            Return fCScaleX
        End Get
    End Property

    Private fCScaleY As Double

    Public Property CScaleY() As Double
        Set(ByVal Value As Double)
            fCScaleY = Value
        End Set
        Get
            Return fCScaleY
        End Get
    End Property

    Private fCScaleZ As Double

    Public Property CScaleZ() As Double
        Set(ByVal Value As Double)
            fCScaleZ = Value
        End Set
        Get
            Return fCScaleZ
        End Get
    End Property

    ''' <summary>
    ''' The Precision setter does no range check, so any Integer, including the initial -1, can be
    ''' stored again later.
    ''' </summary>
    Private iPrecision As Integer

    Public Property Precision() As Integer
        Set(ByVal Value As Integer)
            iPrecision = Value
        End Set
        Get
            Return iPrecision
        End Get
    End Property

    ''' <summary>
    ''' Default colour components are stored as Integer without clamping. A value such as 300 is
    ''' kept and printed as 300.
    ''' </summary>
    Private iDefColR As Integer

    Public Property DefColR() As Integer
        Set(ByVal Value As Integer)
            iDefColR = Value
        End Set
        Get
            Return iDefColR
        End Get
    End Property

    Private iDefColG As Integer

    Public Property DefColG() As Integer
        Set(ByVal Value As Integer)
            iDefColG = Value
        End Set
        Get
            Return iDefColG
        End Get
    End Property

    Private iDefColB As Integer

    Public Property DefColB() As Integer
        Set(ByVal Value As Integer)
            iDefColB = Value
        End Set
        Get
            Return iDefColB
        End Get
    End Property

    Private iShadow As Integer

    Public Property Shadow() As Integer
        Set(ByVal Value As Integer)
            iShadow = Value
        End Set
        Get
            Return iShadow
        End Get
    End Property

    Private iAlpha As Integer

    Public Property Alpha() As Integer
        Set(ByVal Value As Integer)
            iAlpha = Value
        End Set
        Get
            Return iAlpha
        End Get
    End Property

    Private dScaleFactor As Double

    ''' <summary>
    ''' ScaleFactor is a separate Double from the per-axis scales, and setting one does not change
    ''' the others.
    ''' </summary>
    Public Property ScaleFactor() As Double
        Set(ByVal Value As Double)
            dScaleFactor = Value
        End Set
        Get
            Return dScaleFactor
        End Get
    End Property

    Private iNewColPerObj As Integer

    Public Property NewColPerObj() As Integer
        Set(ByVal Value As Integer)
            iNewColPerObj = Value
        End Set
        Get
            Return iNewColPerObj
        End Get
    End Property

    Private iNewFilePerObj As Integer

    Public Property NewFilePerObj() As Integer
        Set(ByVal Value As Integer)
            iNewFilePerObj = Value
        End Set
        Get
            Return iNewFilePerObj
        End Get
    End Property

    Private iPreserveCmts As Integer

    Public Property PreserveCmts() As Integer
        Set(ByVal Value As Integer)
            iPreserveCmts = Value
        End Set
        Get
            Return iPreserveCmts
        End Get
    End Property

    Private iAutoScale As Integer

    Public Property AutoScale() As Integer
        Set(ByVal Value As Integer)
            iAutoScale = Value
        End Set
        Get
            Return iAutoScale
        End Get
    End Property

    Private iCenterObject As Integer

    Public Property CenterObject() As Integer
        Set(ByVal Value As Integer)
            iCenterObject = Value
        End Set
        Get
            Return iCenterObject
        End Get
    End Property

    ''' <summary>
    ''' Clone is true exactly when at least one clone shift is non-zero. For example, shifts (0, 0,
    ''' 2.5) turn it on and (0, 0, 0) turn it off, whatever the clone scales are.
    ''' </summary>
    Private Sub UpdCloneProp()

        ' VB's Or evaluates all three comparisons, which is harmless here because each operand is
        ' a plain field. Negative zero compares equal to 0, so (-0.0, 0, 0) leaves Clone off. NaN
        ' is unequal to 0, so a NaN shift turns Clone on.
        If fCShiftX <> 0 Or fCShiftY <> 0 Or fCShiftZ <> 0 Then
            bClone = True
        Else
            bClone = False
        End If

    End Sub

    ''' <summary>
    ''' Lists every setting as "Name=value" lines, each ending in CR+LF, in a fixed order. Booleans
    ''' go through BooleanToInt rather than printing True or False.
    ''' </summary>
    Public Function DebugOutPut() As String
        ' The text is built by repeated concatenation, one setting per statement, so each
        ' statement can fail or succeed independently under Resume Next.
        Dim sDebug As String

        ' Starting from "" means the function returns an empty string rather than Nothing even if
        ' every append is skipped.
        sDebug = ""

        ' Any failing line is skipped and the remaining lines are still appended, so the result
        ' may lack entries but is still returned.
        On Error Resume Next
        ' String settings are appended as stored. If a path was set to Nothing, & treats it as
        ' empty, giving a line such as "In1=".
        sDebug = sDebug & "In1=" & sIn1 & vbCrLf
        sDebug = sDebug & "In2=" & sIn2 & vbCrLf
        sDebug = sDebug & "Out=" & sOut & vbCrLf
        sDebug = sDebug & "CenterX=" & BooleanToInt(bCenterX) & vbCrLf
        sDebug = sDebug & "CenterY=" & BooleanToInt(bCenterY) & vbCrLf
        sDebug = sDebug & "CenterZ=" & BooleanToInt(bCenterZ) & vbCrLf
        sDebug = sDebug & "FlipX=" & BooleanToInt(bFlipX) & vbCrLf
        sDebug = sDebug & "FlipY=" & BooleanToInt(bFlipY) & vbCrLf
        sDebug = sDebug & "FlipZ=" & BooleanToInt(bFlipZ) & vbCrLf
        ' Doubles are converted to text by & using the current culture, so 2.5 may appear as "2,5"
        ' on a system whose decimal separator is a comma.
        sDebug = sDebug & "ShiftX=" & fShiftX & vbCrLf
        sDebug = sDebug & "ShiftY=" & fShiftY & vbCrLf
        sDebug = sDebug & "ShiftZ=" & fShiftZ & vbCrLf
        sDebug = sDebug & "ScaleX=" & fScaleX & vbCrLf
        sDebug = sDebug & "ScaleY=" & fScaleY & vbCrLf
        sDebug = sDebug & "ScaleZ=" & fScaleZ & vbCrLf
        ' Rotations print as plain integers; for example, RotateX=90.
        sDebug = sDebug & "RotateX=" & iRotateX & vbCrLf
        sDebug = sDebug & "RotateY=" & iRotateY & vbCrLf
        sDebug = sDebug & "RotateZ=" & iRotateZ & vbCrLf
        ' Clone is printed from the stored flag, so it reflects the shifts as of the last shift
        ' assignment.
        sDebug = sDebug & "Clone=" & BooleanToInt(bClone) & vbCrLf
        sDebug = sDebug & "CShiftX=" & fCShiftX & vbCrLf
        sDebug = sDebug & "CShiftY=" & fCShiftY & vbCrLf
        sDebug = sDebug & "CShiftZ=" & fCShiftZ & vbCrLf
        sDebug = sDebug & "CScaleX=" & fCScaleX & vbCrLf
        sDebug = sDebug & "CScaleY=" & fCScaleY & vbCrLf
        sDebug = sDebug & "CScaleZ=" & fCScaleZ & vbCrLf
        ' With the defaults, this line reads "Precision=-1", which tells an unset precision apart
        ' from 0.
        sDebug = sDebug & "Precision=" & iPrecision & vbCrLf
        ' With the defaults, the three colour lines read 200, 200 and 250.
        sDebug = sDebug & "DefColR=" & iDefColR & vbCrLf
        sDebug = sDebug & "DefColG=" & iDefColG & vbCrLf
        sDebug = sDebug & "DefColB=" & iDefColB & vbCrLf
        sDebug = sDebug & "Shadow=" & iShadow & vbCrLf
        sDebug = sDebug & "Alpha=" & iAlpha & vbCrLf
        ' The default ScaleFactor prints as "ScaleFactor=1", with no decimal part.
        sDebug = sDebug & "ScaleFactor=" & dScaleFactor & vbCrLf
        sDebug = sDebug & "NewColPerObj=" & iNewColPerObj & vbCrLf
        sDebug = sDebug & "NewFilePerObj=" & iNewFilePerObj & vbCrLf
        sDebug = sDebug & "PreserveCmts=" & iPreserveCmts & vbCrLf
        sDebug = sDebug & "AutoScale=" & iAutoScale & vbCrLf
        ' CenterObject is the last entry, so the text always ends with CR+LF rather than with a
        ' bare value.
        sDebug = sDebug & "CenterObject=" & iCenterObject & vbCrLf
        ' Normal error handling is restored here, so any error after this point propagates to the
        ' caller instead of being skipped.
        On Error GoTo 0

        ' Assigning to the function name sets the return value, and Exit Function then leaves with
        ' that string.
        DebugOutPut = sDebug
        Exit Function

    End Function

End Class
End Namespace
