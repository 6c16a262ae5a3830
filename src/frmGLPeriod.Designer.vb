<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLPeriod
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
        Me.labelRemark = New System.Windows.Forms.RichTextBox()
        Me.imageWindow = New System.Windows.Forms.PictureBox()
        Me.labelOK = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pageGeneral = New System.Windows.Forms.TabPage()
        Me.txtStartMonth = New SolleVik.OutlinedComboBox()
        Me.txtStartYear = New SolleVik.OutlinedComboBox()
        Me.labelStartPeriod = New SolleVik.FieldLabel()
        Me.labelYearStartDate = New SolleVik.FieldLabel()
        Me.checkMonthly = New System.Windows.Forms.RadioButton()
        Me.labelPeriodLength = New SolleVik.FieldLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        CType(Me.imageWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageGeneral.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(67, 3)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(253, 66)
        Me.labelRemark.TabIndex = 39
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = ""
        '
        'imageWindow
        '
        Me.imageWindow.Location = New System.Drawing.Point(5, 8)
        Me.imageWindow.Name = "imageWindow"
        Me.imageWindow.Size = New System.Drawing.Size(54, 54)
        Me.imageWindow.TabIndex = 38
        Me.imageWindow.TabStop = False
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(107, 259)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 36
        Me.labelOK.Text = "ตกลง"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(107, 214)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 33
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(171, 259)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 35
        Me.labelCancel.Text = "ยกเลิก"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(171, 214)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.txtStartMonth)
        Me.pageGeneral.Controls.Add(Me.txtStartYear)
        Me.pageGeneral.Controls.Add(Me.labelStartPeriod)
        Me.pageGeneral.Controls.Add(Me.labelYearStartDate)
        Me.pageGeneral.Controls.Add(Me.checkMonthly)
        Me.pageGeneral.Controls.Add(Me.labelPeriodLength)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 21)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(316, 90)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "ปีการบัญชี"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'txtStartMonth
        '
        Me.txtStartMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtStartMonth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtStartMonth.FormattingEnabled = True
        Me.txtStartMonth.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.txtStartMonth.Location = New System.Drawing.Point(220, 58)
        Me.txtStartMonth.Name = "txtStartMonth"
        Me.txtStartMonth.Size = New System.Drawing.Size(43, 20)
        Me.txtStartMonth.TabIndex = 6
        '
        'txtStartYear
        '
        Me.txtStartYear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtStartYear.FormattingEnabled = True
        Me.txtStartYear.Location = New System.Drawing.Point(150, 58)
        Me.txtStartYear.Name = "txtStartYear"
        Me.txtStartYear.Size = New System.Drawing.Size(70, 20)
        Me.txtStartYear.TabIndex = 5
        '
        'labelStartPeriod
        '
        Me.labelStartPeriod.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelStartPeriod.Location = New System.Drawing.Point(12, 62)
        Me.labelStartPeriod.Name = "labelStartPeriod"
        Me.labelStartPeriod.Size = New System.Drawing.Size(138, 16)
        Me.labelStartPeriod.TabIndex = 4
        Me.labelStartPeriod.Text = "งวดเริ่มต้นบัญชีปีนี้"
        '
        'labelYearStartDate
        '
        Me.labelYearStartDate.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelYearStartDate.Location = New System.Drawing.Point(12, 9)
        Me.labelYearStartDate.Name = "labelYearStartDate"
        Me.labelYearStartDate.Size = New System.Drawing.Size(289, 16)
        Me.labelYearStartDate.TabIndex = 3
        Me.labelYearStartDate.Text = "วันเริ่มต้นปีบัญชี"
        '
        'checkMonthly
        '
        Me.checkMonthly.Checked = True
        Me.checkMonthly.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkMonthly.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkMonthly.Location = New System.Drawing.Point(150, 32)
        Me.checkMonthly.Name = "checkMonthly"
        Me.checkMonthly.Size = New System.Drawing.Size(121, 18)
        Me.checkMonthly.TabIndex = 2
        Me.checkMonthly.TabStop = True
        Me.checkMonthly.Text = "แบบ  12  งวด"
        Me.checkMonthly.UseVisualStyleBackColor = True
        '
        'labelPeriodLength
        '
        Me.labelPeriodLength.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelPeriodLength.Location = New System.Drawing.Point(12, 36)
        Me.labelPeriodLength.Name = "labelPeriodLength"
        Me.labelPeriodLength.Size = New System.Drawing.Size(289, 16)
        Me.labelPeriodLength.TabIndex = 1
        Me.labelPeriodLength.Text = "ระยะเวลาปกติ"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(2, 73)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(324, 115)
        Me.TabControl1.TabIndex = 37
        '
        'frmGLPeriod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(327, 274)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.imageWindow)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLPeriod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "กำหนด ปีการบัญชี"
        CType(Me.imageWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageGeneral.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents imageWindow As System.Windows.Forms.PictureBox
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelPeriodLength As SolleVik.FieldLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents checkMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents labelStartPeriod As SolleVik.FieldLabel
    Friend WithEvents labelYearStartDate As SolleVik.FieldLabel
    Friend WithEvents txtStartMonth As SolleVik.OutlinedComboBox
    Friend WithEvents txtStartYear As SolleVik.OutlinedComboBox

End Class
