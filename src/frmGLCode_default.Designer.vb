<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLCode_default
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageCloseRevenueExpense = New System.Windows.Forms.TabPage
        Me.strGLCloseRevenueExpense = New System.Windows.Forms.TextBox
        Me.intGLCloseRevenueExpenseCodeClass = New SolleVik.OutlinedComboBox
        Me.btnInputCRECode = New System.Windows.Forms.Button
        Me.strGLCloseRevenueExpense_desc = New SolleVik.Controls2.InputTextBox
        Me.labelGLCloseRevenueExpense = New SolleVik.FieldLabel
        Me.labelGLCloseRevenueExpenseCodeClass = New SolleVik.FieldLabel
        Me.labelGLCloseRevenueExpenseRemark = New System.Windows.Forms.Label
        Me.pageAdjustExchange = New System.Windows.Forms.TabPage
        Me.strGLAdjustExchange = New System.Windows.Forms.TextBox
        Me.btnInputAECode = New System.Windows.Forms.Button
        Me.labelGLAdjustExchange = New System.Windows.Forms.Label
        Me.strGLAdjustExchange_desc = New SolleVik.Controls2.InputTextBox
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.pbWindow = New System.Windows.Forms.PictureBox
        Me.labelSave = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.pageCloseRevenueExpense.SuspendLayout()
        Me.pageAdjustExchange.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageCloseRevenueExpense)
        Me.TabControl1.Controls.Add(Me.pageAdjustExchange)
        Me.TabControl1.Location = New System.Drawing.Point(2, 68)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(338, 153)
        Me.TabControl1.TabIndex = 59
        '
        'pageCloseRevenueExpense
        '
        Me.pageCloseRevenueExpense.Controls.Add(Me.strGLCloseRevenueExpense)
        Me.pageCloseRevenueExpense.Controls.Add(Me.intGLCloseRevenueExpenseCodeClass)
        Me.pageCloseRevenueExpense.Controls.Add(Me.btnInputCRECode)
        Me.pageCloseRevenueExpense.Controls.Add(Me.strGLCloseRevenueExpense_desc)
        Me.pageCloseRevenueExpense.Controls.Add(Me.labelGLCloseRevenueExpense)
        Me.pageCloseRevenueExpense.Controls.Add(Me.labelGLCloseRevenueExpenseCodeClass)
        Me.pageCloseRevenueExpense.Controls.Add(Me.labelGLCloseRevenueExpenseRemark)
        Me.pageCloseRevenueExpense.Location = New System.Drawing.Point(4, 22)
        Me.pageCloseRevenueExpense.Name = "pageCloseRevenueExpense"
        Me.pageCloseRevenueExpense.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCloseRevenueExpense.Size = New System.Drawing.Size(330, 127)
        Me.pageCloseRevenueExpense.TabIndex = 0
        Me.pageCloseRevenueExpense.Text = "CloseRevenueExpense"
        Me.pageCloseRevenueExpense.UseVisualStyleBackColor = True
        '
        'strGLCloseRevenueExpense
        '
        Me.strGLCloseRevenueExpense.Location = New System.Drawing.Point(10, 101)
        Me.strGLCloseRevenueExpense.Name = "strGLCloseRevenueExpense"
        Me.strGLCloseRevenueExpense.Size = New System.Drawing.Size(49, 23)
        Me.strGLCloseRevenueExpense.TabIndex = 70
        Me.strGLCloseRevenueExpense.TabStop = False
        Me.strGLCloseRevenueExpense.Visible = False
        '
        'intGLCloseRevenueExpenseCodeClass
        '
        Me.intGLCloseRevenueExpenseCodeClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.intGLCloseRevenueExpenseCodeClass.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.intGLCloseRevenueExpenseCodeClass.FormattingEnabled = True
        Me.intGLCloseRevenueExpenseCodeClass.Location = New System.Drawing.Point(151, 44)
        Me.intGLCloseRevenueExpenseCodeClass.Name = "intGLCloseRevenueExpenseCodeClass"
        Me.intGLCloseRevenueExpenseCodeClass.Size = New System.Drawing.Size(173, 21)
        Me.intGLCloseRevenueExpenseCodeClass.TabIndex = 69
        '
        'btnInputCRECode
        '
        Me.btnInputCRECode.Location = New System.Drawing.Point(305, 76)
        Me.btnInputCRECode.Name = "btnInputCRECode"
        Me.btnInputCRECode.Size = New System.Drawing.Size(19, 18)
        Me.btnInputCRECode.TabIndex = 68
        Me.btnInputCRECode.UseVisualStyleBackColor = True
        '
        'strGLCloseRevenueExpense_desc
        '
        Me.strGLCloseRevenueExpense_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strGLCloseRevenueExpense_desc.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strGLCloseRevenueExpense_desc.Location = New System.Drawing.Point(151, 76)
        Me.strGLCloseRevenueExpense_desc.Multiline = True
        Me.strGLCloseRevenueExpense_desc.Name = "strGLCloseRevenueExpense_desc"
        Me.strGLCloseRevenueExpense_desc.ReadOnly = True
        Me.strGLCloseRevenueExpense_desc.Size = New System.Drawing.Size(153, 18)
        Me.strGLCloseRevenueExpense_desc.TabIndex = 67
        Me.strGLCloseRevenueExpense_desc.TabStop = False
        Me.strGLCloseRevenueExpense_desc.WordWrap = False
        '
        'labelGLCloseRevenueExpense
        '
        Me.labelGLCloseRevenueExpense.Font = New System.Drawing.Font("MS Reference Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelGLCloseRevenueExpense.Location = New System.Drawing.Point(5, 77)
        Me.labelGLCloseRevenueExpense.Name = "labelGLCloseRevenueExpense"
        Me.labelGLCloseRevenueExpense.Size = New System.Drawing.Size(146, 17)
        Me.labelGLCloseRevenueExpense.TabIndex = 66
        Me.labelGLCloseRevenueExpense.Text = "科目代碼(請換日期):"
        '
        'labelGLCloseRevenueExpenseCodeClass
        '
        Me.labelGLCloseRevenueExpenseCodeClass.Font = New System.Drawing.Font("MS Reference Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelGLCloseRevenueExpenseCodeClass.Location = New System.Drawing.Point(5, 48)
        Me.labelGLCloseRevenueExpenseCodeClass.Name = "labelGLCloseRevenueExpenseCodeClass"
        Me.labelGLCloseRevenueExpenseCodeClass.Size = New System.Drawing.Size(146, 17)
        Me.labelGLCloseRevenueExpenseCodeClass.TabIndex = 63
        Me.labelGLCloseRevenueExpenseCodeClass.Text = "科目类别(請換日期):"
        '
        'labelGLCloseRevenueExpenseRemark
        '
        Me.labelGLCloseRevenueExpenseRemark.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelGLCloseRevenueExpenseRemark.Location = New System.Drawing.Point(6, 4)
        Me.labelGLCloseRevenueExpenseRemark.Name = "labelGLCloseRevenueExpenseRemark"
        Me.labelGLCloseRevenueExpenseRemark.Size = New System.Drawing.Size(321, 35)
        Me.labelGLCloseRevenueExpenseRemark.TabIndex = 0
        Me.labelGLCloseRevenueExpenseRemark.Text = "科目类别選擇項的可用範圍，以查詢 科目管理 的””会计科目””頁面或是””類別””頁面的第二欄顯示資料為主" & _
            "。"
        '
        'pageAdjustExchange
        '
        Me.pageAdjustExchange.Controls.Add(Me.strGLAdjustExchange)
        Me.pageAdjustExchange.Controls.Add(Me.btnInputAECode)
        Me.pageAdjustExchange.Controls.Add(Me.labelGLAdjustExchange)
        Me.pageAdjustExchange.Controls.Add(Me.strGLAdjustExchange_desc)
        Me.pageAdjustExchange.Location = New System.Drawing.Point(4, 22)
        Me.pageAdjustExchange.Name = "pageAdjustExchange"
        Me.pageAdjustExchange.Padding = New System.Windows.Forms.Padding(3)
        Me.pageAdjustExchange.Size = New System.Drawing.Size(330, 127)
        Me.pageAdjustExchange.TabIndex = 1
        Me.pageAdjustExchange.Text = "AdjustExchange"
        Me.pageAdjustExchange.UseVisualStyleBackColor = True
        '
        'strGLAdjustExchange
        '
        Me.strGLAdjustExchange.Location = New System.Drawing.Point(29, 66)
        Me.strGLAdjustExchange.Name = "strGLAdjustExchange"
        Me.strGLAdjustExchange.Size = New System.Drawing.Size(49, 23)
        Me.strGLAdjustExchange.TabIndex = 71
        Me.strGLAdjustExchange.TabStop = False
        Me.strGLAdjustExchange.Visible = False
        '
        'btnInputAECode
        '
        Me.btnInputAECode.Location = New System.Drawing.Point(305, 42)
        Me.btnInputAECode.Name = "btnInputAECode"
        Me.btnInputAECode.Size = New System.Drawing.Size(19, 18)
        Me.btnInputAECode.TabIndex = 65
        Me.btnInputAECode.UseVisualStyleBackColor = True
        '
        'labelGLAdjustExchange
        '
        Me.labelGLAdjustExchange.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelGLAdjustExchange.Location = New System.Drawing.Point(6, 4)
        Me.labelGLAdjustExchange.Name = "labelGLAdjustExchange"
        Me.labelGLAdjustExchange.Size = New System.Drawing.Size(318, 33)
        Me.labelGLAdjustExchange.TabIndex = 1
        Me.labelGLAdjustExchange.Text = "*先確定””外幣處理模式””是否有勾選，若有勾選外幣處理模式，才可以使用該功能，以免影響日結處理" & _
            "。"
        '
        'strGLAdjustExchange_desc
        '
        Me.strGLAdjustExchange_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strGLAdjustExchange_desc.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strGLAdjustExchange_desc.Location = New System.Drawing.Point(29, 42)
        Me.strGLAdjustExchange_desc.Multiline = True
        Me.strGLAdjustExchange_desc.Name = "strGLAdjustExchange_desc"
        Me.strGLAdjustExchange_desc.ReadOnly = True
        Me.strGLAdjustExchange_desc.Size = New System.Drawing.Size(275, 18)
        Me.strGLAdjustExchange_desc.TabIndex = 64
        Me.strGLAdjustExchange_desc.TabStop = False
        Me.strGLAdjustExchange_desc.WordWrap = False
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(65, 3)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(271, 62)
        Me.labelRemark.TabIndex = 58
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "收入 與 費用" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "這兩項用於" & _
            "日結處理中自動結轉" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "調匯差額則供日結查帳/日結調匯功能時調整匯差(外幣會計)調整匯差/金額" & _
            "的空白傳票" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(3, 8)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 54)
        Me.pbWindow.TabIndex = 57
        Me.pbWindow.TabStop = False
        '
        'labelSave
        '
        Me.labelSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelSave.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSave.Location = New System.Drawing.Point(118, 281)
        Me.labelSave.Name = "labelSave"
        Me.labelSave.Size = New System.Drawing.Size(50, 13)
        Me.labelSave.TabIndex = 56
        Me.labelSave.Text = "儲存(&S)"
        Me.labelSave.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(118, 237)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(50, 40)
        Me.btnSave.TabIndex = 53
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(182, 281)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 55
        Me.labelCancel.Text = "離開(&X)"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("MS Reference Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(182, 237)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 54
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmGLCode_default
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(342, 295)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.Controls.Add(Me.labelSave)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("MS Reference Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLCode_default"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "賬戶管理"
        Me.TabControl1.ResumeLayout(False)
        Me.pageCloseRevenueExpense.ResumeLayout(False)
        Me.pageCloseRevenueExpense.PerformLayout()
        Me.pageAdjustExchange.ResumeLayout(False)
        Me.pageAdjustExchange.PerformLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageCloseRevenueExpense As System.Windows.Forms.TabPage
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pageAdjustExchange As System.Windows.Forms.TabPage
    Friend WithEvents btnInputCRECode As System.Windows.Forms.Button
    Friend WithEvents strGLCloseRevenueExpense_desc As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelGLCloseRevenueExpense As SolleVik.FieldLabel
    Friend WithEvents labelGLCloseRevenueExpenseCodeClass As SolleVik.FieldLabel
    Friend WithEvents labelGLCloseRevenueExpenseRemark As System.Windows.Forms.Label
    Friend WithEvents btnInputAECode As System.Windows.Forms.Button
    Friend WithEvents strGLAdjustExchange_desc As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelGLAdjustExchange As System.Windows.Forms.Label
    Friend WithEvents intGLCloseRevenueExpenseCodeClass As SolleVik.OutlinedComboBox
    Friend WithEvents strGLCloseRevenueExpense As System.Windows.Forms.TextBox
    Friend WithEvents strGLAdjustExchange As System.Windows.Forms.TextBox

End Class
