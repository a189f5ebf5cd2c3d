Namespace GearTeq
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddBase
    Inherits System.Windows.Forms.Form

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
        Me.grdAddComponent = New System.Windows.Forms.PropertyGrid
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'grdAddComponent
        '
        Me.grdAddComponent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAddComponent.Location = New System.Drawing.Point(0, 0)
        Me.grdAddComponent.Name = "grdAddComponent"
        Me.grdAddComponent.Size = New System.Drawing.Size(375, 416)
        Me.grdAddComponent.TabIndex = 20
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(31, 424)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 32)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmAddBase
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(375, 473)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grdAddComponent)
        Me.Name = "frmAddBase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Component"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdAddComponent As System.Windows.Forms.PropertyGrid
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
