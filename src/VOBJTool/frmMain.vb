' Declares the main tool window's controls and starting state: a file-or-folder choice, On/Off
' radio pairs for centering and flipping along each of X, Y and Z, and several custom GButton
' fields. Dispose releases the designer's component container before the base form cleans up.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text


Namespace VOBJTool
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    ''' <summary>
    ''' The designer-declared controls stay Nothing until InitializeComponent runs, so any setup
    ''' touching them must come after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True) and only when
            ' the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblPropScaleClone As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents InUseFile As System.Windows.Forms.RadioButton
    Friend WithEvents InUseFolder As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Radio buttons are mutually exclusive only within their parent container, so each axis's
    ''' On/Off pair needs its own panel to be set independently.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.Panel
    Friend WithEvents CenterXOff As System.Windows.Forms.RadioButton
    Friend WithEvents CenterXOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.Panel
    Friend WithEvents FlipXOff As System.Windows.Forms.RadioButton
    Friend WithEvents FlipXOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.Panel
    Friend WithEvents CenterYOff As System.Windows.Forms.RadioButton
    Friend WithEvents CenterYOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.Panel
    Friend WithEvents FlipZOff As System.Windows.Forms.RadioButton
    Friend WithEvents FlipZOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.Panel
    Friend WithEvents CenterZOff As System.Windows.Forms.RadioButton
    Friend WithEvents CenterZOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.Panel
    Friend WithEvents FlipYOff As System.Windows.Forms.RadioButton
    Friend WithEvents FlipYOn As System.Windows.Forms.RadioButton
#End Region

#Region " Initialize "

    Private Formloaded As Boolean = False
    Private bQuitting As Boolean = False

    Private AllOkay As Integer = 0

    ''' <summary>
    ''' These buttons are not declared WithEvents, so Handles clauses cannot bind to them; handlers
    ''' must be attached with AddHandler.
    ''' </summary>
    Private btnQuit As GButton
    Private btnGo As GButton
    Private btnHelp As GButton
    Private btnTools As GButton
    Private btnObjGen As GButton
    Private btnSet As GButton
    Private btnEdit As GButton


    ''' <summary>
    ''' Both scaling flags are Public and start False.
    ''' </summary>
    Public bPropscaleClone As Boolean = False
    Public bPropScale As Boolean = False

    Private OldWindowProc As Object

#End Region
End Class
End Namespace
