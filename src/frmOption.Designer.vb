<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOption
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOption))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ckbZipCode = New System.Windows.Forms.CheckBox
        Me.ckbTelephone = New System.Windows.Forms.CheckBox
        Me.ckbWebsite = New System.Windows.Forms.CheckBox
        Me.ckbEmailId = New System.Windows.Forms.CheckBox
        Me.ckbCreditCard = New System.Windows.Forms.CheckBox
        Me.ckbAgeNDOB = New System.Windows.Forms.CheckBox
        Me.ckbNameNAdd = New System.Windows.Forms.CheckBox
        Me.ckbSSN = New System.Windows.Forms.CheckBox
        Me.ckbFedID = New System.Windows.Forms.CheckBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpVerify = New System.Windows.Forms.GroupBox
        Me.chkDoc = New System.Windows.Forms.CheckBox
        Me.chkPage = New System.Windows.Forms.CheckBox
        Me.grpLicense = New System.Windows.Forms.GroupBox
        Me.btnDeactivate = New System.Windows.Forms.Button
        Me.txtDeactivationCode = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnRequest_Email = New System.Windows.Forms.Button
        Me.btnNewLicense = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkPdf = New System.Windows.Forms.CheckBox
        Me.chkTiff = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.groupboxCountry = New System.Windows.Forms.GroupBox
        Me.radiobtnUK = New System.Windows.Forms.RadioButton
        Me.radiobtnUS = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.chkPageMode = New System.Windows.Forms.CheckBox
        Me.ckbCruise = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.drpYear = New System.Windows.Forms.ComboBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox1.SuspendLayout()
        Me.grpVerify.SuspendLayout()
        Me.grpLicense.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.groupboxCountry.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ckbZipCode)
        Me.GroupBox1.Controls.Add(Me.ckbTelephone)
        Me.GroupBox1.Controls.Add(Me.ckbWebsite)
        Me.GroupBox1.Controls.Add(Me.ckbEmailId)
        Me.GroupBox1.Controls.Add(Me.ckbCreditCard)
        Me.GroupBox1.Controls.Add(Me.ckbAgeNDOB)
        Me.GroupBox1.Controls.Add(Me.ckbNameNAdd)
        Me.GroupBox1.Controls.Add(Me.ckbSSN)
        Me.GroupBox1.Controls.Add(Me.ckbFedID)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 61)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(468, 152)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Masking Options"
        '
        'ckbZipCode
        '
        Me.ckbZipCode.AutoSize = True
        Me.ckbZipCode.Location = New System.Drawing.Point(6, 125)
        Me.ckbZipCode.Name = "ckbZipCode"
        Me.ckbZipCode.Size = New System.Drawing.Size(75, 19)
        Me.ckbZipCode.TabIndex = 8
        Me.ckbZipCode.Text = "Zip Code"
        Me.ckbZipCode.UseVisualStyleBackColor = True
        '
        'ckbTelephone
        '
        Me.ckbTelephone.AutoSize = True
        Me.ckbTelephone.Location = New System.Drawing.Point(190, 98)
        Me.ckbTelephone.Name = "ckbTelephone"
        Me.ckbTelephone.Size = New System.Drawing.Size(228, 19)
        Me.ckbTelephone.TabIndex = 7
        Me.ckbTelephone.Text = "Telephone Number and Fax Number"
        Me.ckbTelephone.UseVisualStyleBackColor = True
        '
        'ckbWebsite
        '
        Me.ckbWebsite.AutoSize = True
        Me.ckbWebsite.Location = New System.Drawing.Point(5, 97)
        Me.ckbWebsite.Name = "ckbWebsite"
        Me.ckbWebsite.Size = New System.Drawing.Size(117, 19)
        Me.ckbWebsite.TabIndex = 6
        Me.ckbWebsite.Text = "Website Address"
        Me.ckbWebsite.UseVisualStyleBackColor = True
        '
        'ckbEmailId
        '
        Me.ckbEmailId.AutoSize = True
        Me.ckbEmailId.Location = New System.Drawing.Point(190, 72)
        Me.ckbEmailId.Name = "ckbEmailId"
        Me.ckbEmailId.Size = New System.Drawing.Size(71, 19)
        Me.ckbEmailId.TabIndex = 5
        Me.ckbEmailId.Text = "Email Id"
        Me.ckbEmailId.UseVisualStyleBackColor = True
        '
        'ckbCreditCard
        '
        Me.ckbCreditCard.AutoSize = True
        Me.ckbCreditCard.Location = New System.Drawing.Point(6, 71)
        Me.ckbCreditCard.Name = "ckbCreditCard"
        Me.ckbCreditCard.Size = New System.Drawing.Size(135, 19)
        Me.ckbCreditCard.TabIndex = 4
        Me.ckbCreditCard.Text = "Credit Card Number"
        Me.ckbCreditCard.UseVisualStyleBackColor = True
        '
        'ckbAgeNDOB
        '
        Me.ckbAgeNDOB.AutoSize = True
        Me.ckbAgeNDOB.Location = New System.Drawing.Point(190, 46)
        Me.ckbAgeNDOB.Name = "ckbAgeNDOB"
        Me.ckbAgeNDOB.Size = New System.Drawing.Size(93, 19)
        Me.ckbAgeNDOB.TabIndex = 3
        Me.ckbAgeNDOB.Text = "Date of Birth"
        Me.ckbAgeNDOB.UseVisualStyleBackColor = True
        '
        'ckbNameNAdd
        '
        Me.ckbNameNAdd.AutoSize = True
        Me.ckbNameNAdd.Location = New System.Drawing.Point(7, 45)
        Me.ckbNameNAdd.Name = "ckbNameNAdd"
        Me.ckbNameNAdd.Size = New System.Drawing.Size(131, 19)
        Me.ckbNameNAdd.TabIndex = 2
        Me.ckbNameNAdd.Text = "Name and Address"
        Me.ckbNameNAdd.UseVisualStyleBackColor = True
        '
        'ckbSSN
        '
        Me.ckbSSN.AutoSize = True
        Me.ckbSSN.Checked = True
        Me.ckbSSN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbSSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbSSN.Location = New System.Drawing.Point(6, 19)
        Me.ckbSSN.Name = "ckbSSN"
        Me.ckbSSN.Size = New System.Drawing.Size(155, 19)
        Me.ckbSSN.TabIndex = 1
        Me.ckbSSN.Text = "Social Security number "
        Me.ckbSSN.UseVisualStyleBackColor = True
        '
        'ckbFedID
        '
        Me.ckbFedID.AutoSize = True
        Me.ckbFedID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbFedID.Location = New System.Drawing.Point(190, 20)
        Me.ckbFedID.Name = "ckbFedID"
        Me.ckbFedID.Size = New System.Drawing.Size(106, 19)
        Me.ckbFedID.TabIndex = 0
        Me.ckbFedID.Text = "Federal Tax ID"
        Me.ckbFedID.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(323, 525)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "A&pply"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(404, 525)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "C&ancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'grpVerify
        '
        Me.grpVerify.Controls.Add(Me.chkDoc)
        Me.grpVerify.Controls.Add(Me.chkPage)
        Me.grpVerify.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpVerify.Location = New System.Drawing.Point(6, 270)
        Me.grpVerify.Name = "grpVerify"
        Me.grpVerify.Size = New System.Drawing.Size(468, 47)
        Me.grpVerify.TabIndex = 3
        Me.grpVerify.TabStop = False
        Me.grpVerify.Text = "Verification Options"
        '
        'chkDoc
        '
        Me.chkDoc.AutoSize = True
        Me.chkDoc.Checked = True
        Me.chkDoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDoc.Location = New System.Drawing.Point(6, 20)
        Me.chkDoc.Name = "chkDoc"
        Me.chkDoc.Size = New System.Drawing.Size(178, 19)
        Me.chkDoc.TabIndex = 1
        Me.chkDoc.Text = "Document Level Verification"
        Me.chkDoc.UseVisualStyleBackColor = True
        '
        'chkPage
        '
        Me.chkPage.AutoSize = True
        Me.chkPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPage.Location = New System.Drawing.Point(190, 20)
        Me.chkPage.Name = "chkPage"
        Me.chkPage.Size = New System.Drawing.Size(150, 19)
        Me.chkPage.TabIndex = 0
        Me.chkPage.Text = "Page Level Verification"
        Me.chkPage.UseVisualStyleBackColor = True
        '
        'grpLicense
        '
        Me.grpLicense.Controls.Add(Me.btnDeactivate)
        Me.grpLicense.Controls.Add(Me.txtDeactivationCode)
        Me.grpLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLicense.Location = New System.Drawing.Point(6, 129)
        Me.grpLicense.Name = "grpLicense"
        Me.grpLicense.Size = New System.Drawing.Size(403, 61)
        Me.grpLicense.TabIndex = 4
        Me.grpLicense.TabStop = False
        Me.grpLicense.Text = "Deactivate License"
        '
        'btnDeactivate
        '
        Me.btnDeactivate.Location = New System.Drawing.Point(313, 23)
        Me.btnDeactivate.Name = "btnDeactivate"
        Me.btnDeactivate.Size = New System.Drawing.Size(75, 23)
        Me.btnDeactivate.TabIndex = 1
        Me.btnDeactivate.Text = "Deactivate"
        Me.btnDeactivate.UseVisualStyleBackColor = True
        '
        'txtDeactivationCode
        '
        Me.txtDeactivationCode.Location = New System.Drawing.Point(7, 23)
        Me.txtDeactivationCode.Name = "txtDeactivationCode"
        Me.txtDeactivationCode.Size = New System.Drawing.Size(299, 21)
        Me.txtDeactivationCode.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnBrowse)
        Me.GroupBox2.Controls.Add(Me.txtPath)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(468, 49)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Image Path Selection"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(313, 16)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(7, 16)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(299, 21)
        Me.txtPath.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnRequest_Email)
        Me.GroupBox3.Controls.Add(Me.btnNewLicense)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(6, 37)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(403, 60)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Request for new License"
        '
        'btnRequest_Email
        '
        Me.btnRequest_Email.Location = New System.Drawing.Point(0, 22)
        Me.btnRequest_Email.Name = "btnRequest_Email"
        Me.btnRequest_Email.Size = New System.Drawing.Size(146, 23)
        Me.btnRequest_Email.TabIndex = 5
        Me.btnRequest_Email.Text = "Mail Us"
        Me.btnRequest_Email.UseVisualStyleBackColor = True
        '
        'btnNewLicense
        '
        Me.btnNewLicense.Location = New System.Drawing.Point(190, 22)
        Me.btnNewLicense.Name = "btnNewLicense"
        Me.btnNewLicense.Size = New System.Drawing.Size(150, 23)
        Me.btnNewLicense.TabIndex = 4
        Me.btnNewLicense.Text = "Through Website"
        Me.btnNewLicense.UseVisualStyleBackColor = True
        Me.btnNewLicense.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkPdf)
        Me.GroupBox4.Controls.Add(Me.chkTiff)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(6, 376)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(468, 50)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Output Saving Options"
        '
        'chkPdf
        '
        Me.chkPdf.AutoSize = True
        Me.chkPdf.Checked = True
        Me.chkPdf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPdf.Location = New System.Drawing.Point(6, 19)
        Me.chkPdf.Name = "chkPdf"
        Me.chkPdf.Size = New System.Drawing.Size(96, 19)
        Me.chkPdf.TabIndex = 1
        Me.chkPdf.Text = "Save as PDF"
        Me.chkPdf.UseVisualStyleBackColor = True
        '
        'chkTiff
        '
        Me.chkTiff.AutoSize = True
        Me.chkTiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTiff.Location = New System.Drawing.Point(190, 20)
        Me.chkTiff.Name = "chkTiff"
        Me.chkTiff.Size = New System.Drawing.Size(96, 19)
        Me.chkTiff.TabIndex = 0
        Me.chkTiff.Text = "Save as TIFF"
        Me.chkTiff.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(488, 519)
        Me.TabControl1.TabIndex = 8
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.groupboxCountry)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.grpVerify)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(480, 493)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "  Settings  "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'groupboxCountry
        '
        Me.groupboxCountry.Controls.Add(Me.radiobtnUK)
        Me.groupboxCountry.Controls.Add(Me.radiobtnUS)
        Me.groupboxCountry.Location = New System.Drawing.Point(3, 219)
        Me.groupboxCountry.Name = "groupboxCountry"
        Me.groupboxCountry.Size = New System.Drawing.Size(471, 45)
        Me.groupboxCountry.TabIndex = 9
        Me.groupboxCountry.TabStop = False
        Me.groupboxCountry.Text = "Country"
        '
        'radiobtnUK
        '
        Me.radiobtnUK.AutoSize = True
        Me.radiobtnUK.Location = New System.Drawing.Point(191, 19)
        Me.radiobtnUK.Name = "radiobtnUK"
        Me.radiobtnUK.Size = New System.Drawing.Size(40, 17)
        Me.radiobtnUK.TabIndex = 1
        Me.radiobtnUK.Text = "UK"
        Me.radiobtnUK.UseVisualStyleBackColor = True
        '
        'radiobtnUS
        '
        Me.radiobtnUS.AutoSize = True
        Me.radiobtnUS.Checked = True
        Me.radiobtnUS.Location = New System.Drawing.Point(5, 19)
        Me.radiobtnUS.Name = "radiobtnUS"
        Me.radiobtnUS.Size = New System.Drawing.Size(40, 17)
        Me.radiobtnUS.TabIndex = 0
        Me.radiobtnUS.TabStop = True
        Me.radiobtnUS.Text = "US"
        Me.radiobtnUS.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkPageMode)
        Me.GroupBox6.Controls.Add(Me.ckbCruise)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(4, 323)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(468, 47)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Exception Verification Mode"
        '
        'chkPageMode
        '
        Me.chkPageMode.AutoSize = True
        Me.chkPageMode.Checked = True
        Me.chkPageMode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPageMode.Location = New System.Drawing.Point(6, 20)
        Me.chkPageMode.Name = "chkPageMode"
        Me.chkPageMode.Size = New System.Drawing.Size(102, 19)
        Me.chkPageMode.TabIndex = 1
        Me.chkPageMode.Text = "Page by Page"
        Me.chkPageMode.UseVisualStyleBackColor = True
        '
        'ckbCruise
        '
        Me.ckbCruise.AutoSize = True
        Me.ckbCruise.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbCruise.Location = New System.Drawing.Point(190, 20)
        Me.ckbCruise.Name = "ckbCruise"
        Me.ckbCruise.Size = New System.Drawing.Size(96, 19)
        Me.ckbCruise.TabIndex = 0
        Me.ckbCruise.Text = "Cruise Mode"
        Me.ckbCruise.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.drpYear)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(6, 432)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(468, 50)
        Me.GroupBox5.TabIndex = 8
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Year Selection"
        '
        'drpYear
        '
        Me.drpYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.drpYear.FormattingEnabled = True
        Me.drpYear.Location = New System.Drawing.Point(5, 20)
        Me.drpYear.Name = "drpYear"
        Me.drpYear.Size = New System.Drawing.Size(96, 23)
        Me.drpYear.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.grpLicense)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(480, 493)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Licensing Options"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'frmOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(488, 556)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOption"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Options - Mireno Technologies Ltd."
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpVerify.ResumeLayout(False)
        Me.grpVerify.PerformLayout()
        Me.grpLicense.ResumeLayout(False)
        Me.grpLicense.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.groupboxCountry.ResumeLayout(False)
        Me.groupboxCountry.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ckbFedID As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSSN As System.Windows.Forms.CheckBox
    Friend WithEvents grpVerify As System.Windows.Forms.GroupBox
    Friend WithEvents chkDoc As System.Windows.Forms.CheckBox
    Friend WithEvents chkPage As System.Windows.Forms.CheckBox
    Friend WithEvents grpLicense As System.Windows.Forms.GroupBox
    Friend WithEvents btnDeactivate As System.Windows.Forms.Button
    Friend WithEvents txtDeactivationCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRequest_Email As System.Windows.Forms.Button
    Friend WithEvents btnNewLicense As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPdf As System.Windows.Forms.CheckBox
    Friend WithEvents chkTiff As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents drpYear As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPageMode As System.Windows.Forms.CheckBox
    Friend WithEvents ckbCruise As System.Windows.Forms.CheckBox
    Friend WithEvents ckbTelephone As System.Windows.Forms.CheckBox
    Friend WithEvents ckbWebsite As System.Windows.Forms.CheckBox
    Friend WithEvents ckbEmailId As System.Windows.Forms.CheckBox
    Friend WithEvents ckbCreditCard As System.Windows.Forms.CheckBox
    Friend WithEvents ckbAgeNDOB As System.Windows.Forms.CheckBox
    Friend WithEvents ckbNameNAdd As System.Windows.Forms.CheckBox
    Friend WithEvents ckbZipCode As System.Windows.Forms.CheckBox
    Friend WithEvents groupboxCountry As System.Windows.Forms.GroupBox
    Friend WithEvents radiobtnUK As System.Windows.Forms.RadioButton
    Friend WithEvents radiobtnUS As System.Windows.Forms.RadioButton
End Class
