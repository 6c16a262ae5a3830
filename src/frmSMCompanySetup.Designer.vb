<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMCompanySetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labelSave = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.pageGeneral = New System.Windows.Forms.TabPage()
        Me.labelZip = New FieldLabel()
        Me.strZip = New Controls2.InputTextBox()
        Me.labelAddress = New FieldLabel()
        Me.strAddress = New Controls2.InputTextBox()
        Me.labelCounty = New FieldLabel()
        Me.strCounty = New Controls2.InputTextBox()
        Me.labelCity = New FieldLabel()
        Me.strCity = New Controls2.InputTextBox()
        Me.labelState = New FieldLabel()
        Me.strState = New Controls2.InputTextBox()
        Me.labelCountry = New FieldLabel()
        Me.strCountry = New Controls2.InputTextBox()
        Me.labelCompanyName = New FieldLabel()
        Me.strCompanyName = New Controls2.InputTextBox()
        Me.pageOther = New System.Windows.Forms.TabPage()
        Me.labelBusinessType = New FieldLabel()
        Me.strBusinessType = New Controls2.InputTextBox()
        Me.labelStateTaxID = New FieldLabel()
        Me.strStateTaxID = New Controls2.InputTextBox()
        Me.labelFederalTaxID = New FieldLabel()
        Me.strFederalTaxID = New Controls2.InputTextBox()
        Me.labelEmail = New FieldLabel()
        Me.strEmail = New Controls2.InputTextBox()
        Me.labelWebSite = New FieldLabel()
        Me.strWebSite = New Controls2.InputTextBox()
        Me.labelFax = New FieldLabel()
        Me.strFax = New Controls2.InputTextBox()
        Me.labelPhone = New FieldLabel()
        Me.strPhone = New Controls2.InputTextBox()
        Me.labelContactName = New FieldLabel()
        Me.strContactName = New Controls2.InputTextBox()
        Me.labelRemark = New System.Windows.Forms.RichTextBox()
        Me.pbWindow = New System.Windows.Forms.PictureBox()
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.pageOther.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labelSave
        '
        Me.labelSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(115, 399)
        Me.labelSave.Name = "labelSave"
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 28
        Me.labelSave.Text = "Save"
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(115, 355)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(50, 40)
        Me.btnSave.TabIndex = 1
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(179, 399)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 27
        Me.labelCancel.Text = "Cancel"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(179, 355)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Controls.Add(Me.pageOther)
        Me.TabControl1.Location = New System.Drawing.Point(2, 73)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(338, 259)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.labelZip)
        Me.pageGeneral.Controls.Add(Me.strZip)
        Me.pageGeneral.Controls.Add(Me.labelAddress)
        Me.pageGeneral.Controls.Add(Me.strAddress)
        Me.pageGeneral.Controls.Add(Me.labelCounty)
        Me.pageGeneral.Controls.Add(Me.strCounty)
        Me.pageGeneral.Controls.Add(Me.labelCity)
        Me.pageGeneral.Controls.Add(Me.strCity)
        Me.pageGeneral.Controls.Add(Me.labelState)
        Me.pageGeneral.Controls.Add(Me.strState)
        Me.pageGeneral.Controls.Add(Me.labelCountry)
        Me.pageGeneral.Controls.Add(Me.strCountry)
        Me.pageGeneral.Controls.Add(Me.labelCompanyName)
        Me.pageGeneral.Controls.Add(Me.strCompanyName)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(330, 233)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'labelZip
        '
        Me.labelZip.Location = New System.Drawing.Point(6, 210)
        Me.labelZip.Name = "labelZip"
        Me.labelZip.Size = New System.Drawing.Size(108, 16)
        Me.labelZip.TabIndex = 13
        Me.labelZip.Text = "Zip"
        '
        'strZip
        '
        Me.strZip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strZip.Location = New System.Drawing.Point(114, 206)
        Me.strZip.MaxLength = 250
        Me.strZip.Multiline = True
        Me.strZip.Name = "strZip"
        Me.strZip.Size = New System.Drawing.Size(109, 20)
        Me.strZip.TabIndex = 6
        Me.strZip.WordWrap = False
        '
        'labelAddress
        '
        Me.labelAddress.Location = New System.Drawing.Point(6, 163)
        Me.labelAddress.Name = "labelAddress"
        Me.labelAddress.Size = New System.Drawing.Size(108, 37)
        Me.labelAddress.TabIndex = 11
        Me.labelAddress.Text = "Address"
        '
        'strAddress
        '
        Me.strAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAddress.Location = New System.Drawing.Point(114, 159)
        Me.strAddress.MaxLength = 250
        Me.strAddress.Multiline = True
        Me.strAddress.Name = "strAddress"
        Me.strAddress.Size = New System.Drawing.Size(209, 41)
        Me.strAddress.TabIndex = 5
        '
        'labelCounty
        '
        Me.labelCounty.Location = New System.Drawing.Point(6, 137)
        Me.labelCounty.Name = "labelCounty"
        Me.labelCounty.Size = New System.Drawing.Size(108, 16)
        Me.labelCounty.TabIndex = 9
        Me.labelCounty.Text = "County"
        '
        'strCounty
        '
        Me.strCounty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCounty.Location = New System.Drawing.Point(114, 133)
        Me.strCounty.MaxLength = 250
        Me.strCounty.Multiline = True
        Me.strCounty.Name = "strCounty"
        Me.strCounty.Size = New System.Drawing.Size(109, 20)
        Me.strCounty.TabIndex = 4
        Me.strCounty.WordWrap = False
        '
        'labelCity
        '
        Me.labelCity.Location = New System.Drawing.Point(6, 111)
        Me.labelCity.Name = "labelCity"
        Me.labelCity.Size = New System.Drawing.Size(108, 16)
        Me.labelCity.TabIndex = 7
        Me.labelCity.Text = "City"
        '
        'strCity
        '
        Me.strCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCity.Location = New System.Drawing.Point(114, 107)
        Me.strCity.MaxLength = 250
        Me.strCity.Multiline = True
        Me.strCity.Name = "strCity"
        Me.strCity.Size = New System.Drawing.Size(109, 20)
        Me.strCity.TabIndex = 3
        Me.strCity.WordWrap = False
        '
        'labelState
        '
        Me.labelState.Location = New System.Drawing.Point(6, 85)
        Me.labelState.Name = "labelState"
        Me.labelState.Size = New System.Drawing.Size(108, 16)
        Me.labelState.TabIndex = 5
        Me.labelState.Text = "State"
        '
        'strState
        '
        Me.strState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strState.Location = New System.Drawing.Point(114, 81)
        Me.strState.MaxLength = 250
        Me.strState.Multiline = True
        Me.strState.Name = "strState"
        Me.strState.Size = New System.Drawing.Size(109, 20)
        Me.strState.TabIndex = 2
        Me.strState.WordWrap = False
        '
        'labelCountry
        '
        Me.labelCountry.Location = New System.Drawing.Point(6, 59)
        Me.labelCountry.Name = "labelCountry"
        Me.labelCountry.Size = New System.Drawing.Size(108, 16)
        Me.labelCountry.TabIndex = 3
        Me.labelCountry.Text = "Country"
        '
        'strCountry
        '
        Me.strCountry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCountry.Location = New System.Drawing.Point(114, 55)
        Me.strCountry.MaxLength = 250
        Me.strCountry.Multiline = True
        Me.strCountry.Name = "strCountry"
        Me.strCountry.Size = New System.Drawing.Size(109, 20)
        Me.strCountry.TabIndex = 1
        Me.strCountry.WordWrap = False
        '
        'labelCompanyName
        '
        Me.labelCompanyName.Location = New System.Drawing.Point(6, 12)
        Me.labelCompanyName.Name = "labelCompanyName"
        Me.labelCompanyName.Size = New System.Drawing.Size(108, 37)
        Me.labelCompanyName.TabIndex = 1
        Me.labelCompanyName.Text = "Company Name"
        '
        'strCompanyName
        '
        Me.strCompanyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCompanyName.Location = New System.Drawing.Point(114, 8)
        Me.strCompanyName.MaxLength = 250
        Me.strCompanyName.Multiline = True
        Me.strCompanyName.Name = "strCompanyName"
        Me.strCompanyName.Size = New System.Drawing.Size(209, 41)
        Me.strCompanyName.TabIndex = 0
        '
        'pageOther
        '
        Me.pageOther.Controls.Add(Me.labelBusinessType)
        Me.pageOther.Controls.Add(Me.strBusinessType)
        Me.pageOther.Controls.Add(Me.labelStateTaxID)
        Me.pageOther.Controls.Add(Me.strStateTaxID)
        Me.pageOther.Controls.Add(Me.labelFederalTaxID)
        Me.pageOther.Controls.Add(Me.strFederalTaxID)
        Me.pageOther.Controls.Add(Me.labelEmail)
        Me.pageOther.Controls.Add(Me.strEmail)
        Me.pageOther.Controls.Add(Me.labelWebSite)
        Me.pageOther.Controls.Add(Me.strWebSite)
        Me.pageOther.Controls.Add(Me.labelFax)
        Me.pageOther.Controls.Add(Me.strFax)
        Me.pageOther.Controls.Add(Me.labelPhone)
        Me.pageOther.Controls.Add(Me.strPhone)
        Me.pageOther.Controls.Add(Me.labelContactName)
        Me.pageOther.Controls.Add(Me.strContactName)
        Me.pageOther.Location = New System.Drawing.Point(4, 22)
        Me.pageOther.Name = "pageOther"
        Me.pageOther.Padding = New System.Windows.Forms.Padding(3)
        Me.pageOther.Size = New System.Drawing.Size(330, 233)
        Me.pageOther.TabIndex = 1
        Me.pageOther.Text = "Other"
        Me.pageOther.UseVisualStyleBackColor = True
        '
        'labelBusinessType
        '
        Me.labelBusinessType.Location = New System.Drawing.Point(6, 194)
        Me.labelBusinessType.Name = "labelBusinessType"
        Me.labelBusinessType.Size = New System.Drawing.Size(108, 16)
        Me.labelBusinessType.TabIndex = 25
        Me.labelBusinessType.Text = "Business Type"
        '
        'strBusinessType
        '
        Me.strBusinessType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strBusinessType.Location = New System.Drawing.Point(114, 190)
        Me.strBusinessType.MaxLength = 250
        Me.strBusinessType.Multiline = True
        Me.strBusinessType.Name = "strBusinessType"
        Me.strBusinessType.Size = New System.Drawing.Size(209, 20)
        Me.strBusinessType.TabIndex = 7
        Me.strBusinessType.WordWrap = False
        '
        'labelStateTaxID
        '
        Me.labelStateTaxID.Location = New System.Drawing.Point(6, 168)
        Me.labelStateTaxID.Name = "labelStateTaxID"
        Me.labelStateTaxID.Size = New System.Drawing.Size(108, 16)
        Me.labelStateTaxID.TabIndex = 23
        Me.labelStateTaxID.Text = "State Tax ID"
        '
        'strStateTaxID
        '
        Me.strStateTaxID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strStateTaxID.Location = New System.Drawing.Point(114, 164)
        Me.strStateTaxID.MaxLength = 250
        Me.strStateTaxID.Multiline = True
        Me.strStateTaxID.Name = "strStateTaxID"
        Me.strStateTaxID.Size = New System.Drawing.Size(209, 20)
        Me.strStateTaxID.TabIndex = 6
        Me.strStateTaxID.WordWrap = False
        '
        'labelFederalTaxID
        '
        Me.labelFederalTaxID.Location = New System.Drawing.Point(6, 142)
        Me.labelFederalTaxID.Name = "labelFederalTaxID"
        Me.labelFederalTaxID.Size = New System.Drawing.Size(108, 16)
        Me.labelFederalTaxID.TabIndex = 21
        Me.labelFederalTaxID.Text = "Federal Tax ID"
        '
        'strFederalTaxID
        '
        Me.strFederalTaxID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strFederalTaxID.Location = New System.Drawing.Point(114, 138)
        Me.strFederalTaxID.MaxLength = 250
        Me.strFederalTaxID.Multiline = True
        Me.strFederalTaxID.Name = "strFederalTaxID"
        Me.strFederalTaxID.Size = New System.Drawing.Size(209, 20)
        Me.strFederalTaxID.TabIndex = 5
        Me.strFederalTaxID.WordWrap = False
        '
        'labelEmail
        '
        Me.labelEmail.Location = New System.Drawing.Point(6, 116)
        Me.labelEmail.Name = "labelEmail"
        Me.labelEmail.Size = New System.Drawing.Size(108, 16)
        Me.labelEmail.TabIndex = 19
        Me.labelEmail.Text = "Email"
        '
        'strEmail
        '
        Me.strEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strEmail.Location = New System.Drawing.Point(114, 112)
        Me.strEmail.MaxLength = 250
        Me.strEmail.Multiline = True
        Me.strEmail.Name = "strEmail"
        Me.strEmail.Size = New System.Drawing.Size(209, 20)
        Me.strEmail.TabIndex = 4
        Me.strEmail.WordWrap = False
        '
        'labelWebSite
        '
        Me.labelWebSite.Location = New System.Drawing.Point(6, 90)
        Me.labelWebSite.Name = "labelWebSite"
        Me.labelWebSite.Size = New System.Drawing.Size(108, 16)
        Me.labelWebSite.TabIndex = 17
        Me.labelWebSite.Text = "Web Site"
        '
        'strWebSite
        '
        Me.strWebSite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strWebSite.Location = New System.Drawing.Point(114, 86)
        Me.strWebSite.MaxLength = 250
        Me.strWebSite.Multiline = True
        Me.strWebSite.Name = "strWebSite"
        Me.strWebSite.Size = New System.Drawing.Size(209, 20)
        Me.strWebSite.TabIndex = 3
        Me.strWebSite.WordWrap = False
        '
        'labelFax
        '
        Me.labelFax.Location = New System.Drawing.Point(6, 64)
        Me.labelFax.Name = "labelFax"
        Me.labelFax.Size = New System.Drawing.Size(108, 16)
        Me.labelFax.TabIndex = 15
        Me.labelFax.Text = "Fax"
        '
        'strFax
        '
        Me.strFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strFax.Location = New System.Drawing.Point(114, 60)
        Me.strFax.MaxLength = 250
        Me.strFax.Multiline = True
        Me.strFax.Name = "strFax"
        Me.strFax.Size = New System.Drawing.Size(209, 20)
        Me.strFax.TabIndex = 2
        Me.strFax.WordWrap = False
        '
        'labelPhone
        '
        Me.labelPhone.Location = New System.Drawing.Point(6, 38)
        Me.labelPhone.Name = "labelPhone"
        Me.labelPhone.Size = New System.Drawing.Size(108, 16)
        Me.labelPhone.TabIndex = 13
        Me.labelPhone.Text = "Phone"
        '
        'strPhone
        '
        Me.strPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strPhone.Location = New System.Drawing.Point(114, 34)
        Me.strPhone.MaxLength = 250
        Me.strPhone.Multiline = True
        Me.strPhone.Name = "strPhone"
        Me.strPhone.Size = New System.Drawing.Size(209, 20)
        Me.strPhone.TabIndex = 1
        Me.strPhone.WordWrap = False
        '
        'labelContactName
        '
        Me.labelContactName.Location = New System.Drawing.Point(6, 12)
        Me.labelContactName.Name = "labelContactName"
        Me.labelContactName.Size = New System.Drawing.Size(108, 16)
        Me.labelContactName.TabIndex = 11
        Me.labelContactName.Text = "Contact Name"
        '
        'strContactName
        '
        Me.strContactName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strContactName.Location = New System.Drawing.Point(114, 8)
        Me.strContactName.MaxLength = 250
        Me.strContactName.Multiline = True
        Me.strContactName.Name = "strContactName"
        Me.strContactName.Size = New System.Drawing.Size(209, 20)
        Me.strContactName.TabIndex = 0
        Me.strContactName.WordWrap = False
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(68, 3)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(269, 66)
        Me.labelRemark.TabIndex = 32
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "Company information"
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(6, 8)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 54)
        Me.pbWindow.TabIndex = 31
        Me.pbWindow.TabStop = False
        '
        'frmSMCompanySetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(341, 414)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMCompanySetup"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Company Setup"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.pageOther.ResumeLayout(False)
        Me.pageOther.PerformLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents pageOther As System.Windows.Forms.TabPage
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents strCompanyName As Controls2.InputTextBox
    Friend WithEvents labelCompanyName As FieldLabel
    Friend WithEvents labelCounty As FieldLabel
    Friend WithEvents strCounty As Controls2.InputTextBox
    Friend WithEvents labelCity As FieldLabel
    Friend WithEvents strCity As Controls2.InputTextBox
    Friend WithEvents labelState As FieldLabel
    Friend WithEvents strState As Controls2.InputTextBox
    Friend WithEvents labelCountry As FieldLabel
    Friend WithEvents strCountry As Controls2.InputTextBox
    Friend WithEvents labelZip As FieldLabel
    Friend WithEvents strZip As Controls2.InputTextBox
    Friend WithEvents labelAddress As FieldLabel
    Friend WithEvents strAddress As Controls2.InputTextBox
    Friend WithEvents labelBusinessType As FieldLabel
    Friend WithEvents strBusinessType As Controls2.InputTextBox
    Friend WithEvents labelStateTaxID As FieldLabel
    Friend WithEvents strStateTaxID As Controls2.InputTextBox
    Friend WithEvents labelFederalTaxID As FieldLabel
    Friend WithEvents strFederalTaxID As Controls2.InputTextBox
    Friend WithEvents labelEmail As FieldLabel
    Friend WithEvents strEmail As Controls2.InputTextBox
    Friend WithEvents labelWebSite As FieldLabel
    Friend WithEvents strWebSite As Controls2.InputTextBox
    Friend WithEvents labelFax As FieldLabel
    Friend WithEvents strFax As Controls2.InputTextBox
    Friend WithEvents labelPhone As FieldLabel
    Friend WithEvents strPhone As Controls2.InputTextBox
    Friend WithEvents labelContactName As FieldLabel
    Friend WithEvents strContactName As Controls2.InputTextBox
End Class
