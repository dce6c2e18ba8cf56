' Paints a label by hand: a horizontal gradient over the whole area, centred text and the same
' three-pixel hatched bevel as the button, lighter along the top and left and darker along the
' bottom and right. The colours come from two fields behind BeginColor and EndColor, with no
' disabled variant.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace VOBJTool
Public Class GLabel
    Inherits Label

#Region "Variables"

    Private cLeft As Color = SystemColors.ActiveCaption
    Private cRight As Color = SystemColors.Control

#End Region

#Region "Properties"

    ''' <summary>
    ''' BeginColor maps to cRight, painted at the right edge; EndColor maps to cLeft, painted at the
    ''' left edge.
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

#End Region

#Region "Paint"

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim p1 As New Point(0, 0)
        ' Points at x = 0 and x = Width make a left-to-right gradient; on a 100-pixel label it
        ' reaches cRight at x = 100.
        Dim p2 As New Point(Width, 0)

        Dim oBrush As New LinearGradientBrush(p1, p2, cLeft, cRight)

        Dim oHB1 As New HatchBrush(HatchStyle.Percent90, Color.Gray)
        Dim oHB2 As New HatchBrush(HatchStyle.Percent90, Color.Black)

        Dim bgr As New Rectangle(0, 0, Me.Width, Me.Height)
        e.Graphics.FillRectangle(oBrush, bgr)

        Dim oFillBrush As New SolidBrush(ForeColor)
        Dim format As New StringFormat

        format.Alignment = StringAlignment.Center

        Dim layoutRect As New RectangleF(0, (Me.Height / 2) - (Me.Font.Height / 2), Me.Width, Me.Height)


        ' Text is drawn as stored, so an ampersand appears literally.
        e.Graphics.DrawString(Me.Text, Me.Font, oFillBrush, layoutRect, format)

        Dim r1 As New Rectangle(0, 0, Me.Width - 3, 3)
        e.Graphics.FillRectangle(oHB1, r1)

        Dim r2 As New Rectangle(0, 0, 3, Me.Height - 3)
        e.Graphics.FillRectangle(oHB1, r2)

        Dim r3 As New Rectangle(0, Me.Height - 3, Me.Width, 3)
        e.Graphics.FillRectangle(oHB2, r3)

        Dim r4 As New Rectangle(Me.Width - 3, 0, 3, Me.Height)
        e.Graphics.FillRectangle(oHB2, r4)

        format.Dispose()
        oFillBrush.Dispose()
        oHB2.Dispose()
        oHB1.Dispose()
        oBrush.Dispose()

    End Sub

#End Region

End Class
End Namespace
