' Holds four-point polygons with color, alpha, shadow and an optional comment, tracks how many
' distinct colors they use, and writes them out either as "Poly" definition lines or as a debug
' table. Add fills the spare last slot, grows the array and records the color in a pipe-delimited
' string; PolyDef and DebugDump then read the first Count entries. PreserveCmts decides whether
' comments reach the PolyDef output.
Option Compare Text
Option Explicit On
Option Strict On

Namespace WindowsApplication1
Public Class QuadPolyList

    Public Count As Integer = 0
    Public Polygons(0) As Polygon
    Public PreserveCmts As Integer = 1
    ''' <summary>
    ''' Pipe-delimited set of color numbers already seen, such as "3|7|"; it starts empty and only
    ''' Add appends to it.
    ''' </summary>
    Private UsedCOlorsList As String
    Public UsedColorsCount As Integer

    Public Sub New()
        Polygons(0) = New Polygon
    End Sub

    Public Sub Terminate()
        Polygons = Nothing
    End Sub
    Public Sub Add(ByVal P1 As Integer, ByVal P2 As Integer, ByVal P3 As Integer, ByVal P4 As Integer, ByVal Color As Integer, ByVal Alpha As Integer, ByVal Shadow As Integer, ByVal Comment As String)
        Polygons(Count).P1 = P1
        Polygons(Count).P2 = P2
        Polygons(Count).P3 = P3
        Polygons(Count).P4 = P4
        Polygons(Count).Color = Color
        Polygons(Count).Alpha = Alpha
        Polygons(Count).Shadow = Shadow
        Polygons(Count).Comment = Comment

        Count += 1
        ReDim Preserve Polygons(Count)
        Polygons(Count) = New Polygon

        ' A leading pipe is added so the first entry also matches as "|n|". With "3|7|", color 7
        ' searches for "|7|" in "|3|7|" and is found, while 37 is not, so UsedColorsCount counts
        ' each color once.
        If InStr("|" & UsedCOlorsList, "|" & CStr(Color) & "|") = 0 Then
            UsedCOlorsList &= CStr(Color) & "|"
            UsedColorsCount += 1
        End If

    End Sub
    Public Function PolyDef() As String
        Dim sRet As String = ""

        If Count > 0 Then
            Dim i As Integer
            For i = 0 To Count - 1
                ' Produces lines like "Poly 1,2,3,4,5,255,0", with the fields in the order P1 to
                ' P4, Color, Alpha, Shadow.
                sRet &= "Poly " & CStr(Polygons(i).P1) & "," & CStr(Polygons(i).P2) & "," & CStr(Polygons(i).P3) & "," & CStr(Polygons(i).P4) & "," & CStr(Polygons(i).Color) & "," & CStr(Polygons(i).Alpha) & "," & CStr(Polygons(i).Shadow)
                If Polygons(i).Comment <> "" And PreserveCmts = 1 Then
                    sRet &= "; " & Polygons(i).Comment
                End If
                sRet &= vbCrLf
                ' Lets the UI process pending messages between polygons while a long list is being
                ' built.
                My.Application.DoEvents()
            Next
        End If

        Return sRet
    End Function
    Public Function DebugDump(ByVal iIndent As Integer) As String
        Dim sReturn As String = ""
        Dim i As Integer

        sReturn &= Space(iIndent) & "Count=" & Count & " | PreserveCmts=" & PreserveCmts & vbCrLf
        sReturn &= Space(iIndent) & vbCrLf

        sReturn &= Space(iIndent) & "Polygons:" & vbCrLf
        sReturn &= Space(iIndent) & "#         |P1    |P2    |P3    |P4    |Color |Alpha |Shadow |Comment       " & vbCrLf
        sReturn &= Space(iIndent) & Replace$(Space(93), " ", "-") & vbCrLf
        If Count = 0 Then
            sReturn &= Space(iIndent) & "no-data" & vbCrLf
        Else
            For i = 0 To Count - 1
                sReturn &= Space(iIndent) & Left$(CStr(i) & Space(10), 10) & "|"
                sReturn &= Left$(CStr(Polygons(i).P1) & Space(6), 6) & "|"
                sReturn &= Left$(CStr(Polygons(i).P2) & Space(6), 6) & "|"
                sReturn &= Left$(CStr(Polygons(i).P3) & Space(6), 6) & "|"
                sReturn &= Left$(CStr(Polygons(i).P4) & Space(6), 6) & "|"
                sReturn &= Left$(CStr(Polygons(i).Color) & Space(6), 6) & "|"
                sReturn &= Left$(CStr(Polygons(i).Alpha) & Space(6), 6) & "|"
                sReturn &= Left$(CStr(Polygons(i).Shadow) & Space(7), 7) & "|"
                sReturn &= Left$(Polygons(i).Comment & Space(32), 32) & vbCrLf
            Next
        End If

        Return sReturn
    End Function
End Class
End Namespace
