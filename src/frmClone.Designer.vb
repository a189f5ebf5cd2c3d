Namespace GearTeq
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClone
    Inherits GearTeq.frmAddBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnClone = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'btnClone
        '
        Me.btnClone.Enabled = False
        Me.btnClone.Location = New System.Drawing.Point(271, 425)
        Me.btnClone.Name = "btnClone"
        Me.btnClone.Size = New System.Drawing.Size(88, 32)
        Me.btnClone.TabIndex = 22
        Me.btnClone.Text = "Clone"
        Me.btnClone.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(151, 424)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(88, 32)
        Me.btnOpen.TabIndex = 23
        Me.btnOpen.Text = "Open Master"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmClone
        '
        Me.ClientSize = New System.Drawing.Size(375, 473)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnClone)
        Me.Name = "frmClone"
        Me.Controls.SetChildIndex(Me.btnClone, 0)
        Me.Controls.SetChildIndex(Me.btnOpen, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClone As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
End Namespace
