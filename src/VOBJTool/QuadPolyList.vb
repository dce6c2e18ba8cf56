' Collects four-corner polygons as vertex indexes with color, alpha, shadow and an optional
' comment, and counts the distinct colors as they arrive. It writes the polygons out either as
' "Poly" text lines or as a debug table. Add fills the spare slot at Count and appends a new blank
' one, and PolyDef then walks slots 0 to Count-1. Only Add touches the used-color tally, and
' nothing resets it.
Option Compare Text
Option Strict On
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace VOBJTool
Public Class QuadPolyList
    'this structure contains base items for this QuadPolyList
    'in addition to the basic poly items (P1, P2, etc) the line structure also carries color

    Public Count As Integer = 0
    Public Polygons() As Structures.Polygon
    ''' <summary>
    ''' Only the value 1 makes PolyDef keep comments; any other value drops them.
    ''' </summary>
    Public PreserveCmts As Integer = 1
    Public UsedColorsCount As Integer
    ''' <summary>
    ''' Starts as Nothing, which VB concatenation treats as an empty string, and grows as "color|"
    ''' entries.
    ''' </summary>
    Private UsedCOlorsList As String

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
        Polygons(Count) = New Structures.Polygon()

        ' The leading bar lets the first entry match too. For example, after colors 3 and 12 the
        ' list is "3|12|"; color 1 looks for "|1|" in "|3|12|", finds nothing, and is added, while
        ' color 12 finds "|12|" and is not counted again.
        If InStr("|" & UsedCOlorsList, "|" & CStr(Color) & "|", CompareMethod.Text) = 0 Then
            UsedCOlorsList = UsedCOlorsList & CStr(Color) & "|"
            UsedColorsCount = UsedColorsCount + 1
        End If

    End Sub

    Public Sub New()
        Count = 0
        ReDim Polygons(Count)
    End Sub

    Public Function PolyDef() As String
        Dim S As String = ""
        Dim X As Integer

        If Count > 0 Then
            For X = 0 To Count - 1

                ' For example, corners 1, 2, 3 and 4 with color 5, alpha 0 and shadow 1 give "Poly
                ' 1,2,3,4,5,0,1".
                S = S & "Poly " & CStr(Polygons(X).P1) & "," & CStr(Polygons(X).P2) & "," & CStr(Polygons(X).P3) & "," & CStr(Polygons(X).P4) & "," & CStr(Polygons(X).Color) & "," & CStr(Polygons(X).Alpha) & "," & CStr(Polygons(X).Shadow)

                ' The comment follows after "; " on the same line.
                If (Polygons(X).Comment <> "") And (PreserveCmts = 1) Then S = S & "; " & Polygons(X).Comment

                ' Lines always end in CR LF here, whereas DebugDump uses vbNewLine.
                S = S & vbCrLf

                ' Processes pending window messages after each polygon, so the interface keeps
                ' responding while long lists are built.
                My.Application.DoEvents()
            Next X
        End If

        Return S
    End Function


    'DEBUG functions
    Public Function DebugDump(ByVal iIndent As Integer) As String
        Dim S As String = ""

        Try
            S = S & Space(iIndent) & "Count=" & Count.ToString & " | PreserveCmts=" & PreserveCmts.ToString & VB.vbNewLine
            S = S & Space(iIndent) & VB.vbNewLine
            S = S & Space(iIndent) & "Polygons:" & VB.vbNewLine
            S = S & Space(iIndent) & "#         |P1    |P2    |P3    |P4    |Color |Alpha |Shadow |Comment       " & VB.vbNewLine
            ' The 93 dashes equal the 10-character index column, six 6-character columns, the
            ' 7-character Shadow column, the 32-character comment and seven bars.
            S = S & Space(iIndent) & Replace(Space(93), " ", "-") & VB.vbNewLine
            If Count = 0 Then
                S = S & Space(iIndent) & "no-data" & VB.vbNewLine
            Else
                Dim X As Integer
                For X = 0 To Count - 1
                    S = S & Space(iIndent) & Left(X.ToString & Space(10), 10) & "|"
                    S = S & Left(Polygons(X).P1.ToString & Space(6), 6) & "|"
                    S = S & Left(Polygons(X).P2.ToString & Space(6), 6) & "|"
                    S = S & Left(Polygons(X).P3.ToString & Space(6), 6) & "|"
                    S = S & Left(Polygons(X).P4.ToString & Space(6), 6) & "|"
                    S = S & Left(Polygons(X).Color.ToString & Space(6), 6) & "|"
                    S = S & Left(Polygons(X).Alpha.ToString & Space(6), 6) & "|"
                    S = S & Left(Polygons(X).Shadow.ToString & Space(7), 7) & "|"
                    ' Comments are padded or cut to 32 characters, wider than the header's Comment
                    ' label.
                    S = S & Left(Polygons(X).Comment & Space(32), 32) & VB.vbNewLine

                Next
            End If
        Catch ex As Exception
            Console.WriteLine("Error During DebugDump of QuadPolyList")
        End Try

        Return S
    End Function

End Class
End Namespace
