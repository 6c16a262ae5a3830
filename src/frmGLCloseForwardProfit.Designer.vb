<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLCloseForwardProfit
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.pageGeneral = New System.Windows.Forms.TabPage()
        Me.checkRevenueExpenseInDifferentRecord = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.labelAlwaysPositive = New System.Windows.Forms.RadioButton()
        Me.labelSameAsCode = New System.Windows.Forms.RadioButton()
        Me.labelDirection = New System.Windows.Forms.Label()
        Me.labelRemark = New System.Windows.Forms.RichTextBox()
        Me.pbWindow = New System.Windows.Forms.PictureBox()
        Me.labelOK = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.labelExit = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.labelAutoPost = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtGLCloseRevenueCostCode_desc = New SolleVik.Controls2.InputTextBox()
        Me.txtCodeClass_desc = New SolleVik.Controls2.InputTextBox()
        Me.strDigest = New SolleVik.Controls2.InputTextBox()
        Me.labelDigest = New SolleVik.FieldLabel()
        Me.txtGLCloseRevenueCostCode = New SolleVik.Controls2.InputTextBox()
        Me.labelGLCloseRevenueCost = New SolleVik.FieldLabel()
        Me.txtCodeClass = New SolleVik.Controls2.InputTextBox()
        Me.labelGLCloseRevenueExpenseCodeClass = New SolleVik.FieldLabel()
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(9, 77)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(344, 225)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.checkRevenueExpenseInDifferentRecord)
        Me.pageGeneral.Controls.Add(Me.txtGLCloseRevenueCostCode_desc)
        Me.pageGeneral.Controls.Add(Me.txtCodeClass_desc)
        Me.pageGeneral.Controls.Add(Me.Panel1)
        Me.pageGeneral.Controls.Add(Me.labelDirection)
        Me.pageGeneral.Controls.Add(Me.strDigest)
        Me.pageGeneral.Controls.Add(Me.labelDigest)
        Me.pageGeneral.Controls.Add(Me.txtGLCloseRevenueCostCode)
        Me.pageGeneral.Controls.Add(Me.labelGLCloseRevenueCost)
        Me.pageGeneral.Controls.Add(Me.txtCodeClass)
        Me.pageGeneral.Controls.Add(Me.labelGLCloseRevenueExpenseCodeClass)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(336, 199)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'checkRevenueExpenseInDifferentRecord
        '
        Me.checkRevenueExpenseInDifferentRecord.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.checkRevenueExpenseInDifferentRecord.Location = New System.Drawing.Point(13, 172)
        Me.checkRevenueExpenseInDifferentRecord.Name = "checkRevenueExpenseInDifferentRecord"
        Me.checkRevenueExpenseInDifferentRecord.Size = New System.Drawing.Size(307, 17)
        Me.checkRevenueExpenseInDifferentRecord.TabIndex = 62
        Me.checkRevenueExpenseInDifferentRecord.Text = "收支分不同分錄(須在設定關帳目的時授權同分錄收支)"
        Me.checkRevenueExpenseInDifferentRecord.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.labelAlwaysPositive)
        Me.Panel1.Controls.Add(Me.labelSameAsCode)
        Me.Panel1.Location = New System.Drawing.Point(25, 116)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(298, 44)
        Me.Panel1.TabIndex = 59
        '
        'labelAlwaysPositive
        '
        Me.labelAlwaysPositive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelAlwaysPositive.Font = New System.Drawing.Font("細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAlwaysPositive.Location = New System.Drawing.Point(3, 23)
        Me.labelAlwaysPositive.Name = "labelAlwaysPositive"
        Me.labelAlwaysPositive.Size = New System.Drawing.Size(287, 18)
        Me.labelAlwaysPositive.TabIndex = 59
        Me.labelAlwaysPositive.Text = "一律以正值倒轉"
        Me.labelAlwaysPositive.UseVisualStyleBackColor = True
        '
        'labelSameAsCode
        '
        Me.labelSameAsCode.Checked = True
        Me.labelSameAsCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelSameAsCode.Font = New System.Drawing.Font("細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSameAsCode.Location = New System.Drawing.Point(3, 4)
        Me.labelSameAsCode.Name = "labelSameAsCode"
        Me.labelSameAsCode.Size = New System.Drawing.Size(287, 18)
        Me.labelSameAsCode.TabIndex = 58
        Me.labelSameAsCode.TabStop = True
        Me.labelSameAsCode.Text = "倒轉後的正負與代轉科目相同"
        Me.labelSameAsCode.UseVisualStyleBackColor = True
        '
        'labelDirection
        '
        Me.labelDirection.Location = New System.Drawing.Point(10, 99)
        Me.labelDirection.Name = "labelDirection"
        Me.labelDirection.Size = New System.Drawing.Size(287, 14)
        Me.labelDirection.TabIndex = 58
        Me.labelDirection.Text = "方向:"
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(74, 2)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(274, 72)
        Me.labelRemark.TabIndex = 56
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "「關閉收支，把綜合科目內之正值金額倒轉到現時虧損科目內」的分錄"
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(11, 10)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 54)
        Me.pbWindow.TabIndex = 55
        Me.pbWindow.TabStop = False
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(141, 390)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 54
        Me.labelOK.Text = "確定(F1)"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(141, 343)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 1
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelExit
        '
        Me.labelExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelExit.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExit.Location = New System.Drawing.Point(205, 390)
        Me.labelExit.Name = "labelExit"
        Me.labelExit.Size = New System.Drawing.Size(50, 13)
        Me.labelExit.TabIndex = 53
        Me.labelExit.Text = "取消(F2)"
        Me.labelExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(205, 343)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(50, 40)
        Me.btnExit.TabIndex = 2
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'labelAutoPost
        '
        Me.labelAutoPost.Checked = True
        Me.labelAutoPost.CheckState = System.Windows.Forms.CheckState.Checked
        Me.labelAutoPost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelAutoPost.Location = New System.Drawing.Point(26, 308)
        Me.labelAutoPost.Name = "labelAutoPost"
        Me.labelAutoPost.Size = New System.Drawing.Size(300, 17)
        Me.labelAutoPost.TabIndex = 58
        Me.labelAutoPost.Text = "自動過帳"
        Me.labelAutoPost.UseVisualStyleBackColor = True
        '
        'txtGLCloseRevenueCostCode_desc
        '
        Me.txtGLCloseRevenueCostCode_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGLCloseRevenueCostCode_desc.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGLCloseRevenueCostCode_desc.Location = New System.Drawing.Point(128, 37)
        Me.txtGLCloseRevenueCostCode_desc.Multiline = True
        Me.txtGLCloseRevenueCostCode_desc.Name = "txtGLCloseRevenueCostCode_desc"
        Me.txtGLCloseRevenueCostCode_desc.ReadOnly = True
        Me.txtGLCloseRevenueCostCode_desc.Size = New System.Drawing.Size(192, 18)
        Me.txtGLCloseRevenueCostCode_desc.TabIndex = 61
        Me.txtGLCloseRevenueCostCode_desc.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtGLCloseRevenueCostCode_desc, "科目說明")
        Me.txtGLCloseRevenueCostCode_desc.WordWrap = False
        '
        'txtCodeClass_desc
        '
        Me.txtCodeClass_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCodeClass_desc.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCodeClass_desc.Location = New System.Drawing.Point(128, 13)
        Me.txtCodeClass_desc.Multiline = True
        Me.txtCodeClass_desc.Name = "txtCodeClass_desc"
        Me.txtCodeClass_desc.ReadOnly = True
        Me.txtCodeClass_desc.Size = New System.Drawing.Size(192, 18)
        Me.txtCodeClass_desc.TabIndex = 60
        Me.txtCodeClass_desc.TabStop = False
        Me.txtCodeClass_desc.WordWrap = False
        '
        'strDigest
        '
        Me.strDigest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDigest.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDigest.Location = New System.Drawing.Point(128, 61)
        Me.strDigest.Multiline = True
        Me.strDigest.Name = "strDigest"
        Me.strDigest.Size = New System.Drawing.Size(192, 18)
        Me.strDigest.TabIndex = 0
        Me.strDigest.WordWrap = False
        '
        'labelDigest
        '
        Me.labelDigest.Font = New System.Drawing.Font("PMingLiU", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDigest.Location = New System.Drawing.Point(10, 62)
        Me.labelDigest.Name = "labelDigest"
        Me.labelDigest.Size = New System.Drawing.Size(118, 17)
        Me.labelDigest.TabIndex = 55
        Me.labelDigest.Text = "摘要:"
        '
        'txtGLCloseRevenueCostCode
        '
        Me.txtGLCloseRevenueCostCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGLCloseRevenueCostCode.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtGLCloseRevenueCostCode.Location = New System.Drawing.Point(301, 37)
        Me.txtGLCloseRevenueCostCode.Multiline = True
        Me.txtGLCloseRevenueCostCode.Name = "txtGLCloseRevenueCostCode"
        Me.txtGLCloseRevenueCostCode.ReadOnly = True
        Me.txtGLCloseRevenueCostCode.Size = New System.Drawing.Size(25, 18)
        Me.txtGLCloseRevenueCostCode.TabIndex = 54
        Me.txtGLCloseRevenueCostCode.TabStop = False
        Me.txtGLCloseRevenueCostCode.Visible = False
        Me.txtGLCloseRevenueCostCode.WordWrap = False
        '
        'labelGLCloseRevenueCost
        '
        Me.labelGLCloseRevenueCost.Font = New System.Drawing.Font("PMingLiU", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelGLCloseRevenueCost.Location = New System.Drawing.Point(10, 38)
        Me.labelGLCloseRevenueCost.Name = "labelGLCloseRevenueCost"
        Me.labelGLCloseRevenueCost.Size = New System.Drawing.Size(118, 17)
        Me.labelGLCloseRevenueCost.TabIndex = 53
        Me.labelGLCloseRevenueCost.Text = "代轉科目:"
        '
        'txtCodeClass
        '
        Me.txtCodeClass.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCodeClass.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCodeClass.Location = New System.Drawing.Point(301, 13)
        Me.txtCodeClass.Multiline = True
        Me.txtCodeClass.Name = "txtCodeClass"
        Me.txtCodeClass.ReadOnly = True
        Me.txtCodeClass.Size = New System.Drawing.Size(25, 18)
        Me.txtCodeClass.TabIndex = 52
        Me.txtCodeClass.TabStop = False
        Me.txtCodeClass.Visible = False
        Me.txtCodeClass.WordWrap = False
        '
        'labelGLCloseRevenueExpenseCodeClass
        '
        Me.labelGLCloseRevenueExpenseCodeClass.Font = New System.Drawing.Font("PMingLiU", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelGLCloseRevenueExpenseCodeClass.Location = New System.Drawing.Point(10, 14)
        Me.labelGLCloseRevenueExpenseCodeClass.Name = "labelGLCloseRevenueExpenseCodeClass"
        Me.labelGLCloseRevenueExpenseCodeClass.Size = New System.Drawing.Size(118, 17)
        Me.labelGLCloseRevenueExpenseCodeClass.TabIndex = 51
        Me.labelGLCloseRevenueExpenseCodeClass.Text = "關閉收支科目類別:"
        '
        'frmGLCloseForwardProfit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 407)
        Me.Controls.Add(Me.labelAutoPost)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelExit)
        Me.Controls.Add(Me.btnExit)
        Me.Font = New System.Drawing.Font("PMingLiU", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLCloseForwardProfit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "關閉收支，把綜合科目內之正值金額倒轉到現時虧損科目內-1/1"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelSameAsCode As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelExit As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents labelDirection As System.Windows.Forms.Label
    Friend WithEvents labelAlwaysPositive As System.Windows.Forms.RadioButton
    Friend WithEvents strDigest As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelDigest As SolleVik.FieldLabel
    Friend WithEvents txtGLCloseRevenueCostCode As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelGLCloseRevenueCost As SolleVik.FieldLabel
    Friend WithEvents txtCodeClass As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelGLCloseRevenueExpenseCodeClass As SolleVik.FieldLabel
    Friend WithEvents labelAutoPost As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtGLCloseRevenueCostCode_desc As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtCodeClass_desc As SolleVik.Controls2.InputTextBox
    Friend WithEvents checkRevenueExpenseInDifferentRecord As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
