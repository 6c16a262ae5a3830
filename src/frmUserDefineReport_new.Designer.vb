<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserDefineReport_new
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.ClsPanel_ex1 = New SolleVik.Controls2.ExtraInfoPanel
        Me.pbImportProgress = New System.Windows.Forms.ProgressBar
        Me.btnInputFileName = New System.Windows.Forms.Button
        Me.txtFileName = New SolleVik.Controls2.InputTextBox
        Me.labelFileName = New SolleVik.FieldLabel
        Me.comboExistReport = New SolleVik.OutlinedComboBox
        Me.labelFromReport = New SolleVik.FieldLabel
        Me.labelImportExternalReport = New System.Windows.Forms.RadioButton
        Me.labelCopyFromExistingReport = New System.Windows.Forms.RadioButton
        Me.labelEmptyReport = New System.Windows.Forms.RadioButton
        Me.labelReportName = New SolleVik.FieldLabel
        Me.txtReportName = New SolleVik.Controls2.InputTextBox
        Me.labelOK = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.ClsPanel_ex1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(2, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(415, 236)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.ClsPanel_ex1)
        Me.pageGeneral.Controls.Add(Me.labelReportName)
        Me.pageGeneral.Controls.Add(Me.txtReportName)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(407, 210)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "pageGeneral"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'ClsPanel_ex1
        '
        Me.ClsPanel_ex1.Controls.Add(Me.pbImportProgress)
        Me.ClsPanel_ex1.Controls.Add(Me.btnInputFileName)
        Me.ClsPanel_ex1.Controls.Add(Me.txtFileName)
        Me.ClsPanel_ex1.Controls.Add(Me.labelFileName)
        Me.ClsPanel_ex1.Controls.Add(Me.comboExistReport)
        Me.ClsPanel_ex1.Controls.Add(Me.labelFromReport)
        Me.ClsPanel_ex1.Controls.Add(Me.labelImportExternalReport)
        Me.ClsPanel_ex1.Controls.Add(Me.labelCopyFromExistingReport)
        Me.ClsPanel_ex1.Controls.Add(Me.labelEmptyReport)
        Me.ClsPanel_ex1.Location = New System.Drawing.Point(11, 9)
        Me.ClsPanel_ex1.Name = "ClsPanel_ex1"
        Me.ClsPanel_ex1.Size = New System.Drawing.Size(386, 159)
        Me.ClsPanel_ex1.TabIndex = 3
        '
        'pbImportProgress
        '
        Me.pbImportProgress.Location = New System.Drawing.Point(45, 137)
        Me.pbImportProgress.Name = "pbImportProgress"
        Me.pbImportProgress.Size = New System.Drawing.Size(329, 11)
        Me.pbImportProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbImportProgress.TabIndex = 8
        Me.pbImportProgress.Visible = False
        '
        'btnInputFileName
        '
        Me.btnInputFileName.Enabled = False
        Me.btnInputFileName.Location = New System.Drawing.Point(353, 109)
        Me.btnInputFileName.Name = "btnInputFileName"
        Me.btnInputFileName.Size = New System.Drawing.Size(23, 21)
        Me.btnInputFileName.TabIndex = 7
        Me.btnInputFileName.UseVisualStyleBackColor = True
        Me.btnInputFileName.Visible = False
        '
        'txtFileName
        '
        Me.txtFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFileName.Enabled = False
        Me.txtFileName.Location = New System.Drawing.Point(152, 109)
        Me.txtFileName.Multiline = True
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(200, 21)
        Me.txtFileName.TabIndex = 6
        Me.txtFileName.Visible = False
        '
        'labelFileName
        '
        Me.labelFileName.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFileName.Location = New System.Drawing.Point(42, 112)
        Me.labelFileName.Name = "labelFileName"
        Me.labelFileName.Size = New System.Drawing.Size(110, 18)
        Me.labelFileName.TabIndex = 5
        Me.labelFileName.Text = "labelFileName"
        Me.labelFileName.Visible = False
        '
        'comboExistReport
        '
        Me.comboExistReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboExistReport.Enabled = False
        Me.comboExistReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboExistReport.FormattingEnabled = True
        Me.comboExistReport.Location = New System.Drawing.Point(152, 64)
        Me.comboExistReport.Name = "comboExistReport"
        Me.comboExistReport.Size = New System.Drawing.Size(223, 21)
        Me.comboExistReport.TabIndex = 4
        '
        'labelFromReport
        '
        Me.labelFromReport.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFromReport.Location = New System.Drawing.Point(42, 67)
        Me.labelFromReport.Name = "labelFromReport"
        Me.labelFromReport.Size = New System.Drawing.Size(110, 18)
        Me.labelFromReport.TabIndex = 3
        Me.labelFromReport.Text = "labelFromReport"
        '
        'labelImportExternalReport
        '
        Me.labelImportExternalReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelImportExternalReport.Location = New System.Drawing.Point(20, 87)
        Me.labelImportExternalReport.Name = "labelImportExternalReport"
        Me.labelImportExternalReport.Size = New System.Drawing.Size(334, 19)
        Me.labelImportExternalReport.TabIndex = 2
        Me.labelImportExternalReport.Text = "labelImportExternalReport"
        Me.labelImportExternalReport.UseVisualStyleBackColor = True
        Me.labelImportExternalReport.Visible = False
        '
        'labelCopyFromExistingReport
        '
        Me.labelCopyFromExistingReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelCopyFromExistingReport.Location = New System.Drawing.Point(20, 42)
        Me.labelCopyFromExistingReport.Name = "labelCopyFromExistingReport"
        Me.labelCopyFromExistingReport.Size = New System.Drawing.Size(334, 19)
        Me.labelCopyFromExistingReport.TabIndex = 1
        Me.labelCopyFromExistingReport.Text = "labelCopyFromExistingReport"
        Me.labelCopyFromExistingReport.UseVisualStyleBackColor = True
        '
        'labelEmptyReport
        '
        Me.labelEmptyReport.Checked = True
        Me.labelEmptyReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelEmptyReport.Location = New System.Drawing.Point(20, 7)
        Me.labelEmptyReport.Name = "labelEmptyReport"
        Me.labelEmptyReport.Size = New System.Drawing.Size(334, 19)
        Me.labelEmptyReport.TabIndex = 0
        Me.labelEmptyReport.TabStop = True
        Me.labelEmptyReport.Text = "labelEmptyReport"
        Me.labelEmptyReport.UseVisualStyleBackColor = True
        '
        'labelReportName
        '
        Me.labelReportName.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelReportName.Location = New System.Drawing.Point(10, 181)
        Me.labelReportName.Name = "labelReportName"
        Me.labelReportName.Size = New System.Drawing.Size(153, 18)
        Me.labelReportName.TabIndex = 2
        Me.labelReportName.Text = "labelReportName"
        '
        'txtReportName
        '
        Me.txtReportName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReportName.Location = New System.Drawing.Point(163, 178)
        Me.txtReportName.Multiline = True
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Size = New System.Drawing.Size(224, 21)
        Me.txtReportName.TabIndex = 0
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(144, 308)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 39
        Me.labelOK.Text = "labelOK"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(144, 264)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 36
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(208, 308)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 38
        Me.labelCancel.Text = "labelCancel"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(208, 264)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 37
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmUserDefineReport_new
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(419, 323)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserDefineReport_new"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mẫu báo cáo"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.ClsPanel_ex1.ResumeLayout(False)
        Me.ClsPanel_ex1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents txtReportName As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelReportName As SolleVik.FieldLabel
    Friend WithEvents ClsPanel_ex1 As SolleVik.Controls2.ExtraInfoPanel
    Friend WithEvents labelImportExternalReport As System.Windows.Forms.RadioButton
    Friend WithEvents labelCopyFromExistingReport As System.Windows.Forms.RadioButton
    Friend WithEvents labelEmptyReport As System.Windows.Forms.RadioButton
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents comboExistReport As SolleVik.OutlinedComboBox
    Friend WithEvents labelFromReport As SolleVik.FieldLabel
    Friend WithEvents txtFileName As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelFileName As SolleVik.FieldLabel
    Friend WithEvents btnInputFileName As System.Windows.Forms.Button
    Friend WithEvents pbImportProgress As System.Windows.Forms.ProgressBar
End Class
