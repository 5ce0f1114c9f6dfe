<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicensingOptions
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
        Me.btnRequest_Email = New System.Windows.Forms.Button
        Me.btnNewLicense = New System.Windows.Forms.Button
        Me.btnReactivate_Email = New System.Windows.Forms.Button
        Me.btnReactivate_Website = New System.Windows.Forms.Button
        Me.btnActivate = New System.Windows.Forms.Button
        Me.txtActivate = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpReactivate2 = New System.Windows.Forms.GroupBox
        Me.grpReactivate = New System.Windows.Forms.GroupBox
        Me.grpLicense = New System.Windows.Forms.GroupBox
        Me.grpReactivate2.SuspendLayout()
        Me.grpReactivate.SuspendLayout()
        Me.grpLicense.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRequest_Email
        '
        Me.btnRequest_Email.Location = New System.Drawing.Point(6, 23)
        Me.btnRequest_Email.Name = "btnRequest_Email"
        Me.btnRequest_Email.Size = New System.Drawing.Size(146, 23)
        Me.btnRequest_Email.TabIndex = 5
        Me.btnRequest_Email.Text = "Mail Us"
        Me.btnRequest_Email.UseVisualStyleBackColor = True
        '
        'btnNewLicense
        '
        Me.btnNewLicense.Location = New System.Drawing.Point(165, 23)
        Me.btnNewLicense.Name = "btnNewLicense"
        Me.btnNewLicense.Size = New System.Drawing.Size(150, 23)
        Me.btnNewLicense.TabIndex = 4
        Me.btnNewLicense.Text = "Through Website"
        Me.btnNewLicense.UseVisualStyleBackColor = True
        Me.btnNewLicense.Visible = False
        '
        'btnReactivate_Email
        '
        Me.btnReactivate_Email.Location = New System.Drawing.Point(8, 26)
        Me.btnReactivate_Email.Name = "btnReactivate_Email"
        Me.btnReactivate_Email.Size = New System.Drawing.Size(148, 23)
        Me.btnReactivate_Email.TabIndex = 7
        Me.btnReactivate_Email.Text = "Mail Us"
        Me.btnReactivate_Email.UseVisualStyleBackColor = True
        '
        'btnReactivate_Website
        '
        Me.btnReactivate_Website.Location = New System.Drawing.Point(159, 26)
        Me.btnReactivate_Website.Name = "btnReactivate_Website"
        Me.btnReactivate_Website.Size = New System.Drawing.Size(153, 23)
        Me.btnReactivate_Website.TabIndex = 6
        Me.btnReactivate_Website.Text = "Through Website"
        Me.btnReactivate_Website.UseVisualStyleBackColor = True
        Me.btnReactivate_Website.Visible = False
        '
        'btnActivate
        '
        Me.btnActivate.Location = New System.Drawing.Point(149, 17)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(75, 23)
        Me.btnActivate.TabIndex = 3
        Me.btnActivate.Text = "Reactivate"
        Me.btnActivate.UseVisualStyleBackColor = True
        '
        'txtActivate
        '
        Me.txtActivate.Location = New System.Drawing.Point(8, 19)
        Me.txtActivate.Name = "txtActivate"
        Me.txtActivate.Size = New System.Drawing.Size(135, 21)
        Me.txtActivate.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(69, 87)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grpReactivate2
        '
        Me.grpReactivate2.Controls.Add(Me.txtActivate)
        Me.grpReactivate2.Controls.Add(Me.btnActivate)
        Me.grpReactivate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpReactivate2.Location = New System.Drawing.Point(342, 78)
        Me.grpReactivate2.Name = "grpReactivate2"
        Me.grpReactivate2.Size = New System.Drawing.Size(230, 52)
        Me.grpReactivate2.TabIndex = 9
        Me.grpReactivate2.TabStop = False
        Me.grpReactivate2.Text = "Reactivation of Application"
        '
        'grpReactivate
        '
        Me.grpReactivate.Controls.Add(Me.btnReactivate_Website)
        Me.grpReactivate.Controls.Add(Me.btnReactivate_Email)
        Me.grpReactivate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpReactivate.Location = New System.Drawing.Point(342, 12)
        Me.grpReactivate.Name = "grpReactivate"
        Me.grpReactivate.Size = New System.Drawing.Size(230, 60)
        Me.grpReactivate.TabIndex = 8
        Me.grpReactivate.TabStop = False
        Me.grpReactivate.Text = "Request for Reactivation Code"
        '
        'grpLicense
        '
        Me.grpLicense.Controls.Add(Me.btnRequest_Email)
        Me.grpLicense.Controls.Add(Me.btnNewLicense)
        Me.grpLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLicense.Location = New System.Drawing.Point(5, 15)
        Me.grpLicense.Name = "grpLicense"
        Me.grpLicense.Size = New System.Drawing.Size(230, 60)
        Me.grpLicense.TabIndex = 5
        Me.grpLicense.TabStop = False
        Me.grpLicense.Text = "Request for new License"
        '
        'frmLicensingOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(249, 122)
        Me.Controls.Add(Me.grpReactivate2)
        Me.Controls.Add(Me.grpReactivate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpLicense)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicensingOptions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Licensing Options"
        Me.grpReactivate2.ResumeLayout(False)
        Me.grpReactivate2.PerformLayout()
        Me.grpReactivate.ResumeLayout(False)
        Me.grpLicense.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNewLicense As System.Windows.Forms.Button
    Friend WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents txtActivate As System.Windows.Forms.TextBox
    Friend WithEvents btnRequest_Email As System.Windows.Forms.Button
    Friend WithEvents btnReactivate_Email As System.Windows.Forms.Button
    Friend WithEvents btnReactivate_Website As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpReactivate2 As System.Windows.Forms.GroupBox
    Friend WithEvents grpReactivate As System.Windows.Forms.GroupBox
    Friend WithEvents grpLicense As System.Windows.Forms.GroupBox
End Class
