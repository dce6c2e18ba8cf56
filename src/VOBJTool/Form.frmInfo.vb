' Builds this information form's four gradient action buttons at run time and handles two of them.
' Back (btnClose) asks for confirmation before closing when objChanged is set, and closes directly
' otherwise. Refresh delegates to RefreshGrids. The other two buttons are wired to btnSave_click
' and btnQuit_Click. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports SourceGrid2
Imports SourceLibrary.Vobj
Imports System.Drawing.Drawing2D

Namespace VOBJTool
Partial Public Class frmInfo
    Inherits System.Windows.Forms.Form

#Region "Form Controls"


    ''' <summary>
    ''' All four buttons share the same font, size (120 by 45), white text and hand cursor, and
    ''' differ only in gradient start colour, name, caption and handler. Each button is created,
    ''' added to Controls and hooked to its Click handler, so calling this twice would add a second
    ''' set of buttons and handlers.
    ''' </summary>
    Private Sub AddFormControls()
        btnClose = New GButton
        btnClose.BeginColor = Color.Blue
        btnClose.EndColor = Color.White
        btnClose.Name = "btnClose"
        btnClose.Font = New Font("Verdana", 12, FontStyle.Bold)
        btnClose.FlatStyle = FlatStyle.Standard
        btnClose.UseMnemonic = True
        btnClose.ForeColor = Color.White
        ' Because UseMnemonic is True, the ampersand makes Alt+B activate this button and the
        ' letter is shown underlined.
        btnClose.Text = "&Back"
        btnClose.Width = 120
        btnClose.Height = 45
        btnClose.Enabled = True
        btnClose.Cursor = Cursors.Hand
        btnClose.DialogResult = DialogResult.OK
        btnClose.CreateControl()
        Controls.Add(btnClose)
        AddHandler btnClose.Click, AddressOf btnClose_Click

        btnRefresh = New GButton
        btnRefresh.BeginColor = Color.Blue
        btnRefresh.EndColor = Color.White
        btnRefresh.Name = "btnRefresh"
        btnRefresh.Font = New Font("Verdana", 12, FontStyle.Bold)
        btnRefresh.FlatStyle = FlatStyle.Standard
        btnRefresh.UseMnemonic = True
        btnRefresh.ForeColor = Color.White
        btnRefresh.Text = "&Refresh"
        btnRefresh.Width = 120
        btnRefresh.Height = 45
        btnRefresh.Enabled = True
        btnRefresh.Cursor = Cursors.Hand
        btnRefresh.CreateControl()
        Controls.Add(btnRefresh)
        AddHandler btnRefresh.Click, AddressOf btnRefresh_Click

        btnSave = New GButton
        btnSave.BeginColor = Color.Green
        btnSave.EndColor = Color.White
        btnSave.Name = "btnSave"
        btnSave.Font = New Font("Verdana", 12, FontStyle.Bold)
        btnSave.FlatStyle = FlatStyle.Standard
        btnSave.UseMnemonic = True
        btnSave.ForeColor = Color.White
        btnSave.Text = "&Save"
        btnSave.Width = 120
        btnSave.Height = 45
        btnSave.Enabled = True
        btnSave.Cursor = Cursors.Hand
        btnSave.CreateControl()
        Controls.Add(btnSave)
        AddHandler btnSave.Click, AddressOf btnSave_click

        btnQuit = New GButton
        btnQuit.BeginColor = Color.Red
        btnQuit.EndColor = Color.White
        btnQuit.Name = "btnQuit"
        btnQuit.Font = New Font("Verdana", 12, FontStyle.Bold)
        btnQuit.FlatStyle = FlatStyle.Standard
        btnQuit.UseMnemonic = True
        btnQuit.ForeColor = Color.White
        ' The ampersand here makes Alt+Q the keyboard shortcut for this button.
        btnQuit.Text = "&QUIT"
        btnQuit.Width = 120
        btnQuit.Height = 45
        btnQuit.Enabled = True
        btnQuit.Cursor = Cursors.Hand
        btnQuit.CreateControl()
        Controls.Add(btnQuit)
        AddHandler btnQuit.Click, AddressOf btnQuit_Click
    End Sub

#End Region


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When objChanged is set, the form closes only if the user answers Yes, and answering No
        ' leaves the form open.
        If objChanged Then
            'Ask (are you sure you want to exit?)
            If MsgBox("Are you sure that you would like to close this screen " & _
            "without saving the changes to your object?", MsgBoxStyle.YesNo, "Discard Object Changes?") = MsgBoxResult.Yes Then
                Me.Close()
            End If
        Else
            'Close
            Me.Close()
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The refresh is delegated entirely to RefreshGrids, and no change flag is checked first.
        Call RefreshGrids()
    End Sub
End Class
End Namespace
