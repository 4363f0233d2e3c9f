<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcPictureCheckBox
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
        Me.components = New System.ComponentModel.Container
        Me.lblPicture = New DevExpress.XtraEditors.LabelControl
        Me.ChbPicture = New DevExpress.XtraEditors.CheckEdit
        Me.PictureBox = New DevExpress.XtraEditors.PictureEdit
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        CType(Me.ChbPicture.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPicture
        '
        Me.lblPicture.Location = New System.Drawing.Point(6, 80)
        Me.lblPicture.Name = "lblPicture"
        Me.lblPicture.Size = New System.Drawing.Size(66, 13)
        Me.lblPicture.TabIndex = 2
        Me.lblPicture.Text = "LabelControl1"
        '
        'ChbPicture
        '
        Me.ChbPicture.Location = New System.Drawing.Point(5, 56)
        Me.ChbPicture.Name = "ChbPicture"
        Me.ChbPicture.Properties.Caption = ""
        Me.ChbPicture.Size = New System.Drawing.Size(20, 19)
        Me.ChbPicture.TabIndex = 3
        '
        'PictureBox
        '
        Me.PictureBox.EditValue = My.Resources.Resources.edit
        Me.PictureBox.Location = New System.Drawing.Point(4, 5)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox.Properties.Appearance.Image = My.Resources.Resources.edit
        Me.PictureBox.Properties.Appearance.Options.UseBackColor = True
        Me.PictureBox.Properties.Appearance.Options.UseImage = True
        Me.PictureBox.Properties.ShowMenu = False
        Me.PictureBox.Size = New System.Drawing.Size(70, 70)
        Me.PictureBox.TabIndex = 4
        Me.PictureBox.ToolTipIconType = DevExpress.Utils.ToolTipIconType.Exclamation
        '
        'UcPictureCheckBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.ChbPicture)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.lblPicture)
        Me.Name = "UcPictureCheckBox"
        Me.Size = New System.Drawing.Size(77, 101)
        Me.ToolTipController1.SetSuperTip(Me, Nothing)
        CType(Me.ChbPicture.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPicture As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PictureBox As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Public WithEvents ChbPicture As DevExpress.XtraEditors.CheckEdit

End Class
