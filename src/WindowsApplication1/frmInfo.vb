' Shows an information form with a Back button that closes it and a QUIT button that ends the
' whole program. On Load the buttons are built and wired, then laid out along the bottom, and the
' form is moved to the top/left position held in Interfaces. Every Resize lays the buttons out
' again so they keep to the bottom corners.
Namespace WindowsApplication1
Public Class frmInfo

#Region "Private data"

    ' GUI 
    Private btnClose As GButton
    Private btnQuit As GButton       ' "QUIT" button

#End Region

#Region "Form controls"
    Private Sub AddFormControls()
        ' Add form controls.  (Presently buttons.)
        Dim width As Integer
        Dim height As Integer

        ' BACK button
        '  Back to the opening screen.
        btnClose = New GButton
        btnClose.BeginColor = Color.Blue
        btnClose.EndColor = Color.White
        btnClose.Name = "btnClose"
        btnClose.Font = New Font("Verdana", 16, FontStyle.Bold)
        btnClose.FlatStyle = FlatStyle.Standard
        btnClose.UseMnemonic = True
        btnClose.ForeColor = Color.White
        btnClose.Text = "&Back"
        width = 120
        height = 50
        btnClose.Width = width
        btnClose.Height = height
        btnClose.Enabled = True
        btnClose.Cursor = Cursors.Hand
        ' With DialogResult OK, clicking Back on a form opened with ShowDialog also ends the
        ' dialog and returns OK to the caller, and the Click handler's Close also shuts a form
        ' shown non-modally.
        btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        btnClose.CreateControl()
        Me.Controls.Add(btnClose)
        AddHandler btnClose.Click, AddressOf btnClose_Click

        ' QUIT button.
        btnQuit = New GButton
        btnQuit.BeginColor = Color.Red
        btnQuit.EndColor = Color.White
        btnQuit.Name = "btnQuit"
        btnQuit.Font = New Font("Verdana", 12, FontStyle.Bold)
        btnQuit.FlatStyle = FlatStyle.Standard
        btnQuit.UseMnemonic = True
        btnQuit.ForeColor = Color.White
        btnQuit.Text = "&QUIT"
        width = 120
        height = 50
        btnQuit.Width = width
        btnQuit.Height = height
        btnQuit.Enabled = True
        btnQuit.Cursor = Cursors.Hand
        btnQuit.CreateControl()
        Me.Controls.Add(btnQuit)
        AddHandler btnQuit.Click, AddressOf btnQuit_Click

    End Sub
#End Region

#Region "Form controls processing."
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.Close()

    End Sub
    ''' <summary>
    ''' End stops the process at once and does not raise the forms' closing events, whereas Back
    ''' only closes this form.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' QUIT the program.
        End
    End Sub
#End Region

#Region "Size the form"
    ' Place the buttons along the bottom of the form.
    Private Sub PositionFormControls()

        ' The null checks matter because Resize can be raised before Load has created the buttons.
        If (Not btnClose Is Nothing) Then
            ' Top sits 40 pixels above the bottom edge: for a form 400 high and a 50-high button,
            ' Top = 400 - 50 - 40 = 310.
            btnClose.Top = Me.Height - btnClose.Height - 40
            btnClose.Left = 30
            btnClose.Visible = True
            btnClose.BringToFront()
        End If

        If (Not btnQuit Is Nothing) Then
            btnQuit.Top = Me.Height - btnQuit.Height - 40
            ' Right-aligned with a 10-pixel margin: a 500-wide form gives Left = 500 - 120 - 10 =
            ' 370.
            btnQuit.Left = Me.Width - btnQuit.Width - 10
            btnQuit.Visible = True
        End If

    End Sub
#End Region

#Region "Form events"
    Private Sub frmInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddFormControls()
        ' Must follow AddFormControls, since before that both buttons are Nothing and nothing
        ' would be placed.
        PositionFormControls()

        ' Set top/left form position.
        Me.Top = WindowsApplication1.Interfaces.MainFormTopPosition
        Me.Left = WindowsApplication1.Interfaces.MainFormLeftPosition
    End Sub

    Private Sub frmInfo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        PositionFormControls()
    End Sub
#End Region

End Class
End Namespace
