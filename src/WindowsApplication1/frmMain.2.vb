Option Compare Text
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports System.IO

#End Region

Namespace WindowsApplication1
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Class/Variable Declarations / definitions"
#End Region

    ''' <summary>
    ''' Toggles proportional scaling for the main size fields. The button is red when off and green
    ''' when on.
    ''' </summary>
    Sub PropScale()

        If bPropScale = True Then
            bPropScale = False
            SizeY.Visible = True
            SizeZ.Visible = True
            lblSizeY.Visible = True
            lblSizeZ.Visible = True
            lblpropScale.Visible = False
            btnPropScale.BackColor = Color.Red
        Else
            bPropScale = True

            ' The label takes the place of the hidden Y field, so it must be positioned before
            ' being shown.
            lblpropScale.Top = lblSizeY.Top
            lblpropScale.Left = lblSizeY.Left
            lblpropScale.Visible = True

            ' Turning proportional scaling on overwrites Y and Z with X, so all three axes carry
            ' the same value. Turning it off does not restore the earlier Y and Z values.
            SizeY.Text = SizeX.Text
            SizeZ.Text = SizeX.Text

            SizeY.Visible = False
            SizeZ.Visible = False
            lblSizeY.Visible = False
            lblSizeZ.Visible = False
            ' The green is built by parsing a string in the form Color.ToString produces, so the
            ' "on" colour differs from the plain Color.Red used for "off".
            btnPropScale.BackColor = Interfaces.ColorRGBtoColor(Interfaces.ColorStringToRGB("Color [A=255,R=0,G=192,B=0]"))
        End If

    End Sub

    ''' <summary>
    ''' Toggles proportional scaling for the clone size fields, using its own flag and controls.
    ''' </summary>
    Sub PropScaleClone()

        If bPropscaleClone = True Then
            bPropscaleClone = False
            CloneSizeY.Visible = True
            CloneSizeZ.Visible = True

            lblCloneSizeY.Visible = True
            lblCloneSizeZ.Visible = True
            lblPropScaleClone.Visible = False
            btnPropScaleClone.BackColor = Color.Red
        Else
            bPropscaleClone = True

            lblPropScaleClone.Top = lblCloneSizeY.Top
            lblPropScaleClone.Left = lblCloneSizeY.Left
            lblPropScaleClone.Visible = True

            ' Same rule as PropScale, applied to the clone sizes: Y and Z are set to X before
            ' being hidden.
            CloneSizeY.Text = CloneSizeX.Text
            CloneSizeZ.Text = CloneSizeX.Text

            CloneSizeY.Visible = False
            CloneSizeZ.Visible = False
            lblCloneSizeY.Visible = False
            lblCloneSizeZ.Visible = False
            btnPropScaleClone.BackColor = Interfaces.ColorRGBtoColor(Interfaces.ColorStringToRGB("Color [A=255,R=0,G=192,B=0]"))
        End If

    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
    End Sub

    ''' <summary>
    ''' The switches are late-bound, so any control with BackColor, ForeColor and Font works. Only
    ''' isOn = 1 highlights the On switch; any other value highlights Off.
    ''' </summary>
    Sub SetSwitch(ByRef OnSwitch As Object, ByRef OffSwitch As Object, ByVal isOn As Integer)

        ' Both fonts are created on every call, whichever branch runs.
        Dim fontBold As Font = New Font(Me.Font, FontStyle.Bold)
        Dim fontRegular As Font = New Font(Me.Font, FontStyle.Regular)

        If isOn = 1 Then

            OnSwitch.BackColor = Color.LimeGreen
            OnSwitch.ForeColor = Color.White
            OnSwitch.Font = fontBold

            ' Color.Empty resets the control to the parent's ambient back colour instead of a
            ' fixed colour.
            OffSwitch.BackColor = Color.Empty
            OffSwitch.ForeColor = Color.Black
            OffSwitch.Font = fontRegular

        Else 'is Off Click
            OnSwitch.BackColor = Color.Empty
            OnSwitch.ForeColor = Color.Black
            OnSwitch.Font = fontRegular

            OffSwitch.BackColor = Color.DarkRed
            OffSwitch.ForeColor = Color.White
            OffSwitch.Font = fontBold

        End If

    End Sub

    ''' <summary>
    ''' Each On/Off pair raises CheckedChanged on both buttons when one is picked, so ValidateForm
    ''' runs twice per click.
    ''' </summary>
    Private Sub CenterXOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterXOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub CenterXOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterXOff.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub CenterYOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterYOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub CenterYOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterYOff.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub CenterZOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterZOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub CenterZOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterZOff.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub FlipXOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipXOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub FlipXOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipXOff.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub FlipYOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipYOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub FlipYOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipYOff.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub FlipZOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipZOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub FlipZOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipZOff.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub In1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles In1.TextChanged
        ' The output path is derived before validation so ValidateForm sees the updated Out value.
        DetermineOutFileName()

        ValidateForm()
        ToolTipAndEvents(In1, In1.Text)

    End Sub

    Private Sub InUseFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InUseFile.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub InUseFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InUseFolder.CheckedChanged
        ValidateForm()
    End Sub

    ''' <summary>
    ''' This only fills Out when "use input" is selected and In1 is not blank. If the folder or file
    ''' does not exist, Out keeps its previous text.
    ''' </summary>
    Private Sub DetermineOutFileName()
        Dim filename As String = ""


        'if we want to use the input dir as the output...
        If Me.OutUseInput.Checked = True And Not In1.Text = "" Then
            If InUseFolder.Checked = True Then
                If My.Computer.FileSystem.DirectoryExists(In1.Text) = True Then

                    ' In folder mode the output folder is the input folder itself.
                    Out.Text = In1.Text

                    ToolTipAndEvents(Out, Out.Text)
                End If
            End If

            If InUseFile.Checked = True Then

                If File.Exists(In1.Text) = True Then
                    ' In file mode Out becomes the exact input path, not a derived name.
                    filename = In1.Text

                    Out.Text = filename
                    ToolTipAndEvents(Out, filename)
                End If
            End If

        End If

    End Sub


#Region "Defaults..."



#End Region


End Class
End Namespace
