' When the input path text changes, the output box may be filled with that same path, but only if
' "use input as output" is ticked and the path exists as a folder or file. Option Compare Text
' makes the string comparisons here case-insensitive.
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

    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
    End Sub

    Private Sub In1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles In1.TextChanged
        ' The output name is derived first, so ValidateForm runs after Out may have changed.
        DetermineOutFileName()

        ValidateForm()
        ToolTipAndEvents(In1, In1.Text)

    End Sub

    Private Sub DetermineOutFileName()
        Dim filename As String = ""


        'if we want to use the input dir as the output...
        If Me.OutUseInput.Checked = True And Not In1.Text = "" Then
            ' An existing path cannot pass both DirectoryExists and File.Exists, so at most one
            ' branch assigns Out. A missing path leaves Out unchanged.
            If InUseFolder.Checked = True Then
                If My.Computer.FileSystem.DirectoryExists(In1.Text) = True Then

                    Out.Text = In1.Text

                    ToolTipAndEvents(Out, Out.Text)
                End If
            End If

            If InUseFile.Checked = True Then

                If File.Exists(In1.Text) = True Then
                    ' For a file input, the output is the input file's full path, not its folder.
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
