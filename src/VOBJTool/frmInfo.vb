' Declares the state of a Windows Forms dialog: several SourceGrid2 grids with buttons and count
' labels, a panel of inputs for adding an animation, labels for minimum, maximum and size on X, Y
' and Z, and working fields such as the loaded object and build flags. Option Compare Text makes
' string comparisons with = and Like in this file ignore case. The constructor builds the controls
' before anything uses them, and Dispose releases the component container before the base form is
' torn down.
Option Compare Text

Imports SourceLibrary.VOBJ.Structures
Imports SourceLibrary.WRL
Imports SourceLibrary.VOBJ
Imports System.Windows.Forms

Namespace VOBJTool
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInfo
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GridData As SourceGrid2.Grid
    Friend WithEvents GridColor As SourceGrid2.Grid
    Friend WithEvents GridPoly As SourceGrid2.Grid
    Friend WithEvents GridAnimX As SourceGrid2.Grid
    Friend WithEvents GridAnimY As SourceGrid2.Grid
    Friend WithEvents GridAnimZ As SourceGrid2.Grid
    Friend WithEvents btnColors As System.Windows.Forms.Button
    Friend WithEvents btnData As System.Windows.Forms.Button
    Friend WithEvents btnPoly As System.Windows.Forms.Button
    Friend WithEvents btnAnimX As System.Windows.Forms.Button
    Friend WithEvents btnAnimY As System.Windows.Forms.Button
    Friend WithEvents btnAnimZ As System.Windows.Forms.Button
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents varFileName As System.Windows.Forms.Label
    Friend WithEvents inpAddAnim As System.Windows.Forms.Panel
    Friend WithEvents AType As System.Windows.Forms.ListBox
    Friend WithEvents ASpeed As System.Windows.Forms.TextBox
    Friend WithEvents ASize As System.Windows.Forms.TextBox
    Friend WithEvents inAnimInterval As System.Windows.Forms.TextBox
    Friend WithEvents inAnimTo As System.Windows.Forms.TextBox
    Friend WithEvents inAnimFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AOff As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnACancel As System.Windows.Forms.Button
    Friend WithEvents btnAAdd As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblAddAnim As System.Windows.Forms.Label
    Friend WithEvents dropShadow As System.Windows.Forms.Panel
    Friend WithEvents cntColors As System.Windows.Forms.Label
    Friend WithEvents cntData As System.Windows.Forms.Label
    Friend WithEvents cntPoly As System.Windows.Forms.Label
    Friend WithEvents cntAnimX As System.Windows.Forms.Label
    Friend WithEvents cntAnimY As System.Windows.Forms.Label
    Friend WithEvents cntAnimZ As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents nfoMinMax As System.Windows.Forms.Panel
    Friend WithEvents valSizeY As System.Windows.Forms.Label
    Friend WithEvents valMaxY As System.Windows.Forms.Label
    Friend WithEvents valMinY As System.Windows.Forms.Label
    Friend WithEvents valSizeZ As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents valSizeX As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents valMaxZ As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents valMaxX As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents valMinZ As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents valMinX As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents objName As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label

    ''' <summary>
    ''' These buttons are private Dim fields without WithEvents, so Handles clauses cannot bind to
    ''' them; any handler must be attached with AddHandler once the button exists.
    ''' </summary>
    Dim btnClose As GButton
    Dim btnQuit As GButton
    Dim btnRefresh As GButton
    Dim btnSave As GButton
    ''' <summary>
    ''' Declared As Object but created as a new ClsVOBJ when the form object is constructed, before
    ''' the constructor body runs, so it is never Nothing at first; member calls through it without
    ''' a cast are late-bound and resolved only at run time.
    ''' </summary>
    Friend oVOBJin As Object = New ClsVOBJ

    Dim oCol As OColor
    Dim oPoly As Polygon
    Dim oData As Vertex
    Dim oAnim As Anim
    Dim objChanged As Boolean = False
    Dim currSelected As String
    Friend aColors() As Cell
    ''' <summary>
    ''' Starts True for every new form, and is Friend so other code in the assembly can read or
    ''' change it.
    ''' </summary>
    Friend Building As Boolean = True
    Friend iPolyU As Integer
    Friend iAnimXU As Integer
    Friend iAnimYU As Integer
    Friend iAnimZU As Integer
    Dim cms As ContextMenuStrip
    Dim sMenu As List(Of String)
    Dim tsi As ToolStripMenuItem

    Dim mnMenu As MenuStrip
    Dim bGridBuild As Boolean = False
    ''' <summary>
    ''' A single As clause applies to every name before it, so all seven variables are typed as
    ''' IDataModel and all start as Nothing.
    ''' </summary>
    Dim l_TextBoxPoint, l_TextBoxD, l_TextBoxDOff, l_TextBoxShadow, l_TextBoxAlpha, l_TextBoxCol, l_TextBox As SourceGrid2.DataModels.IDataModel
    ''' <summary>
    ''' These three counters start at zero for each form instance.
    ''' </summary>
    Dim AXCnt As Integer = 0
    Dim AYCnt As Integer = 0
    Dim AZCnt As Integer = 0
    ''' <summary>
    ''' Created by its initializer, so it exists before InitializeComponent runs; because it is
    ''' WithEvents, assigning another grid to it moves any Handles-based handlers from the old grid
    ''' to the new one.
    ''' </summary>
    Public WithEvents MyGrid As SourceGrid2.Grid = New SourceGrid2.Grid
    Dim m_Enum As ContextMenuItems

    ''' <summary>
    ''' InitializeComponent must run first, since every WithEvents control above stays Nothing until
    ''' it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if releasing the components
        ' throws.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects must not be touched; components is Nothing when no container was created, so
            ' the check avoids a null reference.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
