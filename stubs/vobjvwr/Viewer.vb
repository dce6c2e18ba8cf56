' Stand-in for the external VOBJ viewer (the renderer program is not part of this project).
' It is started as: vobjvwr.exe "<mesh file>" "f", reads the file plainly and shows in a window
' which object was sent: the file, its Name= and the counts of its points, polygons, colours
' and animations. It draws nothing.

Imports System
Imports System.IO
Imports System.Windows.Forms

Module Viewer

    Sub Main(ByVal args() As String)
        Dim sText As String = "VOBJ Viewer stand-in" & vbCrLf & "Args: " & String.Join(" ", args) & vbCrLf
        If args.Length = 0 OrElse Not File.Exists(args(0)) Then
            sText &= "No mesh file found."
        Else
            Dim sName As String = "", sFX As String = ""
            Dim iData, iPoly, iColor, iAnim As Integer
            For Each sLine As String In File.ReadAllLines(args(0))
                Dim s As String = sLine.Trim()
                Dim sKey As String = s.Split(" "c, "="c)(0).ToLowerInvariant()
                Select Case sKey
                    Case "name" : sName = s.Substring(Math.Min(5, s.Length))
                    Case "fx" : sFX = s.Substring(Math.Min(3, s.Length))
                    Case "data" : iData += 1
                    Case "poly" : iPoly += 1
                    Case "color" : iColor += 1
                    Case "animx", "animy", "animz" : iAnim += 1
                End Select
            Next
            sText &= "File: " & args(0) & vbCrLf & "FX=" & sFX & vbCrLf & "Name=" & sName & vbCrLf &
                "Points: " & iData & vbCrLf & "Polygons: " & iPoly & vbCrLf &
                "Colors: " & iColor & vbCrLf & "Anims: " & iAnim
        End If

        Dim frm As New Form With {.Text = "VOBJ Viewer (stand-in)", .Width = 520, .Height = 300}
        frm.Controls.Add(New Label With {.Dock = DockStyle.Fill, .Text = sText})
        Application.Run(frm)
    End Sub

End Module
