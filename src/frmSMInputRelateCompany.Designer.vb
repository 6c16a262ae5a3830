<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMInputRelateCompany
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
        Me.components = New System.ComponentModel.Container
        Me.labelEdit = New System.Windows.Forms.Label
        Me.btnEdit = New System.Windows.Forms.Button
        Me.labelOK = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ContextMenudgv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageCustomer = New System.Windows.Forms.TabPage
        Me.ClsPanel_ex1 = New Global.SolleVik.Controls2.ExtraInfoPanel
        Me.labelPinYin_customer = New System.Windows.Forms.Label
        Me.txtPinYin_Customer = New Global.SolleVik.Controls2.InputTextBox
        Me.dgvCustomer = New Global.SolleVik.KeyNavigationGrid
        Me.pageVendor = New System.Windows.Forms.TabPage
        Me.ClsPanel_ex2 = New Global.SolleVik.Controls2.ExtraInfoPanel
        Me.labelPinYin_vendor = New System.Windows.Forms.Label
        Me.txtPinYin_vendor = New Global.SolleVik.Controls2.InputTextBox
        Me.dgvVendor = New Global.SolleVik.KeyNavigationGrid
        Me.TabControl1.SuspendLayout()
        Me.pageCustomer.SuspendLayout()
        Me.ClsPanel_ex1.SuspendLayout()
        CType(Me.dgvCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageVendor.SuspendLayout()
        Me.ClsPanel_ex2.SuspendLayout()
        CType(Me.dgvVendor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labelEdit
        '
        Me.labelEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelEdit.Font = New System.Drawing.Font(StringTable.StringTable.GetString(770676), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEdit.Location = New System.Drawing.Point(383, 245)
        Me.labelEdit.Name = StringTable.StringTable.GetString(770684)
        Me.labelEdit.Size = New System.Drawing.Size(50, 13)
        Me.labelEdit.TabIndex = 44
        Me.labelEdit.Text = StringTable.StringTable.GetString(770706)
        Me.labelEdit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Font = New System.Drawing.Font(StringTable.StringTable.GetString(770718), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEdit.Location = New System.Drawing.Point(383, 202)
        Me.btnEdit.Name = StringTable.StringTable.GetString(770726)
        Me.btnEdit.Size = New System.Drawing.Size(50, 40)
        Me.btnEdit.TabIndex = 43
        Me.btnEdit.TabStop = False
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font(StringTable.StringTable.GetString(770744), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(383, 66)
        Me.labelOK.Name = StringTable.StringTable.GetString(770752)
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 42
        Me.labelOK.Text = StringTable.StringTable.GetString(770770)
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font(StringTable.StringTable.GetString(770778), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(383, 23)
        Me.btnOK.Name = StringTable.StringTable.GetString(770786)
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 41
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font(StringTable.StringTable.GetString(770800), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(383, 142)
        Me.labelCancel.Name = StringTable.StringTable.GetString(770808)
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 40
        Me.labelCancel.Text = StringTable.StringTable.GetString(770834)
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font(StringTable.StringTable.GetString(770850), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(383, 99)
        Me.btnCancel.Name = StringTable.StringTable.GetString(770858)
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 39
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ContextMenudgv
        '
        Me.ContextMenudgv.Name = StringTable.StringTable.GetString(770880)
        Me.ContextMenudgv.Size = New System.Drawing.Size(61, 4)
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.pageCustomer)
        Me.TabControl1.Controls.Add(Me.pageVendor)
        Me.TabControl1.Location = New System.Drawing.Point(2, 4)
        Me.TabControl1.Name = StringTable.StringTable.GetString(770912)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(359, 466)
        Me.TabControl1.TabIndex = 48
        '
        'pageCustomer
        '
        Me.pageCustomer.Controls.Add(Me.ClsPanel_ex1)
        Me.pageCustomer.Controls.Add(Me.dgvCustomer)
        Me.pageCustomer.Location = New System.Drawing.Point(4, 21)
        Me.pageCustomer.Name = StringTable.StringTable.GetString(770938)
        Me.pageCustomer.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCustomer.Size = New System.Drawing.Size(351, 441)
        Me.pageCustomer.TabIndex = 0
        Me.pageCustomer.Text = StringTable.StringTable.GetString(770966)
        Me.pageCustomer.UseVisualStyleBackColor = True
        '
        'ClsPanel_ex1
        '
        Me.ClsPanel_ex1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanel_ex1.Controls.Add(Me.labelPinYin_customer)
        Me.ClsPanel_ex1.Controls.Add(Me.txtPinYin_Customer)
        Me.ClsPanel_ex1.Location = New System.Drawing.Point(3, 2)
        Me.ClsPanel_ex1.Name = StringTable.StringTable.GetString(770986)
        Me.ClsPanel_ex1.Size = New System.Drawing.Size(344, 24)
        Me.ClsPanel_ex1.TabIndex = 47
        '
        'labelPinYin_customer
        '
        Me.labelPinYin_customer.BackColor = System.Drawing.Color.Transparent
        Me.labelPinYin_customer.Location = New System.Drawing.Point(3, 6)
        Me.labelPinYin_customer.Name = StringTable.StringTable.GetString(771014)
        Me.labelPinYin_customer.Size = New System.Drawing.Size(204, 13)
        Me.labelPinYin_customer.TabIndex = 35
        Me.labelPinYin_customer.Text = StringTable.StringTable.GetString(771058)
        '
        'txtPinYin_Customer
        '
        Me.txtPinYin_Customer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPinYin_Customer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPinYin_Customer.Location = New System.Drawing.Point(234, 2)
        Me.txtPinYin_Customer.Multiline = True
        Me.txtPinYin_Customer.Name = StringTable.StringTable.GetString(771080)
        Me.txtPinYin_Customer.Size = New System.Drawing.Size(108, 20)
        Me.txtPinYin_Customer.TabIndex = 36
        Me.txtPinYin_Customer.WordWrap = False
        '
        'dgvCustomer
        '
        Me.dgvCustomer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCustomer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCustomer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCustomer.Location = New System.Drawing.Point(3, 25)
        Me.dgvCustomer.Name = StringTable.StringTable.GetString(771120)
        Me.dgvCustomer.RowTemplate.Height = 23
        Me.dgvCustomer.Size = New System.Drawing.Size(344, 414)
        Me.dgvCustomer.TabIndex = 46
        '
        'pageVendor
        '
        Me.pageVendor.Controls.Add(Me.ClsPanel_ex2)
        Me.pageVendor.Controls.Add(Me.dgvVendor)
        Me.pageVendor.Location = New System.Drawing.Point(4, 21)
        Me.pageVendor.Name = StringTable.StringTable.GetString(771146)
        Me.pageVendor.Padding = New System.Windows.Forms.Padding(3)
        Me.pageVendor.Size = New System.Drawing.Size(351, 441)
        Me.pageVendor.TabIndex = 1
        Me.pageVendor.Text = StringTable.StringTable.GetString(771170)
        Me.pageVendor.UseVisualStyleBackColor = True
        '
        'ClsPanel_ex2
        '
        Me.ClsPanel_ex2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClsPanel_ex2.Controls.Add(Me.labelPinYin_vendor)
        Me.ClsPanel_ex2.Controls.Add(Me.txtPinYin_vendor)
        Me.ClsPanel_ex2.Location = New System.Drawing.Point(3, 2)
        Me.ClsPanel_ex2.Name = StringTable.StringTable.GetString(771186)
        Me.ClsPanel_ex2.Size = New System.Drawing.Size(344, 24)
        Me.ClsPanel_ex2.TabIndex = 47
        '
        'labelPinYin_vendor
        '
        Me.labelPinYin_vendor.BackColor = System.Drawing.Color.Transparent
        Me.labelPinYin_vendor.Location = New System.Drawing.Point(3, 6)
        Me.labelPinYin_vendor.Name = StringTable.StringTable.GetString(771214)
        Me.labelPinYin_vendor.Size = New System.Drawing.Size(204, 13)
        Me.labelPinYin_vendor.TabIndex = 35
        Me.labelPinYin_vendor.Text = StringTable.StringTable.GetString(771254)
        '
        'txtPinYin_vendor
        '
        Me.txtPinYin_vendor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPinYin_vendor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPinYin_vendor.Location = New System.Drawing.Point(234, 2)
        Me.txtPinYin_vendor.Multiline = True
        Me.txtPinYin_vendor.Name = StringTable.StringTable.GetString(771276)
        Me.txtPinYin_vendor.Size = New System.Drawing.Size(108, 20)
        Me.txtPinYin_vendor.TabIndex = 36
        Me.txtPinYin_vendor.WordWrap = False
        '
        'dgvVendor
        '
        Me.dgvVendor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVendor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvVendor.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVendor.Location = New System.Drawing.Point(3, 25)
        Me.dgvVendor.Name = StringTable.StringTable.GetString(771312)
        Me.dgvVendor.RowTemplate.Height = 23
        Me.dgvVendor.Size = New System.Drawing.Size(344, 414)
        Me.dgvVendor.TabIndex = 46
        '
        'frmSMInputRelateCompany
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 472)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelEdit)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.StringTable.GetString(771334)
        Me.ShowInTaskbar = False
        Me.Text = StringTable.StringTable.GetString(771384)
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.pageCustomer.ResumeLayout(False)
        Me.ClsPanel_ex1.ResumeLayout(False)
        Me.ClsPanel_ex1.PerformLayout()
        CType(Me.dgvCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageVendor.ResumeLayout(False)
        Me.ClsPanel_ex2.ResumeLayout(False)
        Me.ClsPanel_ex2.PerformLayout()
        CType(Me.dgvVendor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelEdit As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ContextMenudgv As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageCustomer As System.Windows.Forms.TabPage
    Friend WithEvents ClsPanel_ex1 As Global.SolleVik.Controls2.ExtraInfoPanel
    Friend WithEvents labelPinYin_customer As System.Windows.Forms.Label
    Friend WithEvents txtPinYin_Customer As Global.SolleVik.Controls2.InputTextBox
    Friend WithEvents dgvCustomer As Global.SolleVik.KeyNavigationGrid
    Friend WithEvents pageVendor As System.Windows.Forms.TabPage
    Friend WithEvents ClsPanel_ex2 As Global.SolleVik.Controls2.ExtraInfoPanel
    Friend WithEvents labelPinYin_vendor As System.Windows.Forms.Label
    Friend WithEvents txtPinYin_vendor As Global.SolleVik.Controls2.InputTextBox
    Friend WithEvents dgvVendor As Global.SolleVik.KeyNavigationGrid

End Class
