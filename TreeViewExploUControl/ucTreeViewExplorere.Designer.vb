<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTreeViewExplorere
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.TreeViewExplorere = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'TreeViewExplorere
        '
        Me.TreeViewExplorere.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewExplorere.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewExplorere.Name = "TreeViewExplorere"
        Me.TreeViewExplorere.Size = New System.Drawing.Size(232, 294)
        Me.TreeViewExplorere.TabIndex = 0
        '
        'ucTreeViewExplorere
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeViewExplorere)
        Me.Name = "ucTreeViewExplorere"
        Me.Size = New System.Drawing.Size(232, 294)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeViewExplorere As System.Windows.Forms.TreeView

End Class
