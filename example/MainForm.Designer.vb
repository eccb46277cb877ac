<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tcEditors = New System.Windows.Forms.TabControl()
        Me.SuspendLayout()
        '
        'tcEditors
        '
        Me.tcEditors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcEditors.Name = "tcEditors"
        '
        'MainForm
        '
        Me.ClientSize = New System.Drawing.Size(920, 660)
        Me.Controls.Add(Me.tcEditors)
        Me.Name = "MainForm"
        Me.Text = "创世"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tcEditors As System.Windows.Forms.TabControl
End Class
