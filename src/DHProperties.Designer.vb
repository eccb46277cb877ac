<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DHProperties
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbDHProper_1 = New System.Windows.Forms.ComboBox()
        Me.cbDHProper_2 = New System.Windows.Forms.ComboBox()
        Me.cbDHProper_3 = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'cbDHProper_1
        '
        Me.cbDHProper_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDHProper_1.FormattingEnabled = True
        Me.cbDHProper_1.Location = New System.Drawing.Point(4, 8)
        Me.cbDHProper_1.Name = "cbDHProper_1"
        Me.cbDHProper_1.Size = New System.Drawing.Size(87, 20)
        Me.cbDHProper_1.TabIndex = 0
        '
        'cbDHProper_2
        '
        Me.cbDHProper_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDHProper_2.FormattingEnabled = True
        Me.cbDHProper_2.Location = New System.Drawing.Point(96, 8)
        Me.cbDHProper_2.Name = "cbDHProper_2"
        Me.cbDHProper_2.Size = New System.Drawing.Size(87, 20)
        Me.cbDHProper_2.TabIndex = 1
        '
        'cbDHProper_3
        '
        Me.cbDHProper_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDHProper_3.FormattingEnabled = True
        Me.cbDHProper_3.Location = New System.Drawing.Point(188, 8)
        Me.cbDHProper_3.Name = "cbDHProper_3"
        Me.cbDHProper_3.Size = New System.Drawing.Size(87, 20)
        Me.cbDHProper_3.TabIndex = 2
        '
        'DHProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.cbDHProper_1)
        Me.Controls.Add(Me.cbDHProper_2)
        Me.Controls.Add(Me.cbDHProper_3)
        Me.Name = "DHProperties"
        Me.Size = New System.Drawing.Size(279, 36)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbDHProper_1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDHProper_2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDHProper_3 As System.Windows.Forms.ComboBox
End Class
