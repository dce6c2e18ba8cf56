Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Text.RegularExpressions

Namespace VOBJTool
''' <summary>
''' Stand-in for the Windows Forms WebBrowser that frmProcessing.vb creates at run time for its
''' message log. Mono's WebBrowser has no HTML engine, so DocumentText never takes the page and the
''' page's script sendprocessingmsg cannot run. This plain text box keeps the page it is given and
''' does what that script does: each message is shown as a line of text with its markup dropped, a
''' "Please Wait" line is replaced by the next message, and FLUSH clears the log.
''' </summary>
Public Class WebBrowser
    Inherits System.Windows.Forms.TextBox

    Private sDocumentText As String = ""
    Private iWaitLength As Integer = 0
    Private oDocument As ScriptDocument

    Public Sub New()
        Me.Multiline = True
        Me.ReadOnly = True
        Me.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BackColor = Color.FromArgb(&HEE, &HEE, &HFF)
        oDocument = New ScriptDocument(Me)
    End Sub

    Public Property ScrollBarsEnabled As Boolean
    Public Property AllowNavigation As Boolean

    ''' <summary>
    ''' The page source; it is kept as given and reads back the same.
    ''' </summary>
    Public Property DocumentText() As String
        Get
            DocumentText = sDocumentText
        End Get
        Set(ByVal Value As String)
            sDocumentText = Value
        End Set
    End Property

    Public ReadOnly Property Document() As ScriptDocument
        Get
            Document = oDocument
        End Get
    End Property

    ''' <summary>
    ''' The page's script functions; only sendprocessingmsg(smsg, bwait) exists.
    ''' </summary>
    Public Class ScriptDocument
        Private oBrowser As WebBrowser

        Public Sub New(ByVal Browser As WebBrowser)
            oBrowser = Browser
        End Sub

        Public Function InvokeScript(ByVal sName As String, ByVal args As Object()) As Object
            If sName = "sendprocessingmsg" Then oBrowser.SendProcessingMsg(CStr(args(0)), CStr(args(1)))
            InvokeScript = Nothing
        End Function
    End Class

    Private Sub SendProcessingMsg(ByVal smsg As String, ByVal bwait As String)
        Dim sLine, sText As String
        sLine = Regex.Replace(smsg, "<br\s*/?>", vbCrLf, RegexOptions.IgnoreCase)
        sLine = Regex.Replace(sLine, "<[^>]*>", "")
        sLine = Replace(sLine, "&nbsp;", " ")
        sText = Me.Text
        ' A pending wait line is cut off before the new message is added.
        If iWaitLength > 0 Then
            sText = Strings.Left(sText, Len(sText) - iWaitLength)
            iWaitLength = 0
        End If
        If bwait = "X" Then
            sLine = sLine & " Please Wait ..." & vbCrLf
            iWaitLength = Len(sLine)
        Else
            sLine = sLine & vbCrLf
        End If
        sText = sText & sLine
        If Regex.Replace(smsg, "<[^>]*>", "") = "FLUSH" Then
            sText = ""
            iWaitLength = 0
        End If
        Me.Text = sText
        ' Keeps the newest message in view.
        Me.SelectionStart = Len(sText)
        Me.ScrollToCaret()
    End Sub
End Class
End Namespace
