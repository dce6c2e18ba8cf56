' Chooses a reader class from a format name and runs it against a fresh ConvertToVOBJ, which
' receives a copy of this object's output settings. The steps run in order: copy settings, choose
' the reader, set its defaults, Init, ConvertObject, Terminate, then merge messages. The reader is
' held as Object, so its default fields and ConvertObject are bound at run time. An unknown format
' returns before Init and leaves only a message.
Option Compare Text
Option Explicit On
Namespace VOBJTool
Public Class Converter

    Public In3 As String
    Public Out3 As String

    'General
    Public OffX As Long = 0
    Public OffY As Long = 0
    Public OffZ As Long = 0
    ''' <summary>
    ''' &amp;HC8 is 200, &amp;HFF is 255 and &amp;HA is 10. These go both to ConvertToVOBJ and to
    ''' the reader as its defaults.
    ''' </summary>
    Public DefColR As Integer = &HC8
    Public DefColG As Integer = &HC8
    Public DefColB As Integer = &HC8
    Public Alpha As Integer = &HFF
    Public Shadow As Integer = &HA
    Public Precision As Integer = -1
    Public ScaleFactor As Double = 1

    Public NewFilePerObj As Integer = 0
    Public PreserveCmts As Integer = 1
    Public NewColPerObj As Integer = 1

    Public AutoScale As Integer = 0

    Public CenterObject As Integer = 0

    Public OutMessage As String = ""

    Private oConv As ConvertToVOBJ

    Public Function Convert(sFormat As String)

        'Parse output preferences
        Dim convertTo As New ConvertToVOBJ()

        ' Trimming and lowercasing lets input such as " ASC " match the cases below.
        sFormat = Trim(LCase(sFormat))

        convertTo.In3 = Me.In3
        convertTo.Out3 = Me.Out3
        convertTo.OffX = Me.OffX
        convertTo.OffY = Me.OffY
        convertTo.OffZ = Me.OffZ
        convertTo.DefColR = Me.DefColR
        convertTo.DefColG = Me.DefColG
        convertTo.DefColB = Me.DefColB
        convertTo.Alpha = Me.Alpha
        convertTo.Shadow = Me.Shadow
        convertTo.Precision = Me.Precision
        convertTo.ScaleFactor = Me.ScaleFactor

        convertTo.NewFilePerObj = Me.NewFilePerObj
        convertTo.PreserveCmts = Me.PreserveCmts
        convertTo.NewColPerObj = Me.NewColPerObj
        convertTo.AutoScale = Me.AutoScale
        convertTo.NewFilePerObj = Me.NewFilePerObj
        convertTo.CenterObject = Me.CenterObject

        'Parse input format selection

        Dim oRef As Object = Nothing

        Select Case sFormat

            Case "gvo"

                oRef = New GVO2VOBJ

            Case "asc"

                oRef = New ASC2VOBJ

            Case "ase"

                ' Both "asc" and "ase" are handled by ASC2VOBJ.
                oRef = New ASC2VOBJ

            Case "raw"

                oRef = New Raw2Vobj

            Case "txt"

                oRef = New Txt2Vobj

            Case "obj"

                oRef = New Obj2VOBJ

            Case "wrl"

                oRef = New WRL2VOBJ

            Case "plg"

                oRef = New PLG2VOBJ

            Case "rwx"

                oRef = New RWX2VOBJ

            Case "off"

                oRef = New OFF2VOBJ

            Case Else

                ' Plain assignment here replaces any earlier message, unlike the append at the end
                ' of the method.
                OutMessage = "Input format '" & sFormat & "' not supported.<br>"


                Return Nothing

        End Select

        ' Late bound: each reader class must expose DefaultR, DefaultG, DefaultB, DefaultAlpha and
        ' DefaultShadow.
        oRef.DefaultR = Me.DefColR
        oRef.DefaultG = Me.DefColG
        oRef.DefaultB = Me.DefColB

        oRef.DefaultAlpha = Me.Alpha
        oRef.DefaultShadow = Me.Shadow

        'Initialize converter for vobj read and vobj write

        convertTo.Init()

        ' Errors raised by the reader are recorded in OutMessage, and Terminate always runs.
        On Error Resume Next
        oRef.ConvertObject(Me.In3, Me.Out3, convertTo)
        Dim sErr As String = ""
        ' The description is read before On Error GoTo 0, because that statement resets Err.
        If Err.Number <> 0 Then sErr = "Conversion failed: " & Err.Description & "<br>"
        On Error GoTo 0
        convertTo.Terminate()

        ' Messages accumulate across calls, with the reader's text placed before any failure note.
        Me.OutMessage &= oRef.OutMessage & sErr

    End Function

    Public Sub New()

    End Sub

End Class
End Namespace
