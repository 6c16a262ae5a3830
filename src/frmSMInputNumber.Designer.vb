<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMInputNumber
    Inherits System.Windows.Forms.Form

    'Form overrides Dispose to clean up the component list.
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

    'Necessary for Form designer
    Private components As System.ComponentModel.IContainer

    'NOTE: Next procedure necessary for Form designer
    'It can be modified using the Windows Form Designer.  
    'Do NOT use code editor change.
    <System.Diagnostics.DebuggerStepThrough()> _
    private sub InitializeComponent()
        me.txtFormula = New System.Windows.Forms.TextBox
        me.txtValue = New System.Windows.Forms.TextBox
        me.GroupBox1 = New System.Windows.Forms.GroupBox
        me.btnClear = New System.Windows.Forms.Button
        me.btnDivide = New System.Windows.Forms.Button
        me.btnBack = New System.Windows.Forms.Button
        me.btnMulti = New System.Windows.Forms.Button
        me.btnRightBracket = New System.Windows.Forms.Button
        me.btnMinus = New System.Windows.Forms.Button
        me.btnLeftBracket = New System.Windows.Forms.Button
        me.btnAdd = New System.Windows.Forms.Button
        me.btnDot = New System.Windows.Forms.Button
        me.btn0 = New System.Windows.Forms.Button
        me.btn00 = New System.Windows.Forms.Button
        me.btn9 = New System.Windows.Forms.Button
        me.btn8 = New System.Windows.Forms.Button
        me.btn7 = New System.Windows.Forms.Button
        me.btn6 = New System.Windows.Forms.Button
        me.btn5 = New System.Windows.Forms.Button
        me.btn4 = New System.Windows.Forms.Button
        me.btn3 = New System.Windows.Forms.Button
        me.btn2 = New System.Windows.Forms.Button
        me.btn1 = New System.Windows.Forms.Button
        me.labelCancel = New System.Windows.Forms.Label
        me.labelEnter = New System.Windows.Forms.Label
        me.btnEnter = New System.Windows.Forms.Button
        me.btnCancel = New System.Windows.Forms.Button
        me.GroupBox1.SuspendLayout
        me.SuspendLayout
        '
        'txtFormula
        '
        me.txtFormula.BackColor = System.Drawing.SystemColors.Window
        me.txtFormula.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(76), 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.txtFormula.Location = New System.Drawing.Point(8, 15)
        me.txtFormula.Name = "txtFormula"
        me.txtFormula.Size = New System.Drawing.Size(357, 31)
        me.txtFormula.TabIndex = 0
        '
        'txtValue
        '
        me.txtValue.BackColor = System.Drawing.SystemColors.Control
        me.txtValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        me.txtValue.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(71), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.txtValue.Location = New System.Drawing.Point(8, 54)
        me.txtValue.Name = "txtValue"
        me.txtValue.ReadOnly = true
        me.txtValue.Size = New System.Drawing.Size(357, 19)
        me.txtValue.TabIndex = 21
        '
        'GroupBox1
        '
        me.GroupBox1.Controls.Add(Me.btnClear)
        me.GroupBox1.Controls.Add(Me.btnDivide)
        me.GroupBox1.Controls.Add(Me.btnBack)
        me.GroupBox1.Controls.Add(Me.btnMulti)
        me.GroupBox1.Controls.Add(Me.btnRightBracket)
        me.GroupBox1.Controls.Add(Me.txtValue)
        me.GroupBox1.Controls.Add(Me.btnMinus)
        me.GroupBox1.Controls.Add(Me.txtFormula)
        me.GroupBox1.Controls.Add(Me.btnLeftBracket)
        me.GroupBox1.Controls.Add(Me.btnAdd)
        me.GroupBox1.Controls.Add(Me.btnDot)
        me.GroupBox1.Controls.Add(Me.btn0)
        me.GroupBox1.Controls.Add(Me.btn00)
        me.GroupBox1.Controls.Add(Me.btn9)
        me.GroupBox1.Controls.Add(Me.btn8)
        me.GroupBox1.Controls.Add(Me.btn7)
        me.GroupBox1.Controls.Add(Me.btn6)
        me.GroupBox1.Controls.Add(Me.btn5)
        me.GroupBox1.Controls.Add(Me.btn4)
        me.GroupBox1.Controls.Add(Me.btn3)
        me.GroupBox1.Controls.Add(Me.btn2)
        me.GroupBox1.Controls.Add(Me.btn1)
        me.GroupBox1.Location = New System.Drawing.Point(7, 0)
        me.GroupBox1.Name = "GroupBox1"
        me.GroupBox1.Size = New System.Drawing.Size(373, 272)
        me.GroupBox1.TabIndex = 0
        me.GroupBox1.TabStop = false
        '
        'btnClear
        '
        me.btnClear.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btnClear.Location = New System.Drawing.Point(308, 225)
        me.btnClear.Name = "btnClear"
        me.btnClear.Size = New System.Drawing.Size(57, 40)
        me.btnClear.TabIndex = 20
        me.btnClear.Text = "C"
        me.btnClear.UseVisualStyleBackColor = true
        '
        'btnDivide
        '
        me.btnDivide.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btnDivide.Location = New System.Drawing.Point(239, 225)
        me.btnDivide.Name = "btnDivide"
        me.btnDivide.Size = New System.Drawing.Size(57, 40)
        me.btnDivide.TabIndex = 16
        me.btnDivide.Text = "÷"
        me.btnDivide.UseVisualStyleBackColor = true
        '
        'btnBack
        '
        me.btnBack.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btnBack.Location = New System.Drawing.Point(308, 179)
        me.btnBack.Name = "btnBack"
        me.btnBack.Size = New System.Drawing.Size(57, 40)
        me.btnBack.TabIndex = 19
        me.btnBack.Text = "←"
        me.btnBack.UseVisualStyleBackColor = true
        '
        'btnMulti
        '
        me.btnMulti.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btnMulti.Location = New System.Drawing.Point(239, 179)
        me.btnMulti.Name = "btnMulti"
        me.btnMulti.Size = New System.Drawing.Size(57, 40)
        me.btnMulti.TabIndex = 15
        me.btnMulti.Text = "×"
        me.btnMulti.UseVisualStyleBackColor = true
        '
        'btnRightBracket
        '
        me.btnRightBracket.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btnRightBracket.Location = New System.Drawing.Point(308, 133)
        me.btnRightBracket.Name = "btnRightBracket"
        me.btnRightBracket.Size = New System.Drawing.Size(57, 40)
        me.btnRightBracket.TabIndex = 18
        me.btnRightBracket.Text = ")"
        me.btnRightBracket.UseVisualStyleBackColor = true
        '
        'btnMinus
        '
        me.btnMinus.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btnMinus.Location = New System.Drawing.Point(239, 133)
        me.btnMinus.Name = "btnMinus"
        me.btnMinus.Size = New System.Drawing.Size(57, 40)
        me.btnMinus.TabIndex = 14
        me.btnMinus.Text = "-"
        me.btnMinus.UseVisualStyleBackColor = true
        '
        'btnLeftBracket
        '
        me.btnLeftBracket.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btnLeftBracket.Location = New System.Drawing.Point(308, 87)
        me.btnLeftBracket.Name = "btnLeftBracket"
        me.btnLeftBracket.Size = New System.Drawing.Size(57, 40)
        me.btnLeftBracket.TabIndex = 17
        me.btnLeftBracket.Text = "("
        me.btnLeftBracket.UseVisualStyleBackColor = true
        '
        'btnAdd
        '
        me.btnAdd.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btnAdd.Location = New System.Drawing.Point(239, 87)
        me.btnAdd.Name = "btnAdd"
        me.btnAdd.Size = New System.Drawing.Size(57, 40)
        me.btnAdd.TabIndex = 13
        me.btnAdd.Text = "+"
        me.btnAdd.UseVisualStyleBackColor = true
        '
        'btnDot
        '
        me.btnDot.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btnDot.Location = New System.Drawing.Point(146, 225)
        me.btnDot.Name = "btnDot"
        me.btnDot.Size = New System.Drawing.Size(57, 40)
        me.btnDot.TabIndex = 12
        me.btnDot.Text = "•"
        me.btnDot.UseVisualStyleBackColor = true
        '
        'btn0
        '
        me.btn0.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btn0.Location = New System.Drawing.Point(77, 225)
        me.btn0.Name = "btn0"
        me.btn0.Size = New System.Drawing.Size(57, 40)
        me.btn0.TabIndex = 11
        me.btn0.Text = "0"
        me.btn0.UseVisualStyleBackColor = true
        '
        'btn00
        '
        me.btn00.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btn00.Location = New System.Drawing.Point(8, 225)
        me.btn00.Name = "btn00"
        me.btn00.Size = New System.Drawing.Size(57, 40)
        me.btn00.TabIndex = 10
        me.btn00.Text = "00"
        me.btn00.UseVisualStyleBackColor = true
        '
        'btn9
        '
        me.btn9.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btn9.Location = New System.Drawing.Point(146, 179)
        me.btn9.Name = "btn9"
        me.btn9.Size = New System.Drawing.Size(57, 40)
        me.btn9.TabIndex = 9
        me.btn9.Text = "9"
        me.btn9.UseVisualStyleBackColor = true
        '
        'btn8
        '
        me.btn8.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btn8.Location = New System.Drawing.Point(77, 179)
        me.btn8.Name = "btn8"
        me.btn8.Size = New System.Drawing.Size(57, 40)
        me.btn8.TabIndex = 8
        me.btn8.Text = "8"
        me.btn8.UseVisualStyleBackColor = true
        '
        'btn7
        '
        me.btn7.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btn7.Location = New System.Drawing.Point(8, 179)
        me.btn7.Name = "btn7"
        me.btn7.Size = New System.Drawing.Size(57, 40)
        me.btn7.TabIndex = 7
        me.btn7.Text = "7"
        me.btn7.UseVisualStyleBackColor = true
        '
        'btn6
        '
        me.btn6.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btn6.Location = New System.Drawing.Point(146, 133)
        me.btn6.Name = "btn6"
        me.btn6.Size = New System.Drawing.Size(57, 40)
        me.btn6.TabIndex = 6
        me.btn6.Text = "6"
        me.btn6.UseVisualStyleBackColor = true
        '
        'btn5
        '
        me.btn5.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btn5.Location = New System.Drawing.Point(77, 133)
        me.btn5.Name = "btn5"
        me.btn5.Size = New System.Drawing.Size(57, 40)
        me.btn5.TabIndex = 5
        me.btn5.Text = "5"
        me.btn5.UseVisualStyleBackColor = true
        '
        'btn4
        '
        me.btn4.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btn4.Location = New System.Drawing.Point(8, 133)
        me.btn4.Name = "btn4"
        me.btn4.Size = New System.Drawing.Size(57, 40)
        me.btn4.TabIndex = 4
        me.btn4.Text = "4"
        me.btn4.UseVisualStyleBackColor = true
        '
        'btn3
        '
        me.btn3.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btn3.Location = New System.Drawing.Point(146, 87)
        me.btn3.Name = "btn3"
        me.btn3.Size = New System.Drawing.Size(57, 40)
        me.btn3.TabIndex = 3
        me.btn3.Text = "3"
        me.btn3.UseVisualStyleBackColor = true
        '
        'btn2
        '
        me.btn2.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btn2.Location = New System.Drawing.Point(77, 87)
        me.btn2.Name = "btn2"
        me.btn2.Size = New System.Drawing.Size(57, 40)
        me.btn2.TabIndex = 2
        me.btn2.Text = "2"
        me.btn2.UseVisualStyleBackColor = true
        '
        'btn1
        '
        me.btn1.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        me.btn1.Location = New System.Drawing.Point(8, 87)
        me.btn1.Name = "btn1"
        me.btn1.Size = New System.Drawing.Size(57, 40)
        me.btn1.TabIndex = 1
        me.btn1.Text = "1"
        me.btn1.UseVisualStyleBackColor = true
        '
        'labelCancel
        '
        me.labelCancel.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        me.labelCancel.Location = New System.Drawing.Point(405, 132)
        me.labelCancel.Name = "labelCancel"
        me.labelCancel.Size = New System.Drawing.Size(50, 13)
        me.labelCancel.TabIndex = 4
        me.labelCancel.Text = "Clear"
        me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelEnter
        '
        me.labelEnter.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        me.labelEnter.Location = New System.Drawing.Point(405, 55)
        me.labelEnter.Name = "labelEnter"
        me.labelEnter.Size = New System.Drawing.Size(50, 13)
        me.labelEnter.TabIndex = 3
        me.labelEnter.Text = "Save"
        me.labelEnter.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnEnter
        '
        me.btnEnter.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        me.btnEnter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        me.btnEnter.Location = New System.Drawing.Point(405, 8)
        me.btnEnter.Name = "btnEnter"
        me.btnEnter.Size = New System.Drawing.Size(50, 40)
        me.btnEnter.TabIndex = 1
        me.btnEnter.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        me.btnEnter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        me.btnEnter.UseVisualStyleBackColor = true
        '
        'btnCancel
        '
        me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        me.btnCancel.Font = New System.Drawing.Font(Global.Microsoft.VisualBasic.ChrW(67), 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        me.btnCancel.Location = New System.Drawing.Point(405, 85)
        me.btnCancel.Name = "btnCancel"
        me.btnCancel.Size = New System.Drawing.Size(50, 40)
        me.btnCancel.TabIndex = 2
        me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        me.btnCancel.UseVisualStyleBackColor = true
        '
        'frmSMInputNumber
        '
        me.AcceptButton = Me.btnEnter
        me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        me.BackColor = System.Drawing.SystemColors.Control
        me.CancelButton = Me.btnCancel
        me.ClientSize = New System.Drawing.Size(463, 279)
        me.Controls.Add(Me.labelCancel)
        me.Controls.Add(Me.labelEnter)
        me.Controls.Add(Me.btnEnter)
        me.Controls.Add(Me.btnCancel)
        me.Controls.Add(Me.GroupBox1)
        me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        me.KeyPreview = true
        me.MaximizeBox = false
        me.MinimizeBox = false
        me.Name = "frmSMInputNumber"
        me.ShowInTaskbar = false
        me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        me.Text = "Calculator"
        me.TopMost = true
        me.GroupBox1.ResumeLayout(false)
        me.GroupBox1.PerformLayout
        me.ResumeLayout(false)

    End Sub
    Friend WithEvents txtFormula As System.Windows.Forms.TextBox
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btnDot As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn00 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnDivide As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnMulti As System.Windows.Forms.Button
    Friend WithEvents btnRightBracket As System.Windows.Forms.Button
    Friend WithEvents btnMinus As System.Windows.Forms.Button
    Friend WithEvents btnLeftBracket As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelEnter As System.Windows.Forms.Label
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
