' Subclasses the standard radio button without adding or overriding any members.
Option Strict On
Option Explicit On

Imports System
Namespace VOBJTool
Public Class RadioBtn

    Inherits System.Windows.Forms.RadioButton

End Class
End Namespace
