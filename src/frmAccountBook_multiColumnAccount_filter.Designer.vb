<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountBook_multiColumnAccount_filter
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.pageGeneral = New System.Windows.Forms.TabPage()
        Me.rbAll = New System.Windows.Forms.RadioButton()
        Me.rbCredit = New System.Windows.Forms.RadioButton()
        Me.rbDebit = New System.Windows.Forms.RadioButton()
        Me.rbExpend = New System.Windows.Forms.Label()
        Me.checkIncludeYearSummary = New System.Windows.Forms.CheckBox()
        Me.checkIncludeUnpostData = New System.Windows.Forms.CheckBox()
        Me.btnFindStartCode = New System.Windows.Forms.Button()
        Me.labelFilter = New System.Windows.Forms.Label()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.comboCodeGrade = New SolleVik.OutlinedComboBox()
        Me.labelCodeGrade = New SolleVik.FieldLabel()
        Me.txtStartCodeDesc = New SolleVik.Controls2.InputTextBox()
        Me.labelStartCode = New SolleVik.FieldLabel()
        Me.comboEndDate = New SolleVik.OutlinedComboBox()
        Me.comboStartDate = New SolleVik.OutlinedComboBox()
        Me.labelEndDate = New SolleVik.FieldLabel()
        Me.labelStartDate = New SolleVik.FieldLabel()
        Me.txtStartCode = New SolleVik.Controls2.InputTextBox()
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnFilter.Font = New System.Drawing.Font(My.Resources.str48.ToString, 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnFilter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFilter.Location = New System.Drawing.Point(102, 268)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(50, 40)
        Me.btnFilter.TabIndex = 0
        Me.btnFilter.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font(My.Resources.str48.ToString, 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(158, 268)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Font = New System.Drawing.Font(My.Resources.str48.ToString, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(6, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(290, 243)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.comboCodeGrade)
        Me.pageGeneral.Controls.Add(Me.labelCodeGrade)
        Me.pageGeneral.Controls.Add(Me.rbAll)
        Me.pageGeneral.Controls.Add(Me.rbCredit)
        Me.pageGeneral.Controls.Add(Me.rbDebit)
        Me.pageGeneral.Controls.Add(Me.rbExpend)
        Me.pageGeneral.Controls.Add(Me.checkIncludeYearSummary)
        Me.pageGeneral.Controls.Add(Me.checkIncludeUnpostData)
        Me.pageGeneral.Controls.Add(Me.txtStartCodeDesc)
        Me.pageGeneral.Controls.Add(Me.labelStartCode)
        Me.pageGeneral.Controls.Add(Me.comboEndDate)
        Me.pageGeneral.Controls.Add(Me.comboStartDate)
        Me.pageGeneral.Controls.Add(Me.labelEndDate)
        Me.pageGeneral.Controls.Add(Me.btnFindStartCode)
        Me.pageGeneral.Controls.Add(Me.labelStartDate)
        Me.pageGeneral.Controls.Add(Me.txtStartCode)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(282, 217)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "过滤条件"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'rbAll
        '
        Me.rbAll.AutoSize = True
        Me.rbAll.Checked = True
        Me.rbAll.Location = New System.Drawing.Point(83, 145)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.Size = New System.Drawing.Size(46, 18)
        Me.rbAll.TabIndex = 5
        Me.rbAll.TabStop = True
        Me.rbAll.Text = "全部"
        Me.rbAll.UseVisualStyleBackColor = True
        '
        'rbCredit
        '
        Me.rbCredit.AutoSize = True
        Me.rbCredit.Location = New System.Drawing.Point(208, 145)
        Me.rbCredit.Name = "rbCredit"
        Me.rbCredit.Size = New System.Drawing.Size(67, 18)
        Me.rbCredit.TabIndex = 7
        Me.rbCredit.Text = "贷字头"
        Me.rbCredit.UseVisualStyleBackColor = True
        '
        'rbDebit
        '
        Me.rbDebit.AutoSize = True
        Me.rbDebit.Location = New System.Drawing.Point(142, 145)
        Me.rbDebit.Name = "rbDebit"
        Me.rbDebit.Size = New System.Drawing.Size(60, 18)
        Me.rbDebit.TabIndex = 6
        Me.rbDebit.Text = "借字头"
        Me.rbDebit.UseVisualStyleBackColor = True
        '
        'rbExpend
        '
        Me.rbExpend.AutoSize = True
        Me.rbExpend.Font = New System.Drawing.Font(My.Resources.str48.ToString, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rbExpend.Location = New System.Drawing.Point(6, 145)
        Me.rbExpend.Name = "rbExpend"
        Me.rbExpend.Size = New System.Drawing.Size(55, 15)
        Me.rbExpend.TabIndex = 56
        Me.rbExpend.Text = "收支移动"
        '
        'checkIncludeYearSummary
        '
        Me.checkIncludeYearSummary.AutoSize = True
        Me.checkIncludeYearSummary.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkIncludeYearSummary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkIncludeYearSummary.Font = New System.Drawing.Font(My.Resources.str48.ToString, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkIncludeYearSummary.Location = New System.Drawing.Point(4, 195)
        Me.checkIncludeYearSummary.Name = "checkIncludeYearSummary"
        Me.checkIncludeYearSummary.Size = New System.Drawing.Size(149, 18)
        Me.checkIncludeYearSummary.TabIndex = 9
        Me.checkIncludeYearSummary.TabStop = False
        Me.checkIncludeYearSummary.Text = "包含年度累计数据"
        Me.checkIncludeYearSummary.UseVisualStyleBackColor = True
        '
        'checkIncludeUnpostData
        '
        Me.checkIncludeUnpostData.AutoSize = True
        Me.checkIncludeUnpostData.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkIncludeUnpostData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkIncludeUnpostData.Font = New System.Drawing.Font(My.Resources.str48.ToString, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.checkIncludeUnpostData.Location = New System.Drawing.Point(4, 170)
        Me.checkIncludeUnpostData.Name = "checkIncludeUnpostData"
        Me.checkIncludeUnpostData.Size = New System.Drawing.Size(142, 18)
        Me.checkIncludeUnpostData.TabIndex = 8
        Me.checkIncludeUnpostData.TabStop = False
        Me.checkIncludeUnpostData.Text = "包含未过账数据"
        Me.checkIncludeUnpostData.UseVisualStyleBackColor = True
        '
        'btnFindStartCode
        '
        Me.btnFindStartCode.Location = New System.Drawing.Point(248, 10)
        Me.btnFindStartCode.Name = "btnFindStartCode"
        Me.btnFindStartCode.Size = New System.Drawing.Size(19, 19)
        Me.btnFindStartCode.TabIndex = 1
        Me.btnFindStartCode.TabStop = False
        Me.btnFindStartCode.UseVisualStyleBackColor = True
        '
        'labelFilter
        '
        Me.labelFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelFilter.Font = New System.Drawing.Font(My.Resources.str48.ToString, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFilter.Location = New System.Drawing.Point(101, 311)
        Me.labelFilter.Name = "labelFilter"
        Me.labelFilter.Size = New System.Drawing.Size(50, 13)
        Me.labelFilter.TabIndex = 45
        Me.labelFilter.Text = "过滤"
        Me.labelFilter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font(My.Resources.str48.ToString, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(157, 311)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 44
        Me.labelCancel.Text = "取消"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'comboCodeGrade
        '
        Me.comboCodeGrade.DisplayMember = "ItemName"
        Me.comboCodeGrade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCodeGrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboCodeGrade.FormattingEnabled = True
        Me.comboCodeGrade.Items.AddRange(New Object() {"1", "2", "3"})
        Me.comboCodeGrade.Location = New System.Drawing.Point(101, 104)
        Me.comboCodeGrade.Name = "comboCodeGrade"
        Me.comboCodeGrade.Size = New System.Drawing.Size(63, 21)
        Me.comboCodeGrade.TabIndex = 4
        Me.comboCodeGrade.ValueMember = "ItemName"
        '
        'labelCodeGrade
        '
        Me.labelCodeGrade.Font = New System.Drawing.Font(My.Resources.str48.ToString, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCodeGrade.Location = New System.Drawing.Point(6, 106)
        Me.labelCodeGrade.Name = "labelCodeGrade"
        Me.labelCodeGrade.Size = New System.Drawing.Size(95, 19)
        Me.labelCodeGrade.TabIndex = 61
        Me.labelCodeGrade.Text = "层次过滤到"
        '
        'txtStartCodeDesc
        '
        Me.txtStartCodeDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartCodeDesc.Font = New System.Drawing.Font(My.Resources.str48.ToString, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtStartCodeDesc.Location = New System.Drawing.Point(101, 10)
        Me.txtStartCodeDesc.Multiline = True
        Me.txtStartCodeDesc.Name = "txtStartCodeDesc"
        Me.txtStartCodeDesc.Size = New System.Drawing.Size(141, 18)
        Me.txtStartCodeDesc.TabIndex = 0
        Me.txtStartCodeDesc.WordWrap = False
        '
        'labelStartCode
        '
        Me.labelStartCode.Font = New System.Drawing.Font(My.Resources.str48.ToString, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelStartCode.Location = New System.Drawing.Point(6, 11)
        Me.labelStartCode.Name = "labelStartCode"
        Me.labelStartCode.Size = New System.Drawing.Size(95, 17)
        Me.labelStartCode.TabIndex = 50
        Me.labelStartCode.Text = "起始科目代码"
        '
        'comboEndDate
        '
        Me.comboEndDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboEndDate.FormattingEnabled = True
        Me.comboEndDate.Location = New System.Drawing.Point(101, 68)
        Me.comboEndDate.Name = "comboEndDate"
        Me.comboEndDate.Size = New System.Drawing.Size(166, 21)
        Me.comboEndDate.TabIndex = 3
        '
        'comboStartDate
        '
        Me.comboStartDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboStartDate.FormattingEnabled = True
        Me.comboStartDate.Location = New System.Drawing.Point(101, 42)
        Me.comboStartDate.Name = "comboStartDate"
        Me.comboStartDate.Size = New System.Drawing.Size(166, 21)
        Me.comboStartDate.TabIndex = 2
        '
        'labelEndDate
        '
        Me.labelEndDate.Font = New System.Drawing.Font(My.Resources.str48.ToString, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEndDate.Location = New System.Drawing.Point(6, 70)
        Me.labelEndDate.Name = "labelEndDate"
        Me.labelEndDate.Size = New System.Drawing.Size(95, 19)
        Me.labelEndDate.TabIndex = 13
        Me.labelEndDate.Text = "至      日期"
        '
        'labelStartDate
        '
        Me.labelStartDate.Font = New System.Drawing.Font(My.Resources.str48.ToString, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelStartDate.Location = New System.Drawing.Point(6, 44)
        Me.labelStartDate.Name = "labelStartDate"
        Me.labelStartDate.Size = New System.Drawing.Size(95, 19)
        Me.labelStartDate.TabIndex = 10
        Me.labelStartDate.Text = "起      日期"
        '
        'txtStartCode
        '
        Me.txtStartCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartCode.Font = New System.Drawing.Font(My.Resources.str48.ToString, 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtStartCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtStartCode.Location = New System.Drawing.Point(101, 10)
        Me.txtStartCode.Multiline = True
        Me.txtStartCode.Name = "txtStartCode"
        Me.txtStartCode.Size = New System.Drawing.Size(141, 18)
        Me.txtStartCode.TabIndex = 4
        Me.txtStartCode.TabStop = False
        Me.txtStartCode.WordWrap = False
        '
        'frmAccountBook_multiColumnAccount_filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(301, 326)
        Me.Controls.Add(Me.labelFilter)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font(My.Resources.str48.ToString, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountBook_multiColumnAccount_filter"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filter"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelEndDate As SolleVik.FieldLabel
    Friend WithEvents btnFindStartCode As System.Windows.Forms.Button
    Friend WithEvents labelStartDate As SolleVik.FieldLabel
    Friend WithEvents labelFilter As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents comboEndDate As SolleVik.OutlinedComboBox
    Friend WithEvents comboStartDate As SolleVik.OutlinedComboBox
    Friend WithEvents txtStartCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelStartCode As SolleVik.FieldLabel
    Friend WithEvents txtStartCodeDesc As SolleVik.Controls2.InputTextBox
    Friend WithEvents checkIncludeUnpostData As System.Windows.Forms.CheckBox
    Friend WithEvents checkIncludeYearSummary As System.Windows.Forms.CheckBox
    Friend WithEvents rbAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbCredit As System.Windows.Forms.RadioButton
    Friend WithEvents rbDebit As System.Windows.Forms.RadioButton
    Friend WithEvents rbExpend As System.Windows.Forms.Label
    Friend WithEvents comboCodeGrade As SolleVik.OutlinedComboBox
    Friend WithEvents labelCodeGrade As SolleVik.FieldLabel
End Class
