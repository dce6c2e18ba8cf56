' Subclasses the standard group box without adding or overriding any members.
Option Strict On
Option Explicit On

Imports System
Namespace VOBJTool
Public Class GrpBox

    Inherits System.Windows.Forms.GroupBox

End Class
End Namespace
