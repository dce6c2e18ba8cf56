' Collects diagnostic entries and renders them as plain text reports. A single pending LogMessage
' is held in oMsg: Updatedata overwrites its fields, and CompleteEntry appends it to the inherited
' list and replaces it with a fresh one, so each entry needs Updatedata followed by CompleteEntry.
' DumpFullMsg formats one stored entry and hands off to DumpVOBJ1 and DumpVOBJ2, which both call
' DumpVOBJ to write the attached ClsVOBJ objects as tab-separated tables. Option Compare Text
' makes every string comparison here case-insensitive, so an FX of "vector" is treated like
' "Vector".
Option Compare Text

Imports System.Text

Namespace VOBJTool
Public Class UpdateMessage
    Inherits CollectionBase
    ''' <summary>
    ''' The pending entry that Updatedata fills in; the constructor and CompleteEntry each create a
    ''' new one, so it is set whenever Updatedata runs.
    ''' </summary>
    Dim oMsg As LogMessage
    ''' <summary>
    ''' Incremented with each Add, so it counts the entries CompleteEntry has stored; this class
    ''' never decrements it.
    ''' </summary>
    Public idxcount As Integer = 0

    ''' <summary>
    ''' Private, so entries reach the list only through CompleteEntry.
    ''' </summary>
    Private Sub Add(ByVal value As LogMessage)
        List.Add(value)
        idxcount += 1
    End Sub

    Public ReadOnly Property Items() As CollectionBase
        Get
            Return List
        End Get
    End Property

    ''' <summary>
    ''' Casts the stored element back to LogMessage; an index outside 0 to Count - 1 makes the
    ''' underlying list throw ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As LogMessage
        Get
            Return CType(List.Item(Index), LogMessage)

        End Get
    End Property

    ''' <summary>
    ''' Prepares the first pending entry; its DateStamp is taken here, not when Updatedata is later
    ''' called.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        oMsg = New LogMessage
    End Sub

    ''' <summary>
    ''' Stores the current pending entry and starts a new one. LogMessage sets DateStamp when it is
    ''' constructed, so each entry's timestamp is the moment of the previous CompleteEntry or of
    ''' construction, not the moment its data was filled in. Calling this without Updatedata first
    ''' stores an entry whose fields were never assigned.
    ''' </summary>
    Public Sub CompleteEntry()
        Add(oMsg)
        oMsg = Nothing
        oMsg = New LogMessage
    End Sub

    ''' <summary>
    ''' Builds a multi-line report for one entry: the header fields, the Dump text between rules, a
    ''' Trace Listeners heading, then both object dumps in order. DumpVOBJ reads members of VOBJ1
    ''' and VOBJ2 directly, so both must be set on the entry for this call to complete.
    ''' </summary>
    Function DumpFullMsg(ByVal omega As LogMessage) As String
        Dim str As String = ""


        str = ""
        str += "Date/Time: " & omega.DateStamp & vbCrLf
        str += "ClassName: " & omega.ClassName & vbCrLf
        str += "SubRoutine: " & omega.SubRoutine & vbCrLf
        str += "ErrorNumber: " & omega.ErrorNumber & vbCrLf
        ' ErrorDesc and ErrorSrc are each followed by an extra blank line, which sets them apart
        ' in the report.
        str += "ErrorDesc: " & omega.ErrorDesc & vbCrLf & vbCrLf
        str += "ErrorSrc: " & omega.ErrorSrc & vbCrLf & vbCrLf
        ' Space(30) gives 30 spaces and Replace turns each one into "=", producing the
        ' 30-character rule used throughout the report.
        str += Replace(Space(30), " ", "=") & vbCrLf
        str += "Dump: " & vbCrLf
        str += Replace(Space(30), " ", "=") & vbCrLf
        str += omega.Dump & vbCrLf
        str += Replace(Space(30), " ", "=") & vbCrLf
        str += "Trace Listeners: " & vbCrLf
        str += Replace(Space(30), " ", "=") & vbCrLf
        Dim obj As Diagnostics.TraceListener
        For Each obj In omega.Listeners
            ' currently nothing to add here.
        Next
        str += DumpVOBJ1(omega) & vbCrLf
        str += DumpVOBJ2(omega) & vbCrLf

        Return str
    End Function

    ''' <summary>
    ''' Wraps the dump of VOBJ1 in a titled block framed by 30-character rules; DumpVOBJ2 does the
    ''' same for VOBJ2.
    ''' </summary>
    Function DumpVOBJ1(ByVal omeg As LogMessage) As String
        Dim str As String = ""
        str += "VOBJ Number 1 Dump" & vbCrLf
        str += Replace(Space(30), " ", "=") & vbCrLf
        str += DumpVOBJ(omeg.VOBJ1) & vbCrLf
        str += Replace(Space(30), " ", "=") & vbCrLf
        Return str
    End Function
    Function DumpVOBJ2(ByVal omeg As LogMessage) As String
        Dim str As String = ""
        str += "VOBJ Number 2 Dump" & vbCrLf
        str += Replace(Space(30), " ", "=") & vbCrLf
        str += DumpVOBJ(omeg.VOBJ2) & vbCrLf
        str += Replace(Space(30), " ", "=") & vbCrLf
        Return str
    End Function

    ''' <summary>
    ''' Writes the members of a ClsVOBJ as text: scalar properties and Comments fields as Name
    ''' ={value} lines, then tab-separated tables. The point table and the AnimPoints table are
    ''' always written, and the COLORS and Polygons tables only when FX equals "Vector". obj must
    ''' not be Nothing, because its members are read without a check.
    ''' </summary>
    Private Function DumpVOBJ(ByRef obj As ClsVOBJ) As String
        Dim str As String
        Dim i As Integer
        Dim ct As Integer

        str = ""
        str += "Public Properties" & vbCrLf
        str += "-----------------" & vbCrLf
        str += "FX ={" & obj.FX & "}" & vbCrLf
        str += "OrgFX ={" & obj.OrgFX & "}" & vbCrLf
        str += "Name ={" & obj.Name & "}" & vbCrLf
        str += "Colors ={" & obj.Colors & "}" & vbCrLf
        str += "Points ={" & obj.Points & "}" & vbCrLf
        str += "Surfaces ={" & obj.Surfaces & "}" & vbCrLf
        str += "AnimPoints ={" & obj.AnimPoints & "}" & vbCrLf
        str += "Comments" & vbCrLf
        str += "--------" & vbCrLf

        str += ".CommentsObj ={" & obj.Comments.CommentsObj & "}" & vbCrLf
        str += ".CommentsC ={" & obj.Comments.CommentsC & "}" & vbCrLf
        str += ".CommentsD ={" & obj.Comments.CommentsD & "}" & vbCrLf
        str += ".CommentsP ={" & obj.Comments.CommentsP & "}" & vbCrLf
        str += ".CommentsAX ={" & obj.Comments.CommentsAX & "}" & vbCrLf
        str += ".CommentsAY ={" & obj.Comments.CommentsAY & "}" & vbCrLf
        str += ".CommentsAZ ={" & obj.Comments.CommentsAZ & "}" & vbCrLf
        str += ".CommentsName ={" & obj.Comments.CommentsName & "}" & vbCrLf
        str += ".CommentsFX ={" & obj.Comments.CommentsFX & "}" & vbCrLf
        str += ".CommentsColors ={" & obj.Comments.CommentsColors & "}" & vbCrLf
        str += ".CommentsPoints ={" & obj.Comments.CommentsPoints & "}" & vbCrLf
        str += ".CommentsSurfaces ={" & obj.Comments.CommentsSurfaces & "}" & vbCrLf
        str += ".CommentsAnimPoints ={" & obj.Comments.CommentsAnimPoints & "}" & vbCrLf
        str += "PointCount ={" & obj.PointCount & "}" & vbCrLf
        str += "PolyCount ={" & obj.PolyCount & "}" & vbCrLf
        str += "ColorCount ={" & obj.ColorCount & "}" & vbCrLf
        str += "AnimXCount ={" & obj.AnimXCount & "}" & vbCrLf
        str += "AnimYCount ={" & obj.AnimYCount & "}" & vbCrLf
        str += "AnimZCount ={" & obj.AnimZCount & "}" & vbCrLf
        str += "AnimCount ={" & obj.AnimCount & "}" & vbCrLf
        str += "DupeCount ={" & obj.DupeCount & "}" & vbCrLf
        str += "MinX ={" & obj.MinX & "}" & vbCrLf
        str += "MaxX ={" & obj.MaxX & "}" & vbCrLf
        str += "MinY ={" & obj.MinY & "}" & vbCrLf
        str += "MaxY ={" & obj.MaxY & "}" & vbCrLf
        str += "MinZ ={" & obj.MinZ & "}" & vbCrLf
        str += "MaxZ ={" & obj.MaxZ & "}" & vbCrLf
        str += "SizeX ={" & obj.SizeX & "}" & vbCrLf
        str += "SizeY ={" & obj.SizeY & "}" & vbCrLf
        str += "SizeZ ={" & obj.SizeZ & "}" & vbCrLf
        str += "MaxSize ={" & obj.MaxSize & "}" & vbCrLf
        str += "CenterOffX ={" & obj.CenterOffX & "}" & vbCrLf
        str += "CenterOffY ={" & obj.CenterOffY & "}" & vbCrLf
        str += "CenterOffZ ={" & obj.CenterOffZ & "}" & vbCrLf
        str += "PolyWithDupePoints ={" & obj.PolyWithDupePoints & "}" & vbCrLf
        str += "Precision ={" & obj.Precision & "}" & vbCrLf & vbCrLf
        str += "PointIndex, Structure: "
        ' FX picks both the structure label and the column set: "Vector" selects the vertex
        ' columns, and any other value selects the VectorBall layout with BallID, Size and Alpha.
        If obj.FX = "Vector" Then str += "Vertex" Else str += "VectorBall"
        str += vbCrLf
        str += "----------------------------------" & vbCrLf
        If obj.FX = "Vector" Then
            str += "X" & vbTab & "Y" & vbTab & "Z" & vbTab & "NX" & vbTab & "NY" & vbTab & "NZ" & vbTab & "VX" & vbTab & "VY" & vbTab & "VZ" & vbTab & _
                "DX" & vbTab & "DY" & vbTab & "Comment" & vbTab & vbTab & "StatusFlag" & vbTab & "Repl" & vbTab & "OldID" & vbCrLf
            ' Both branches use PointCount as the row count; only the columns differ.
            ct = obj.PointCount
        Else
            str += "X" & vbTab & "Y" & vbTab & "Z" & vbTab & "NX" & vbTab & "NY" & vbTab & "NZ" & vbTab & "VX" & vbTab & "VY" & vbTab & "VZ" & vbTab & _
    "DX" & vbTab & "DY" & vbTab & "BallID" & vbTab & "Size" & vbTab & "Alpha" & vbTab & "Comment" & vbTab & vbTab & "StatusFlag" & vbTab & "Repl" & vbTab & "OldID" & vbCrLf
            ct = obj.PointCount
        End If
        ' Rows run from index 0 to ct - 1, so a PointCount of 3 prints rows 0, 1 and 2; the guard
        ' skips the loop when there are no points.
        If ct > 0 Then
            For i = 0 To ct - 1
                str += obj.PointIndex(i).X & vbTab
                str += obj.PointIndex(i).Y & vbTab
                str += obj.PointIndex(i).Z & vbTab
                str += obj.PointIndex(i).NX & vbTab
                str += obj.PointIndex(i).NY & vbTab
                str += obj.PointIndex(i).NZ & vbTab
                str += obj.PointIndex(i).VX & vbTab
                str += obj.PointIndex(i).VY & vbTab
                str += obj.PointIndex(i).VZ & vbTab
                str += obj.PointIndex(i).DX & vbTab
                str += obj.PointIndex(i).DY & vbTab

                ' Matches the header chosen above: the three ball-specific fields are written only
                ' for non-Vector objects, so each row carries the fields its header names.
                If obj.FX <> "Vector" Then
                    str += obj.PointIndex(i).BallID & vbTab
                    str += obj.PointIndex(i).Size & vbTab
                    str += obj.PointIndex(i).Alpha & vbTab
                End If
                str += obj.PointIndex(i).Comment & vbTab
                str += obj.PointIndex(i).StatusFlag & vbTab
                str += obj.PointIndex(i).Repl & vbTab
                str += obj.PointIndex(i).OldID & vbCrLf

            Next
        End If
        ' Colors and polygons are listed only for Vector objects; VectorBall dumps go straight on
        ' to the AnimPoints section.
        If obj.FX = "Vector" Then
            str += vbCrLf
            str += "COLORS " & vbCrLf
            str += "-------------------------------" & vbCrLf
            str += "ID" & vbTab & "R" & vbTab & "G" & vbTab & "B" & vbTab & _
            "Comment" & vbTab & vbTab & "StatusFlag" & vbTab & "Repl" & vbTab & "OldID" & vbCrLf

            ' ColorCount bounds the loop, so ColorIndex is read at indices 0 to ColorCount - 1.
            If obj.ColorCount > 0 Then
                For i = 0 To obj.ColorCount - 1
                    str += obj.ColorIndex(i).ID & vbTab
                    str += obj.ColorIndex(i).R & vbTab
                    str += obj.ColorIndex(i).G & vbTab
                    str += obj.ColorIndex(i).B & vbTab
                    str += obj.ColorIndex(i).Comment & vbTab
                    str += obj.ColorIndex(i).StatusFlag & vbTab
                    str += obj.ColorIndex(i).Repl & vbTab
                    str += obj.ColorIndex(i).OldID & vbCrLf
                Next
            End If

            str += vbCrLf

            str += "Polygons " & vbCrLf
            str += "-------------------------------" & vbCrLf
            str += "P1" & vbTab & "P2  P3  P4" & vbTab & "xP1 xP2" & vbTab & "xP3" & vbTab & "xP4" & vbTab & _
                "Color" & vbTab & "Alpha" & vbTab & "Shadow" & vbTab & "Comment" & vbTab & vbTab & "StatusFlag" & vbTab & _
                "Dups" & vbTab & "CClockWise" & vbTab & "Intersect" & vbTab & "TriOrdered" & vbTab & _
                "FaceNormal.X" & vbTab & "FaceNormal.Y" & vbTab & "FaceNormal.Z" & vbTab & "Repl" & vbTab & "OldID" & vbCrLf

            ' Each polygon row writes P1 to P4, then xP1 to xP4, then the attribute flags and the
            ' three FaceNormal components, following the header's order.
            If obj.PolyCount > 0 Then
                For i = 0 To obj.PolyCount - 1
                    str += obj.PolygonIndex(i).P1 & vbTab
                    str += obj.PolygonIndex(i).P2 & vbTab
                    str += obj.PolygonIndex(i).P3 & vbTab
                    str += obj.PolygonIndex(i).P4 & vbTab

                    str += obj.PolygonIndex(i).xP1 & vbTab
                    str += obj.PolygonIndex(i).xP2 & vbTab
                    str += obj.PolygonIndex(i).xP3 & vbTab
                    str += obj.PolygonIndex(i).xP4 & vbTab

                    str += obj.PolygonIndex(i).Color & vbTab
                    str += obj.PolygonIndex(i).Alpha & vbTab
                    str += obj.PolygonIndex(i).Shadow & vbTab
                    str += obj.PolygonIndex(i).Comment & vbTab
                    str += obj.PolygonIndex(i).StatusFlag & vbTab
                    str += obj.PolygonIndex(i).Dups & vbTab
                    str += obj.PolygonIndex(i).CClockWise & vbTab
                    str += obj.PolygonIndex(i).Intersect & vbTab
                    str += obj.PolygonIndex(i).TriOrdered & vbTab
                    str += obj.PolygonIndex(i).FaceNormal.X & vbTab
                    str += obj.PolygonIndex(i).FaceNormal.Y & vbTab
                    str += obj.PolygonIndex(i).FaceNormal.Z & vbTab
                    str += obj.PolygonIndex(i).Repl & vbTab
                    str += obj.PolygonIndex(i).OldID & vbCrLf

                Next
            End If
        End If
        ' The AnimPoints section is written for both structures; each row holds the X, Y and Z
        ' channel values followed by the shared StatusFlag, Repl and OldID.
        str += vbCrLf
        str += "AnimPoints " & vbCrLf
        str += "-------------------------------" & vbCrLf

        str += "Point" & vbTab
        str += "XSize" & vbTab
        str += "XSpeed" & vbTab
        str += "XOffset" & vbTab
        str += "XAType" & vbTab
        str += "XComment" & vbTab
        str += "XStatusFlag" & vbTab
        str += "YSize" & vbTab
        str += "YSpeed" & vbTab
        str += "YOffset" & vbTab
        str += "YAType" & vbTab
        str += "YComment" & vbTab
        str += "YStatusFlag" & vbTab
        str += "ZSize" & vbTab
        str += "ZSpeed" & vbTab
        str += "ZOffset" & vbTab
        str += "ZAType" & vbTab
        str += "ZComment" & vbTab
        str += "ZStatusFlag" & vbTab
        str += "StatusFlag" & vbTab
        str += "Repl" & vbTab
        str += "OldID" & vbCrLf

        ' AnimCount, not AnimXCount, AnimYCount or AnimZCount, sets how many AnimIndex rows are
        ' printed.
        If obj.AnimCount > 0 Then
            For i = 0 To obj.AnimCount - 1
                str += obj.AnimIndex(i).Point & vbTab
                str += obj.AnimIndex(i).XSize & vbTab
                str += obj.AnimIndex(i).XSpeed & vbTab
                str += obj.AnimIndex(i).XOffset & vbTab
                str += obj.AnimIndex(i).XAType & vbTab
                str += obj.AnimIndex(i).XComment & vbTab
                str += obj.AnimIndex(i).XStatusFlag & vbTab
                str += obj.AnimIndex(i).YSize & vbTab
                str += obj.AnimIndex(i).YSpeed & vbTab
                str += obj.AnimIndex(i).YOffset & vbTab
                str += obj.AnimIndex(i).YAType & vbTab
                str += obj.AnimIndex(i).YComment & vbTab
                str += obj.AnimIndex(i).YStatusFlag & vbTab
                str += obj.AnimIndex(i).ZSize & vbTab
                str += obj.AnimIndex(i).ZSpeed & vbTab
                str += obj.AnimIndex(i).ZOffset & vbTab
                str += obj.AnimIndex(i).ZAType & vbTab
                str += obj.AnimIndex(i).ZComment & vbTab
                str += obj.AnimIndex(i).ZStatusFlag & vbTab
                str += obj.AnimIndex(i).StatusFlag & vbTab
                str += obj.AnimIndex(i).Repl & vbTab
                str += obj.AnimIndex(i).OldID & vbCrLf
            Next
        End If
        Return str
    End Function

    ''' <summary>
    ''' Overwrites every field of the pending entry, and any argument left out resets its field to
    ''' the default shown; for example, calling it with only ClsN sets ErrorNumber to -1, ErrorDesc
    ''' to "Not Specified" and ErrorSrc to "N/A". If it is called twice before CompleteEntry, only
    ''' the second call's values are kept.
    ''' </summary>
    Sub Updatedata(Optional ByVal ClsN As String = "", Optional ByVal SubR As String = "", _
    Optional ByVal ErrN As Integer = -1, Optional ByVal ErrD As String = "Not Specified", _
      Optional ByVal ErrS As String = "N/A", Optional ByVal Dmp As String = "", Optional ByVal ov1 As ClsVOBJ = Nothing, Optional ByVal ov2 As ClsVOBJ = Nothing)
        oMsg.ClassName = ClsN
        oMsg.SubRoutine = SubR
        oMsg.ErrorNumber = ErrN
        oMsg.ErrorDesc = ErrD
        oMsg.ErrorSrc = ErrS
        oMsg.Dump = Dmp
        oMsg.VOBJ1 = ov1
        oMsg.VOBJ2 = ov2
    End Sub

End Class
End Namespace
