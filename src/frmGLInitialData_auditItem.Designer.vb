<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLInitialData_auditItem
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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
    Friend WithEvents strAccountID As System.Windows.Forms.Label

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.strAccountID = New System.Windows.Forms.Label
        Me.tab1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.sumInitialRate = New SolleVik.Controls2.InputTextBox
        Me.labelsumInitialRate = New SolleVik.FieldLabel
        Me.sumInitialQty = New SolleVik.Controls2.InputTextBox
        Me.labelsumInitialQty = New SolleVik.FieldLabel
        Me.sumCreditRateSum = New SolleVik.Controls2.InputTextBox
        Me.labelsumCreditRateSum = New SolleVik.FieldLabel
        Me.sumCreditQty = New SolleVik.Controls2.InputTextBox
        Me.labelsumCreditQty = New SolleVik.FieldLabel
        Me.sumDebitRateSum = New SolleVik.Controls2.InputTextBox
        Me.labelsumDebitRateSum = New SolleVik.FieldLabel
        Me.sumDebitQty = New SolleVik.Controls2.InputTextBox
        Me.labelsumDebitQty = New SolleVik.FieldLabel
        Me.sumYearInitialRate = New SolleVik.Controls2.InputTextBox
        Me.labelsumYearInitialRate = New SolleVik.FieldLabel
        Me.sumYearInitialQty = New SolleVik.Controls2.InputTextBox
        Me.labelsumYearInitialQty = New SolleVik.FieldLabel
        Me.labelOK = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.tab1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'strAccountID
        '
        Me.strAccountID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strAccountID.Location = New System.Drawing.Point(5, 5)
        Me.strAccountID.Name = "strAccountID"
        Me.strAccountID.Size = New System.Drawing.Size(475, 22)
        Me.strAccountID.TabIndex = 3
        Me.strAccountID.Text = "Счет:"
        '
        'tab1
        '
        Me.tab1.Controls.Add(Me.pageGeneral)
        Me.tab1.Location = New System.Drawing.Point(2, 33)
        Me.tab1.Name = "tab1"
        Me.tab1.SelectedIndex = 0
        Me.tab1.Size = New System.Drawing.Size(479, 180)
        Me.tab1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.sumInitialRate)
        Me.pageGeneral.Controls.Add(Me.labelsumInitialRate)
        Me.pageGeneral.Controls.Add(Me.sumInitialQty)
        Me.pageGeneral.Controls.Add(Me.labelsumInitialQty)
        Me.pageGeneral.Controls.Add(Me.sumCreditRateSum)
        Me.pageGeneral.Controls.Add(Me.labelsumCreditRateSum)
        Me.pageGeneral.Controls.Add(Me.sumCreditQty)
        Me.pageGeneral.Controls.Add(Me.labelsumCreditQty)
        Me.pageGeneral.Controls.Add(Me.sumDebitRateSum)
        Me.pageGeneral.Controls.Add(Me.labelsumDebitRateSum)
        Me.pageGeneral.Controls.Add(Me.sumDebitQty)
        Me.pageGeneral.Controls.Add(Me.labelsumDebitQty)
        Me.pageGeneral.Controls.Add(Me.sumYearInitialRate)
        Me.pageGeneral.Controls.Add(Me.labelsumYearInitialRate)
        Me.pageGeneral.Controls.Add(Me.sumYearInitialQty)
        Me.pageGeneral.Controls.Add(Me.labelsumYearInitialQty)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(471, 154)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "Главные"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'sumInitialRate
        '
        Me.sumInitialRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sumInitialRate.Location = New System.Drawing.Point(371, 101)
        Me.sumInitialRate.Multiline = True
        Me.sumInitialRate.Name = "sumInitialRate"
        Me.sumInitialRate.Size = New System.Drawing.Size(90, 20)
        Me.sumInitialRate.TabIndex = 5
        Me.sumInitialRate.Text = "0.00"
        Me.sumInitialRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labelsumInitialRate
        '
        Me.labelsumInitialRate.Location = New System.Drawing.Point(251, 104)
        Me.labelsumInitialRate.Name = "labelsumInitialRate"
        Me.labelsumInitialRate.Size = New System.Drawing.Size(120, 17)
        Me.labelsumInitialRate.TabIndex = 14
        Me.labelsumInitialRate.Text = "Сумма основания:"
        '
        'sumInitialQty
        '
        Me.sumInitialQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sumInitialQty.Location = New System.Drawing.Point(130, 101)
        Me.sumInitialQty.Multiline = True
        Me.sumInitialQty.Name = "sumInitialQty"
        Me.sumInitialQty.Size = New System.Drawing.Size(90, 20)
        Me.sumInitialQty.TabIndex = 2
        Me.sumInitialQty.Text = "0.00"
        Me.sumInitialQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labelsumInitialQty
        '
        Me.labelsumInitialQty.Location = New System.Drawing.Point(10, 104)
        Me.labelsumInitialQty.Name = "labelsumInitialQty"
        Me.labelsumInitialQty.Size = New System.Drawing.Size(120, 17)
        Me.labelsumInitialQty.TabIndex = 12
        Me.labelsumInitialQty.Text = "Сумма количества:"
        '
        'sumCreditRateSum
        '
        Me.sumCreditRateSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sumCreditRateSum.Location = New System.Drawing.Point(371, 71)
        Me.sumCreditRateSum.Multiline = True
        Me.sumCreditRateSum.Name = "sumCreditRateSum"
        Me.sumCreditRateSum.Size = New System.Drawing.Size(90, 20)
        Me.sumCreditRateSum.TabIndex = 4
        Me.sumCreditRateSum.Text = "0.00"
        Me.sumCreditRateSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labelsumCreditRateSum
        '
        Me.labelsumCreditRateSum.Location = New System.Drawing.Point(251, 74)
        Me.labelsumCreditRateSum.Name = "labelsumCreditRateSum"
        Me.labelsumCreditRateSum.Size = New System.Drawing.Size(120, 17)
        Me.labelsumCreditRateSum.TabIndex = 10
        Me.labelsumCreditRateSum.Text = "Сумма основания:"
        '
        'sumCreditQty
        '
        Me.sumCreditQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sumCreditQty.Location = New System.Drawing.Point(130, 71)
        Me.sumCreditQty.Multiline = True
        Me.sumCreditQty.Name = "sumCreditQty"
        Me.sumCreditQty.Size = New System.Drawing.Size(90, 20)
        Me.sumCreditQty.TabIndex = 1
        Me.sumCreditQty.Text = "0.00"
        Me.sumCreditQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labelsumCreditQty
        '
        Me.labelsumCreditQty.Location = New System.Drawing.Point(10, 74)
        Me.labelsumCreditQty.Name = "labelsumCreditQty"
        Me.labelsumCreditQty.Size = New System.Drawing.Size(120, 17)
        Me.labelsumCreditQty.TabIndex = 8
        Me.labelsumCreditQty.Text = "Сумма количества:"
        '
        'sumDebitRateSum
        '
        Me.sumDebitRateSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sumDebitRateSum.Location = New System.Drawing.Point(371, 41)
        Me.sumDebitRateSum.Multiline = True
        Me.sumDebitRateSum.Name = "sumDebitRateSum"
        Me.sumDebitRateSum.Size = New System.Drawing.Size(90, 20)
        Me.sumDebitRateSum.TabIndex = 3
        Me.sumDebitRateSum.Text = "0.00"
        Me.sumDebitRateSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labelsumDebitRateSum
        '
        Me.labelsumDebitRateSum.Location = New System.Drawing.Point(251, 44)
        Me.labelsumDebitRateSum.Name = "labelsumDebitRateSum"
        Me.labelsumDebitRateSum.Size = New System.Drawing.Size(120, 17)
        Me.labelsumDebitRateSum.TabIndex = 6
        Me.labelsumDebitRateSum.Text = "Сумма основания:"
        '
        'sumDebitQty
        '
        Me.sumDebitQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sumDebitQty.Location = New System.Drawing.Point(130, 41)
        Me.sumDebitQty.Multiline = True
        Me.sumDebitQty.Name = "sumDebitQty"
        Me.sumDebitQty.Size = New System.Drawing.Size(90, 20)
        Me.sumDebitQty.TabIndex = 0
        Me.sumDebitQty.Text = "0.00"
        Me.sumDebitQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labelsumDebitQty
        '
        Me.labelsumDebitQty.Location = New System.Drawing.Point(10, 44)
        Me.labelsumDebitQty.Name = "labelsumDebitQty"
        Me.labelsumDebitQty.Size = New System.Drawing.Size(120, 17)
        Me.labelsumDebitQty.TabIndex = 4
        Me.labelsumDebitQty.Text = "Сумма количества:"
        '
        'sumYearInitialRate
        '
        Me.sumYearInitialRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sumYearInitialRate.Location = New System.Drawing.Point(371, 11)
        Me.sumYearInitialRate.Multiline = True
        Me.sumYearInitialRate.Name = "sumYearInitialRate"
        Me.sumYearInitialRate.ReadOnly = True
        Me.sumYearInitialRate.Size = New System.Drawing.Size(90, 20)
        Me.sumYearInitialRate.TabIndex = 7
        Me.sumYearInitialRate.TabStop = False
        Me.sumYearInitialRate.Text = "0.00"
        Me.sumYearInitialRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labelsumYearInitialRate
        '
        Me.labelsumYearInitialRate.Location = New System.Drawing.Point(251, 14)
        Me.labelsumYearInitialRate.Name = "labelsumYearInitialRate"
        Me.labelsumYearInitialRate.Size = New System.Drawing.Size(120, 17)
        Me.labelsumYearInitialRate.TabIndex = 2
        Me.labelsumYearInitialRate.Text = "Сумма основания:"
        '
        'sumYearInitialQty
        '
        Me.sumYearInitialQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sumYearInitialQty.Location = New System.Drawing.Point(130, 11)
        Me.sumYearInitialQty.Multiline = True
        Me.sumYearInitialQty.Name = "sumYearInitialQty"
        Me.sumYearInitialQty.ReadOnly = True
        Me.sumYearInitialQty.Size = New System.Drawing.Size(90, 20)
        Me.sumYearInitialQty.TabIndex = 6
        Me.sumYearInitialQty.TabStop = False
        Me.sumYearInitialQty.Text = "0.00"
        Me.sumYearInitialQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labelsumYearInitialQty
        '
        Me.labelsumYearInitialQty.Location = New System.Drawing.Point(10, 14)
        Me.labelsumYearInitialQty.Name = "labelsumYearInitialQty"
        Me.labelsumYearInitialQty.Size = New System.Drawing.Size(120, 17)
        Me.labelsumYearInitialQty.TabIndex = 0
        Me.labelsumYearInitialQty.Text = "Сумма количества:"
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(185, 281)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 32
        Me.labelOK.Text = "Да (Shift+S)"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(185, 238)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 1
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(249, 281)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 31
        Me.labelCancel.Text = "Нет (Shift+N)"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(249, 238)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmGLInitialData_auditItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 296)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.tab1)
        Me.Controls.Add(Me.strAccountID)
        Me.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLInitialData_auditItem"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ввод начальных данных"
        Me.tab1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tab1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents sumInitialRate As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelsumInitialRate As SolleVik.FieldLabel
    Friend WithEvents sumInitialQty As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelsumInitialQty As SolleVik.FieldLabel
    Friend WithEvents sumCreditRateSum As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelsumCreditRateSum As SolleVik.FieldLabel
    Friend WithEvents sumCreditQty As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelsumCreditQty As SolleVik.FieldLabel
    Friend WithEvents sumDebitRateSum As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelsumDebitRateSum As SolleVik.FieldLabel
    Friend WithEvents sumDebitQty As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelsumDebitQty As SolleVik.FieldLabel
    Friend WithEvents sumYearInitialRate As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelsumYearInitialRate As SolleVik.FieldLabel
    Friend WithEvents sumYearInitialQty As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelsumYearInitialQty As SolleVik.FieldLabel
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
