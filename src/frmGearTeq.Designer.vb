Namespace GearTeq
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGearTeq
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuClone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddInstance = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRegistration = New System.Windows.Forms.ToolStripMenuItem
        Me.grdData = New System.Windows.Forms.PropertyGrid
        Me.picScreen = New System.Windows.Forms.PictureBox
        Me.MenuStrip1.SuspendLayout()
        CType(Me.picScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClone, Me.mnuAddInstance, Me.mnuRegistration})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(884, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuClone
        '
        Me.mnuClone.Name = "mnuClone"
        Me.mnuClone.Text = "Clone"
        '
        'mnuAddInstance
        '
        Me.mnuAddInstance.Name = "mnuAddInstance"
        Me.mnuAddInstance.Text = "Add Instance"
        '
        'mnuRegistration
        '
        Me.mnuRegistration.Name = "mnuRegistration"
        Me.mnuRegistration.Text = "Registration"
        '
        'grdData
        '
        Me.grdData.Dock = System.Windows.Forms.DockStyle.Left
        Me.grdData.Location = New System.Drawing.Point(0, 24)
        Me.grdData.Name = "grdData"
        Me.grdData.Size = New System.Drawing.Size(300, 537)
        Me.grdData.TabIndex = 1
        '
        'picScreen
        '
        Me.picScreen.BackColor = System.Drawing.Color.White
        Me.picScreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picScreen.Location = New System.Drawing.Point(300, 24)
        Me.picScreen.Name = "picScreen"
        Me.picScreen.Size = New System.Drawing.Size(584, 537)
        Me.picScreen.TabIndex = 2
        Me.picScreen.TabStop = False
        '
        'frmGearTeq
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.picScreen)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmGearTeq"
        Me.Text = "GearTeq"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.picScreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuClone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddInstance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRegistration As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents grdData As System.Windows.Forms.PropertyGrid
    Public WithEvents picScreen As System.Windows.Forms.PictureBox
End Class
End Namespace
