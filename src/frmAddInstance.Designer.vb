Namespace GearTeq
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddInstance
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.cboMatingComponent = New System.Windows.Forms.ComboBox
        Me.lblMatingComponent = New System.Windows.Forms.Label
        Me.lblMateType = New System.Windows.Forms.Label
        Me.cboMateType = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 274)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'cboMatingComponent
        '
        Me.cboMatingComponent.FormattingEnabled = True
        Me.cboMatingComponent.Location = New System.Drawing.Point(82, 83)
        Me.cboMatingComponent.Name = "cboMatingComponent"
        Me.cboMatingComponent.Size = New System.Drawing.Size(265, 21)
        Me.cboMatingComponent.TabIndex = 1
        '
        'lblMatingComponent
        '
        Me.lblMatingComponent.AutoSize = True
        Me.lblMatingComponent.Location = New System.Drawing.Point(79, 67)
        Me.lblMatingComponent.Name = "lblMatingComponent"
        Me.lblMatingComponent.Size = New System.Drawing.Size(99, 13)
        Me.lblMatingComponent.TabIndex = 2
        Me.lblMatingComponent.Text = "Mating Component:"
        '
        'lblMateType
        '
        Me.lblMateType.AutoSize = True
        Me.lblMateType.Location = New System.Drawing.Point(79, 148)
        Me.lblMateType.Name = "lblMateType"
        Me.lblMateType.Size = New System.Drawing.Size(61, 13)
        Me.lblMateType.TabIndex = 3
        Me.lblMateType.Text = "Mate Type:"
        '
        'cboMateType
        '
        Me.cboMateType.FormattingEnabled = True
        Me.cboMateType.Location = New System.Drawing.Point(82, 164)
        Me.cboMateType.Name = "cboMateType"
        Me.cboMateType.Size = New System.Drawing.Size(265, 21)
        Me.cboMateType.TabIndex = 4
        '
        'frmAddInstance
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 315)
        Me.Controls.Add(Me.cboMateType)
        Me.Controls.Add(Me.lblMateType)
        Me.Controls.Add(Me.lblMatingComponent)
        Me.Controls.Add(Me.cboMatingComponent)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddInstance"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add New Instance"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cboMatingComponent As System.Windows.Forms.ComboBox
    Friend WithEvents lblMatingComponent As System.Windows.Forms.Label
    Friend WithEvents lblMateType As System.Windows.Forms.Label
    Friend WithEvents cboMateType As System.Windows.Forms.ComboBox

End Class
End Namespace
