<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessage))
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.lblRTL = New System.Windows.Forms.Label
        Me.lblLTR = New System.Windows.Forms.Label
        Me.chkBAgain = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Button4
        '
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(345, 107)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(72, 30)
        Me.Button4.TabIndex = 14
        Me.Button4.Text = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button3
        '
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(267, 107)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(72, 30)
        Me.Button3.TabIndex = 13
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(179, 106)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 30)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(96, 107)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(73, 30)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'lblRTL
        '
        Me.lblRTL.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRTL.AutoSize = True
        Me.lblRTL.BackColor = System.Drawing.Color.Transparent
        Me.lblRTL.Location = New System.Drawing.Point(264, 47)
        Me.lblRTL.Name = "lblRTL"
        Me.lblRTL.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblRTL.Size = New System.Drawing.Size(80, 13)
        Me.lblRTL.TabIndex = 18
        Me.lblRTL.Text = "משמאל לימין:"
        '
        'lblLTR
        '
        Me.lblLTR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLTR.AutoSize = True
        Me.lblLTR.BackColor = System.Drawing.Color.Transparent
        Me.lblLTR.Location = New System.Drawing.Point(327, 73)
        Me.lblLTR.Name = "lblLTR"
        Me.lblLTR.Size = New System.Drawing.Size(68, 13)
        Me.lblLTR.TabIndex = 19
        Me.lblLTR.Text = "LeftTORight:"
        '
        'chkBAgain
        '
        Me.chkBAgain.AutoSize = True
        Me.chkBAgain.BackColor = System.Drawing.Color.Transparent
        Me.chkBAgain.Location = New System.Drawing.Point(410, 84)
        Me.chkBAgain.Name = "chkBAgain"
        Me.chkBAgain.Size = New System.Drawing.Size(15, 14)
        Me.chkBAgain.TabIndex = 20
        Me.chkBAgain.UseVisualStyleBackColor = False
        '
        'frmMessage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(829, 610)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkBAgain)
        Me.Controls.Add(Me.lblLTR)
        Me.Controls.Add(Me.lblRTL)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMessage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Friend WithEvents lblRTL As System.Windows.Forms.Label
    Friend WithEvents lblLTR As System.Windows.Forms.Label
    Friend WithEvents chkBAgain As System.Windows.Forms.CheckBox
End Class
