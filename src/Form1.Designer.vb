<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.cmDLGopen = New System.Windows.Forms.OpenFileDialog()
        Me.cmDLGsave = New System.Windows.Forms.SaveFileDialog()
        Me.cmDLGpath = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'cmDLGopen
        '
        Me.cmDLGopen.FileName = "OpenFileDialog1"
        '
        'cmDLGpath
        '
        Me.cmDLGpath.Description = "aaa"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(237, 84)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Opacity = 0.0R
        Me.Text = "DLG"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmDLGopen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmDLGsave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmDLGpath As System.Windows.Forms.FolderBrowserDialog

End Class
