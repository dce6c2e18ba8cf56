' Holds one diagnostic entry: error details, an optional text dump, two ClsVOBJ values, and a
' timestamp fixed when the instance is created.
Namespace VOBJTool
Public Class LogMessage
    Public DateStamp As DateTime = Now()

    Public ClassName As String

    Public SubRoutine As String

    Public ErrorNumber As Integer

    Public ErrorDesc As String

    Public ErrorSrc As String

    Public Listeners As Diagnostics.TraceListenerCollection = Diagnostics.Debug.Listeners

    Public VOBJ1 As ClsVOBJ
    Public VOBJ2 As ClsVOBJ
    Public Dump As String

End Class
End Namespace
