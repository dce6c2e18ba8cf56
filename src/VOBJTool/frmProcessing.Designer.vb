Namespace VOBJTool
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcessing
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProcessing))
        Me.updMsg = New System.Windows.Forms.WebBrowser()
        Me.errorimage = New System.Windows.Forms.PictureBox()
        Me.doneimage = New System.Windows.Forms.PictureBox()
        Me.procimage = New System.Windows.Forms.PictureBox()
        CType(Me.errorimage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.doneimage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.procimage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'updMsg
        '
        resources.ApplyResources(Me.updMsg, "updMsg")
        Me.updMsg.MinimumSize = New System.Drawing.Size(20, 20)
        Me.updMsg.Name = "updMsg"
        Me.updMsg.ScrollBarsEnabled = False
        Me.updMsg.Url = New System.Uri("about:blank", System.UriKind.Absolute)
        '
        'errorimage
        '
        Me.errorimage.BackColor = System.Drawing.Color.Black
        Me.errorimage.Image = My.Resources.Resources._Error
        resources.ApplyResources(Me.errorimage, "errorimage")
        Me.errorimage.Name = "errorimage"
        Me.errorimage.TabStop = False
        Me.errorimage.UseWaitCursor = True
        '
        'doneimage
        '
        Me.doneimage.BackColor = System.Drawing.Color.Black
        Me.doneimage.Image = My.Resources.Resources.Done
        resources.ApplyResources(Me.doneimage, "doneimage")
        Me.doneimage.Name = "doneimage"
        Me.doneimage.TabStop = False
        Me.doneimage.UseWaitCursor = True
        '
        'procimage
        '
        Me.procimage.BackColor = System.Drawing.Color.Black
        Me.procimage.Image = My.Resources.Resources.Processing
        resources.ApplyResources(Me.procimage, "procimage")
        Me.procimage.InitialImage = Nothing
        Me.procimage.Name = "procimage"
        Me.procimage.TabStop = False
        Me.procimage.UseWaitCursor = True
        '
        'frmProcessing
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Yellow
        Me.BackgroundImage = My.Resources.Resources.REDBorders
        Me.ControlBox = False
        Me.Controls.Add(Me.procimage)
        Me.Controls.Add(Me.doneimage)
        Me.Controls.Add(Me.errorimage)
        Me.Controls.Add(Me.updMsg)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProcessing"
        Me.UseWaitCursor = True
        CType(Me.errorimage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.doneimage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.procimage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents updMsg As System.Windows.Forms.WebBrowser
    Friend WithEvents errorimage As System.Windows.Forms.PictureBox
    Friend WithEvents doneimage As System.Windows.Forms.PictureBox
    Friend WithEvents procimage As System.Windows.Forms.PictureBox
End Class
End Namespace
