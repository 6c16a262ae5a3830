<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLCode
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'Windows Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.labelCancel = New System.Windows.Forms.Label
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnView = New System.Windows.Forms.Button
		Me.btnViewAccountBalance = New System.Windows.Forms.Button
		Me.TreeAccountCode = New System.Windows.Forms.TreeView
		Me.ContextMenudgv = New System.Windows.Forms.ContextMenuStrip(components)
		Me.btnExportExcel = New System.Windows.Forms.Button
		Me.btnEdit = New System.Windows.Forms.Button
		Me.btnNewNextGrade = New System.Windows.Forms.Button
		Me.btnNewSameGrade = New System.Windows.Forms.Button
		Me.btnDelete = New System.Windows.Forms.Button
		Me.btnSetDefaultCode = New System.Windows.Forms.Button
		Me.btnEditCodeClass = New System.Windows.Forms.Button
		Me.btnCodeClass6 = New System.Windows.Forms.RadioButton
		Me.btnCodeClass5 = New System.Windows.Forms.RadioButton
		Me.btnCodeClass4 = New System.Windows.Forms.RadioButton
		Me.btnCodeClass3 = New System.Windows.Forms.RadioButton
		Me.btnCodeClass2 = New System.Windows.Forms.RadioButton
		Me.btnCodeClass1 = New System.Windows.Forms.RadioButton
		Me.btnCodeClass0 = New System.Windows.Forms.RadioButton
		Me.dgvAccountCode = New KeyNavigationGrid
		CType(Me.dgvAccountCode, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'labelCancel
		'
		Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.labelCancel.Font = New System.Drawing.Font(StringTable.StringTable.GetString(309384), 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.labelCancel.Location = New System.Drawing.Point(492, 448)
		Me.labelCancel.Name = StringTable.StringTable.GetString(309392)
		Me.labelCancel.Size = New System.Drawing.Size(50, 13)
		Me.labelCancel.TabIndex = 20
		Me.labelCancel.Text = StringTable.StringTable.GetString(309418)
		Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.Font = New System.Drawing.Font(StringTable.StringTable.GetString(309434), 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.btnCancel.Location = New System.Drawing.Point(492, 404)
		Me.btnCancel.Name = StringTable.StringTable.GetString(309442)
		Me.btnCancel.Size = New System.Drawing.Size(50, 40)
		Me.btnCancel.TabIndex = 19
		Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnCancel.UseVisualStyleBackColor = True
		'
		'btnView
		'
		Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnView.Font = New System.Drawing.Font(StringTable.StringTable.GetString(309464), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnView.Location = New System.Drawing.Point(452, 35)
		Me.btnView.Name = StringTable.StringTable.GetString(309472)
		Me.btnView.Size = New System.Drawing.Size(125, 23)
		Me.btnView.TabIndex = 21
		Me.btnView.Text = StringTable.StringTable.GetString(309490)
		Me.btnView.UseVisualStyleBackColor = True
		'
		'btnViewAccountBalance
		'
		Me.btnViewAccountBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnViewAccountBalance.Font = New System.Drawing.Font(StringTable.StringTable.GetString(309502), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnViewAccountBalance.Location = New System.Drawing.Point(452, 64)
		Me.btnViewAccountBalance.Name = StringTable.StringTable.GetString(309510)
		Me.btnViewAccountBalance.Size = New System.Drawing.Size(125, 23)
		Me.btnViewAccountBalance.TabIndex = 22
		Me.btnViewAccountBalance.Text = StringTable.StringTable.GetString(309556)
		Me.btnViewAccountBalance.UseVisualStyleBackColor = True
		'
		'TreeAccountCode
		'
		Me.TreeAccountCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TreeAccountCode.HideSelection = False
		Me.TreeAccountCode.Indent = 20
		Me.TreeAccountCode.ItemHeight = 18
		Me.TreeAccountCode.Location = New System.Drawing.Point(3, 35)
		Me.TreeAccountCode.Name = StringTable.StringTable.GetString(309584)
		Me.TreeAccountCode.Size = New System.Drawing.Size(443, 426)
		Me.TreeAccountCode.TabIndex = 30
		'
		'ContextMenudgv
		'
		Me.ContextMenudgv.Name = StringTable.StringTable.GetString(309618)
		Me.ContextMenudgv.Size = New System.Drawing.Size(61, 4)
		'
		'btnExportExcel
		'
		Me.btnExportExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnExportExcel.Font = New System.Drawing.Font(StringTable.StringTable.GetString(309650), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnExportExcel.Location = New System.Drawing.Point(452, 278)
		Me.btnExportExcel.Name = StringTable.StringTable.GetString(309658)
		Me.btnExportExcel.Size = New System.Drawing.Size(125, 23)
		Me.btnExportExcel.TabIndex = 31
		Me.btnExportExcel.Text = StringTable.StringTable.GetString(309690)
		Me.btnExportExcel.UseVisualStyleBackColor = True
		'
		'btnEdit
		'
		Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnEdit.Font = New System.Drawing.Font(StringTable.StringTable.GetString(309718), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnEdit.Location = New System.Drawing.Point(452, 196)
		Me.btnEdit.Name = StringTable.StringTable.GetString(309726)
		Me.btnEdit.Size = New System.Drawing.Size(125, 23)
		Me.btnEdit.TabIndex = 32
		Me.btnEdit.Text = StringTable.StringTable.GetString(309744)
		Me.btnEdit.UseVisualStyleBackColor = True
		'
		'btnNewNextGrade
		'
		Me.btnNewNextGrade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnNewNextGrade.Font = New System.Drawing.Font(StringTable.StringTable.GetString(309756), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnNewNextGrade.Location = New System.Drawing.Point(452, 144)
		Me.btnNewNextGrade.Name = StringTable.StringTable.GetString(309764)
		Me.btnNewNextGrade.Size = New System.Drawing.Size(125, 23)
		Me.btnNewNextGrade.TabIndex = 34
		Me.btnNewNextGrade.Text = StringTable.StringTable.GetString(309798)
		Me.btnNewNextGrade.UseVisualStyleBackColor = True
		'
		'btnNewSameGrade
		'
		Me.btnNewSameGrade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnNewSameGrade.Font = New System.Drawing.Font(StringTable.StringTable.GetString(309830), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnNewSameGrade.Location = New System.Drawing.Point(452, 115)
		Me.btnNewSameGrade.Name = StringTable.StringTable.GetString(309838)
		Me.btnNewSameGrade.Size = New System.Drawing.Size(125, 23)
		Me.btnNewSameGrade.TabIndex = 33
		Me.btnNewSameGrade.Text = StringTable.StringTable.GetString(309872)
		Me.btnNewSameGrade.UseVisualStyleBackColor = True
		'
		'btnDelete
		'
		Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnDelete.Font = New System.Drawing.Font(StringTable.StringTable.GetString(309904), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnDelete.Location = New System.Drawing.Point(452, 225)
		Me.btnDelete.Name = StringTable.StringTable.GetString(309912)
		Me.btnDelete.Size = New System.Drawing.Size(125, 23)
		Me.btnDelete.TabIndex = 35
		Me.btnDelete.Text = StringTable.StringTable.GetString(309934)
		Me.btnDelete.UseVisualStyleBackColor = True
		'
		'btnSetDefaultCode
		'
		Me.btnSetDefaultCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnSetDefaultCode.Font = New System.Drawing.Font(StringTable.StringTable.GetString(309950), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnSetDefaultCode.Location = New System.Drawing.Point(452, 336)
		Me.btnSetDefaultCode.Name = StringTable.StringTable.GetString(309958)
		Me.btnSetDefaultCode.Size = New System.Drawing.Size(125, 23)
		Me.btnSetDefaultCode.TabIndex = 37
		Me.btnSetDefaultCode.Text = StringTable.StringTable.GetString(309996)
		Me.btnSetDefaultCode.UseVisualStyleBackColor = True
		'
		'btnEditCodeClass
		'
		Me.btnEditCodeClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnEditCodeClass.Font = New System.Drawing.Font(StringTable.StringTable.GetString(310024), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnEditCodeClass.Location = New System.Drawing.Point(452, 307)
		Me.btnEditCodeClass.Name = StringTable.StringTable.GetString(310032)
		Me.btnEditCodeClass.Size = New System.Drawing.Size(125, 23)
		Me.btnEditCodeClass.TabIndex = 36
		Me.btnEditCodeClass.Text = StringTable.StringTable.GetString(310068)
		Me.btnEditCodeClass.UseVisualStyleBackColor = True
		'
		'btnCodeClass6
		'
		Me.btnCodeClass6.Appearance = System.Windows.Forms.Appearance.Button
		Me.btnCodeClass6.Location = New System.Drawing.Point(381, 4)
		Me.btnCodeClass6.Name = StringTable.StringTable.GetString(310102)
		Me.btnCodeClass6.Size = New System.Drawing.Size(63, 25)
		Me.btnCodeClass6.TabIndex = 6
		Me.btnCodeClass6.TabStop = True
		Me.btnCodeClass6.Text = StringTable.StringTable.GetString(310132)
		Me.btnCodeClass6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnCodeClass6.UseVisualStyleBackColor = True
		'
		'btnCodeClass5
		'
		Me.btnCodeClass5.Appearance = System.Windows.Forms.Appearance.Button
		Me.btnCodeClass5.Location = New System.Drawing.Point(318, 4)
		Me.btnCodeClass5.Name = StringTable.StringTable.GetString(310140)
		Me.btnCodeClass5.Size = New System.Drawing.Size(63, 25)
		Me.btnCodeClass5.TabIndex = 5
		Me.btnCodeClass5.TabStop = True
		Me.btnCodeClass5.Text = StringTable.StringTable.GetString(310170)
		Me.btnCodeClass5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnCodeClass5.UseVisualStyleBackColor = True
		'
		'btnCodeClass4
		'
		Me.btnCodeClass4.Appearance = System.Windows.Forms.Appearance.Button
		Me.btnCodeClass4.Location = New System.Drawing.Point(255, 4)
		Me.btnCodeClass4.Name = StringTable.StringTable.GetString(310178)
		Me.btnCodeClass4.Size = New System.Drawing.Size(63, 25)
		Me.btnCodeClass4.TabIndex = 4
		Me.btnCodeClass4.TabStop = True
		Me.btnCodeClass4.Text = StringTable.StringTable.GetString(310208)
		Me.btnCodeClass4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnCodeClass4.UseVisualStyleBackColor = True
		'
		'btnCodeClass3
		'
		Me.btnCodeClass3.Appearance = System.Windows.Forms.Appearance.Button
		Me.btnCodeClass3.Location = New System.Drawing.Point(192, 4)
		Me.btnCodeClass3.Name = StringTable.StringTable.GetString(310216)
		Me.btnCodeClass3.Size = New System.Drawing.Size(63, 25)
		Me.btnCodeClass3.TabIndex = 3
		Me.btnCodeClass3.TabStop = True
		Me.btnCodeClass3.Text = StringTable.StringTable.GetString(310246)
		Me.btnCodeClass3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnCodeClass3.UseVisualStyleBackColor = True
		'
		'btnCodeClass2
		'
		Me.btnCodeClass2.Appearance = System.Windows.Forms.Appearance.Button
		Me.btnCodeClass2.Location = New System.Drawing.Point(129, 4)
		Me.btnCodeClass2.Name = StringTable.StringTable.GetString(310254)
		Me.btnCodeClass2.Size = New System.Drawing.Size(63, 25)
		Me.btnCodeClass2.TabIndex = 2
		Me.btnCodeClass2.TabStop = True
		Me.btnCodeClass2.Text = StringTable.StringTable.GetString(310284)
		Me.btnCodeClass2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnCodeClass2.UseVisualStyleBackColor = True
		'
		'btnCodeClass1
		'
		Me.btnCodeClass1.Appearance = System.Windows.Forms.Appearance.Button
		Me.btnCodeClass1.Location = New System.Drawing.Point(66, 4)
		Me.btnCodeClass1.Name = StringTable.StringTable.GetString(310292)
		Me.btnCodeClass1.Size = New System.Drawing.Size(63, 25)
		Me.btnCodeClass1.TabIndex = 1
		Me.btnCodeClass1.TabStop = True
		Me.btnCodeClass1.Text = StringTable.StringTable.GetString(310322)
		Me.btnCodeClass1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnCodeClass1.UseVisualStyleBackColor = True
		'
		'btnCodeClass0
		'
		Me.btnCodeClass0.Appearance = System.Windows.Forms.Appearance.Button
		Me.btnCodeClass0.Location = New System.Drawing.Point(3, 4)
		Me.btnCodeClass0.Name = StringTable.StringTable.GetString(310330)
		Me.btnCodeClass0.Size = New System.Drawing.Size(63, 25)
		Me.btnCodeClass0.TabIndex = 0
		Me.btnCodeClass0.TabStop = True
		Me.btnCodeClass0.Text = StringTable.StringTable.GetString(310360)
		Me.btnCodeClass0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.btnCodeClass0.UseVisualStyleBackColor = True
		'
		'dgvAccountCode
		'
		Me.dgvAccountCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dgvAccountCode.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.dgvAccountCode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvAccountCode.Location = New System.Drawing.Point(3, 35)
		Me.dgvAccountCode.Name = StringTable.StringTable.GetString(310368)
		Me.dgvAccountCode.RowTemplate.Height = 23
		Me.dgvAccountCode.Size = New System.Drawing.Size(443, 426)
		Me.dgvAccountCode.TabIndex = 2
		'
		'frmGLCode
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(579, 464)
		Me.Controls.Add(Me.btnCodeClass6)
		Me.Controls.Add(Me.btnCodeClass5)
		Me.Controls.Add(Me.btnSetDefaultCode)
		Me.Controls.Add(Me.btnCodeClass4)
		Me.Controls.Add(Me.btnEditCodeClass)
		Me.Controls.Add(Me.btnCodeClass3)
		Me.Controls.Add(Me.btnDelete)
		Me.Controls.Add(Me.btnCodeClass2)
		Me.Controls.Add(Me.btnNewNextGrade)
		Me.Controls.Add(Me.btnCodeClass1)
		Me.Controls.Add(Me.btnCodeClass0)
		Me.Controls.Add(Me.btnNewSameGrade)
		Me.Controls.Add(Me.btnEdit)
		Me.Controls.Add(Me.btnExportExcel)
		Me.Controls.Add(Me.btnViewAccountBalance)
		Me.Controls.Add(Me.btnView)
		Me.Controls.Add(Me.labelCancel)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.dgvAccountCode)
		Me.Controls.Add(Me.TreeAccountCode)
		Me.Font = New System.Drawing.Font(StringTable.StringTable.GetString(310400), 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = StringTable.StringTable.GetString(310408)
		Me.ShowInTaskbar = False
		Me.Text = StringTable.StringTable.GetString(310430)
		CType(Me.dgvAccountCode, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents dgvAccountCode As KeyNavigationGrid
	Friend WithEvents labelCancel As System.Windows.Forms.Label
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnView As System.Windows.Forms.Button
	Friend WithEvents btnViewAccountBalance As System.Windows.Forms.Button
	Friend WithEvents TreeAccountCode As System.Windows.Forms.TreeView
	Friend WithEvents ContextMenudgv As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents btnExportExcel As System.Windows.Forms.Button
	Friend WithEvents btnEdit As System.Windows.Forms.Button
	Friend WithEvents btnNewNextGrade As System.Windows.Forms.Button
	Friend WithEvents btnNewSameGrade As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents btnSetDefaultCode As System.Windows.Forms.Button
	Friend WithEvents btnEditCodeClass As System.Windows.Forms.Button
	Friend WithEvents btnCodeClass6 As System.Windows.Forms.RadioButton
	Friend WithEvents btnCodeClass5 As System.Windows.Forms.RadioButton
	Friend WithEvents btnCodeClass4 As System.Windows.Forms.RadioButton
	Friend WithEvents btnCodeClass3 As System.Windows.Forms.RadioButton
	Friend WithEvents btnCodeClass2 As System.Windows.Forms.RadioButton
	Friend WithEvents btnCodeClass1 As System.Windows.Forms.RadioButton
	Friend WithEvents btnCodeClass0 As System.Windows.Forms.RadioButton
#End Region 
End Class
