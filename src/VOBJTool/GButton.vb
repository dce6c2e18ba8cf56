' Paints a push button by hand: an inset vertical gradient, centred caption and a three-pixel
' hatched bevel. OnPaint reads the colour fields behind the public properties and, on each
' repaint, picks the enabled or disabled set from Enabled. Disabled defaults come from
' initialisers and the constructor, so later setter calls replace them.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Namespace VOBJTool
Public Class GButton
    Inherits System.Windows.Forms.Button

#Region "Variables"

    ''' <summary>
    ''' cLeft fills the top of the gradient and cRight the bottom; the D fields serve when the
    ''' button is disabled.
    ''' </summary>
    Private cLeft As Color = SystemColors.ActiveCaption
    Private cRight As Color = SystemColors.Control
    Private cLeftD As Color
    Private cRightD As Color = Color.Black
    Private cForeD As Color

#End Region

#Region "Properties"

    ''' <summary>
    ''' BeginColor maps to cRight, the bottom colour; EndColor maps to cLeft, the top colour.
    ''' </summary>
    Public Property BeginColor() As Color
        Get
            BeginColor = cRight
        End Get
        Set(ByVal Value As Color)
            cRight = Value
        End Set
    End Property

    Public Property EndColor() As Color
        Get
            EndColor = cLeft
        End Get
        Set(ByVal Value As Color)
            cLeft = Value
        End Set
    End Property

    Public Property BeginColorDisabled() As Color
        Get
            BeginColorDisabled = cRightD
        End Get
        Set(ByVal Value As Color)
            cRightD = Value
        End Set
    End Property

    Public Property EndColorDisabled() As Color
        Get
            EndColorDisabled = cLeftD
        End Get
        Set(ByVal Value As Color)
            cLeftD = Value
        End Set
    End Property

    Public Property ForeColorDisabled() As Color
        Get
            Return cForeD
        End Get
        Set(ByVal Value As Color)

            cForeD = Value

        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' The disabled top colour is built from a colour description string through two helper
        ' conversions.
        cLeftD = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=204,G=170,B=170]"))
        cForeD = Color.DarkGray

    End Sub

#End Region

#Region "Paint"

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim starty As Integer
        Dim endy As Integer
        Dim startcolor As Color
        Dim endcolor As Color
        Dim oFillBrush As SolidBrush
        Dim oHB1 As HatchBrush
        Dim oHB2 As HatchBrush
        If Me.Enabled Then
            starty = 0
            endy = Me.Height
            startcolor = cLeft
            endcolor = cRight
            oFillBrush = New SolidBrush(Me.ForeColor)
            oHB1 = New HatchBrush(HatchStyle.Percent90, Color.Gray)
            oHB2 = New HatchBrush(HatchStyle.Percent90, Color.Black)
        Else
            starty = 0
            endy = Me.Height
            startcolor = cLeftD
            endcolor = cRightD
            oFillBrush = New SolidBrush(cForeD)
            oHB1 = New HatchBrush(HatchStyle.Percent90, Color.DarkGray)
            oHB2 = New HatchBrush(HatchStyle.Percent90, Color.Gray)
        End If

        Dim p1 As New Point(0, 0)
        ' Both points have x = 0, so the gradient runs top to bottom: on a 23-pixel-high button,
        ' startcolor sits at y = 0 and endcolor at y = 23.
        Dim p2 As New Point(starty, endy)

        Dim oBrush As New LinearGradientBrush(p1, p2, startcolor, endcolor)

        ' The fill is inset 2 pixels per side; the 3-pixel bevel strips drawn later cover that
        ' margin.
        Dim bgr As New Rectangle(2, 2, Me.Width - 4, Me.Height - 4)
        e.Graphics.FillRectangle(oBrush, bgr)
        Dim format As New StringFormat

        format.Alignment = StringAlignment.Center

        ' The text top is half the height minus half the font height, e.g. 23 / 2 - 13 / 2 = 5.
        Dim layoutRect1 As New RectangleF(0, (Me.Height / 2) - (Me.Font.Height / 2), Me.Width, Me.Height)
        Dim layoutstring As String
        layoutstring = Me.Text
        ' Only a leading ampersand is dropped, so "&OK" draws as "OK"; any later ampersand is
        ' drawn as is.
        If Strings.Left(layoutstring, 1) = "&" Then
            layoutstring = Strings.Right(layoutstring, layoutstring.Length - 1)
        End If

        e.Graphics.DrawString(layoutstring, Me.Font, oFillBrush, layoutRect1, format)

        ' The lighter top and left strips stop 3 pixels short, so the darker bottom and right
        ' strips, drawn after, own the corners.
        Dim r1 As New Rectangle(0, 0, Me.Width - 3, 3)
        e.Graphics.FillRectangle(oHB1, r1)

        Dim r2 As New Rectangle(0, 0, 3, Me.Height - 3)
        e.Graphics.FillRectangle(oHB1, r2)

        Dim r3 As New Rectangle(0, Me.Height - 3, Me.Width, 3)
        e.Graphics.FillRectangle(oHB2, r3)

        Dim r4 As New Rectangle(Me.Width - 3, 0, 3, Me.Height)
        e.Graphics.FillRectangle(oHB2, r4)

        oBrush.Dispose()
        format.Dispose()
        oFillBrush.Dispose()
        oHB1.Dispose()
        oHB2.Dispose()

    End Sub

#End Region

End Class
End Namespace
