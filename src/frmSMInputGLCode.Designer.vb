<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMInputGLCode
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
        Me.components = New System.ComponentModel.Container
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnView = New System.Windows.Forms.Button
        Me.TreeAccountCode = New System.Windows.Forms.TreeView
        Me.ContextMenudgv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.labelOK = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelEdit = New System.Windows.Forms.Label
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnCodeClass1 = New System.Windows.Forms.RadioButton
        Me.btnCodeClass0 = New System.Windows.Forms.RadioButton
        Me.panelParameter = New Controls2.ExtraInfoPanel
        Me.labelInputPinYin = New System.Windows.Forms.Label
        Me.txtPinYin = New Controls2.InputTextBox
        Me.dgvAccountCode = New KeyNavigationGrid
        Me.btnCodeClass6 = New System.Windows.Forms.RadioButton
        Me.btnCodeClass5 = New System.Windows.Forms.RadioButton
        Me.btnCodeClass4 = New System.Windows.Forms.RadioButton
        Me.btnCodeClass3 = New System.Windows.Forms.RadioButton
        Me.btnCodeClass2 = New System.Windows.Forms.RadioButton
        Me.panelParameter.SuspendLayout()
        CType(Me.dgvAccountCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(465, 154)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 12)
        Me.labelCancel.TabIndex = 20
        Me.labelCancel.Text = "Thoát"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(465, 111)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnView
        '
        Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnView.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnView.Location = New System.Drawing.Point(465, 295)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(50, 23)
        Me.btnView.TabIndex = 21
        Me.btnView.TabStop = False
        Me.btnView.Text = "Xem Bút Toán"
        Me.btnView.UseVisualStyleBackColor = True
        Me.btnView.Visible = False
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
        Me.TreeAccountCode.Name = "TreeAccountCode"
        Me.TreeAccountCode.Size = New System.Drawing.Size(442, 426)
        Me.TreeAccountCode.TabIndex = 30
        '
        'ContextMenudgv
        '
        Me.ContextMenudgv.Name = "ContextMenudgv"
        Me.ContextMenudgv.Size = New System.Drawing.Size(61, 4)
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(465, 78)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 12)
        Me.labelOK.TabIndex = 32
        Me.labelOK.Text = "Chọn"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(465, 35)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 31
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelEdit
        '
        Me.labelEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelEdit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelEdit.Location = New System.Drawing.Point(465, 257)
        Me.labelEdit.Name = "labelEdit"
        Me.labelEdit.Size = New System.Drawing.Size(50, 12)
        Me.labelEdit.TabIndex = 34
        Me.labelEdit.Text = "Sửa"
        Me.labelEdit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEdit.Location = New System.Drawing.Point(465, 214)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(50, 40)
        Me.btnEdit.TabIndex = 33
        Me.btnEdit.TabStop = False
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnCodeClass1
        '
        Me.btnCodeClass1.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnCodeClass1.Location = New System.Drawing.Point(67, 4)
        Me.btnCodeClass1.Name = "btnCodeClass1"
        Me.btnCodeClass1.Size = New System.Drawing.Size(63, 25)
        Me.btnCodeClass1.TabIndex = 39
        Me.btnCodeClass1.Text = "Nợ PT"
        Me.btnCodeClass1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCodeClass1.UseVisualStyleBackColor = True
        '
        'btnCodeClass0
        '
        Me.btnCodeClass0.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnCodeClass0.Location = New System.Drawing.Point(4, 4)
        Me.btnCodeClass0.Name = "btnCodeClass0"
        Me.btnCodeClass0.Size = New System.Drawing.Size(63, 25)
        Me.btnCodeClass0.TabIndex = 38
        Me.btnCodeClass0.Text = "Sơ Đồ"
        Me.btnCodeClass0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCodeClass0.UseVisualStyleBackColor = True
        '
        'panelParameter
        '
        Me.panelParameter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelParameter.Controls.Add(Me.labelInputPinYin)
        Me.panelParameter.Controls.Add(Me.txtPinYin)
        Me.panelParameter.Location = New System.Drawing.Point(3, 39)
        Me.panelParameter.Name = "panelParameter"
        Me.panelParameter.Size = New System.Drawing.Size(442, 24)
        Me.panelParameter.TabIndex = 37
        Me.panelParameter.Visible = False
        '
        'labelInputPinYin
        '
        Me.labelInputPinYin.BackColor = System.Drawing.Color.Transparent
        Me.labelInputPinYin.Location = New System.Drawing.Point(3, 5)
        Me.labelInputPinYin.Name = "labelInputPinYin"
        Me.labelInputPinYin.Size = New System.Drawing.Size(250, 13)
        Me.labelInputPinYin.TabIndex = 35
        Me.labelInputPinYin.Text = "Tìm bằng tiếng Việt không dấu hoặc số tài khoản"
        '
        'txtPinYin
        '
        Me.txtPinYin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPinYin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPinYin.Location = New System.Drawing.Point(273, 2)
        Me.txtPinYin.Multiline = True
        Me.txtPinYin.Name = "txtPinYin"
        Me.txtPinYin.Size = New System.Drawing.Size(167, 20)
        Me.txtPinYin.TabIndex = 36
        Me.txtPinYin.WordWrap = False
        '
        'dgvAccountCode
        '
        Me.dgvAccountCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvAccountCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvAccountCode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAccountCode.Location = New System.Drawing.Point(3, 62)
        Me.dgvAccountCode.Name = "dgvAccountCode"
        Me.dgvAccountCode.RowTemplate.Height = 23
        Me.dgvAccountCode.Size = New System.Drawing.Size(442, 400)
        Me.dgvAccountCode.TabIndex = 2
        '
        'btnCodeClass6
        '
        Me.btnCodeClass6.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnCodeClass6.Location = New System.Drawing.Point(383, 4)
        Me.btnCodeClass6.Name = "btnCodeClass6"
        Me.btnCodeClass6.Size = New System.Drawing.Size(63, 25)
        Me.btnCodeClass6.TabIndex = 44
        Me.btnCodeClass6.TabStop = True
        Me.btnCodeClass6.Text = "Nợ TC"
        Me.btnCodeClass6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCodeClass6.UseVisualStyleBackColor = True
        '
        'btnCodeClass5
        '
        Me.btnCodeClass5.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnCodeClass5.Location = New System.Drawing.Point(320, 4)
        Me.btnCodeClass5.Name = "btnCodeClass5"
        Me.btnCodeClass5.Size = New System.Drawing.Size(63, 25)
        Me.btnCodeClass5.TabIndex = 43
        Me.btnCodeClass5.TabStop = True
        Me.btnCodeClass5.Text = "Có NB"
        Me.btnCodeClass5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCodeClass5.UseVisualStyleBackColor = True
        '
        'btnCodeClass4
        '
        Me.btnCodeClass4.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnCodeClass4.Location = New System.Drawing.Point(257, 4)
        Me.btnCodeClass4.Name = "btnCodeClass4"
        Me.btnCodeClass4.Size = New System.Drawing.Size(63, 25)
        Me.btnCodeClass4.TabIndex = 42
        Me.btnCodeClass4.TabStop = True
        Me.btnCodeClass4.Text = "Nợ NB"
        Me.btnCodeClass4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCodeClass4.UseVisualStyleBackColor = True
        '
        'btnCodeClass3
        '
        Me.btnCodeClass3.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnCodeClass3.Location = New System.Drawing.Point(194, 4)
        Me.btnCodeClass3.Name = "btnCodeClass3"
        Me.btnCodeClass3.Size = New System.Drawing.Size(63, 25)
        Me.btnCodeClass3.TabIndex = 41
        Me.btnCodeClass3.TabStop = True
        Me.btnCodeClass3.Text = "Có PT"
        Me.btnCodeClass3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCodeClass3.UseVisualStyleBackColor = True
        '
        'btnCodeClass2
        '
        Me.btnCodeClass2.Appearance = System.Windows.Forms.Appearance.Button
        Me.btnCodeClass2.Location = New System.Drawing.Point(131, 4)
        Me.btnCodeClass2.Name = "btnCodeClass2"
        Me.btnCodeClass2.Size = New System.Drawing.Size(63, 25)
        Me.btnCodeClass2.TabIndex = 40
        Me.btnCodeClass2.TabStop = True
        Me.btnCodeClass2.Text = "Có TC"
        Me.btnCodeClass2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCodeClass2.UseVisualStyleBackColor = True
        '
        'frmSMInputGLCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(521, 464)
        Me.Controls.Add(Me.btnCodeClass6)
        Me.Controls.Add(Me.btnCodeClass5)
        Me.Controls.Add(Me.btnCodeClass4)
        Me.Controls.Add(Me.btnCodeClass3)
        Me.Controls.Add(Me.btnCodeClass2)
        Me.Controls.Add(Me.btnCodeClass1)
        Me.Controls.Add(Me.btnCodeClass0)
        Me.Controls.Add(Me.panelParameter)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.labelEdit)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.TreeAccountCode)
        Me.Controls.Add(Me.dgvAccountCode)
        Me.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "frmSMInputGLCode"
        Me.Text = "Chọn Tài Khoản"
        Me.TopMost = True
        Me.panelParameter.ResumeLayout(False)
        Me.panelParameter.PerformLayout()
        CType(Me.dgvAccountCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvAccountCode As KeyNavigationGrid
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents TreeAccountCode As System.Windows.Forms.TreeView
    Friend WithEvents ContextMenudgv As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelEdit As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents labelInputPinYin As System.Windows.Forms.Label
    Friend WithEvents txtPinYin As Controls2.InputTextBox
    Friend WithEvents panelParameter As Controls2.ExtraInfoPanel
    Friend WithEvents btnCodeClass1 As System.Windows.Forms.RadioButton
    Friend WithEvents btnCodeClass0 As System.Windows.Forms.RadioButton
    Friend WithEvents btnCodeClass6 As System.Windows.Forms.RadioButton
    Friend WithEvents btnCodeClass5 As System.Windows.Forms.RadioButton
    Friend WithEvents btnCodeClass4 As System.Windows.Forms.RadioButton
    Friend WithEvents btnCodeClass3 As System.Windows.Forms.RadioButton
    Friend WithEvents btnCodeClass2 As System.Windows.Forms.RadioButton
End Class
