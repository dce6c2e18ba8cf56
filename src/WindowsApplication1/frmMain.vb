' Declares the main window's controls and state as one part of a partial form class. The
' constructor builds the controls through InitializeComponent, and Dispose releases the component
' container before the base form. Option Compare Text makes string comparisons and Like in this
' file ignore case.
Option Compare Text

Namespace WindowsApplication1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The control fields below have no initializers, so they hold Nothing until
    ''' InitializeComponent assigns them; no code should touch them before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when called from a finalizer, and managed objects must not be
            ' touched then; components may also never have been assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally ensures the base form is disposed even if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and reassigning a field moves those
    ''' handlers to the new object.
    ''' </summary>
    Friend WithEvents lblQualaZa As System.Windows.Forms.Label
    Friend WithEvents lblToolTitle As System.Windows.Forms.Label
    Friend WithEvents lblOSDMHeader As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents DialogOut As System.Windows.Forms.Button
    Friend WithEvents DialogIn2 As System.Windows.Forms.Button
    Friend WithEvents Viewer As System.Windows.Forms.Button
    Friend WithEvents InfoTool As System.Windows.Forms.Button
    Friend WithEvents DialogIn1 As System.Windows.Forms.Button
    Friend WithEvents CloneOn As System.Windows.Forms.PictureBox
    Friend WithEvents CloneOff As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OutUseInput As System.Windows.Forms.RadioButton
    Friend WithEvents OutUseCustom As System.Windows.Forms.RadioButton
    Friend WithEvents btnPropScaleClone As System.Windows.Forms.Button
    Friend WithEvents btnPropScale As System.Windows.Forms.Button
    Friend WithEvents lblpropScale As System.Windows.Forms.Label
    Friend WithEvents lblPropScaleClone As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents InUseFile As System.Windows.Forms.RadioButton
    Friend WithEvents InUseFolder As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The GroupBox fields are Panels despite their names, so they have no caption and expose only
    ''' Panel members.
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

    ''' <summary>
    ''' Dim at class level makes this field Private to frmMain, the same as AllOkay below.
    ''' </summary>
    Dim Formloaded As Boolean = False

    Dim AllOkay As Integer = 0

    ''' <summary>
    ''' These fields are not WithEvents, so their events need AddHandler rather than Handles
    ''' clauses.
    ''' </summary>
    Private btnQuit As GButton
    Private btnGo As GButton
    Private btnHelp As GButton
    Private btnTools As GButton
    Private btnObjGen As GButton
    Private btnSet As GButton
    Private btnEdit As GButton

    ''' <summary>
    ''' Both flags are Public, so code outside the form can read or set them; they start False.
    ''' </summary>
    Public bPropscaleClone As Boolean = False
    Public bPropScale As Boolean = False

    ''' <summary>
    ''' Declared as Object, this field can hold any value and starts as Nothing.
    ''' </summary>
    Private OldWindowProc As Object

End Class
End Namespace
