Partial Class frmUserDefineReport_formulaWizard
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labelFormula = New System.Windows.Forms.GroupBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnMinus = New System.Windows.Forms.Button
        Me.btnMultiply = New System.Windows.Forms.Button
        Me.btnDivide = New System.Windows.Forms.Button
        Me.btnLeftBracket = New System.Windows.Forms.Button
        Me.btnRightBracket = New System.Windows.Forms.Button
        Me.btnBackSpace = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnEqual = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageAccount = New System.Windows.Forms.TabPage
        Me.btnInputEndCode = New System.Windows.Forms.Button
        Me.btnInputStartCode = New System.Windows.Forms.Button
        Me.listItemType = New System.Windows.Forms.ListView
        Me.btnEnterFormula1 = New System.Windows.Forms.Button
        Me.labelItemType = New System.Windows.Forms.Label
        Me.pageCashFlow = New System.Windows.Forms.TabPage
        Me.listCashFlowItem = New System.Windows.Forms.ListView
        Me.listCashFlow = New System.Windows.Forms.ListView
        Me.btnEnterFormula_cashFlow = New System.Windows.Forms.Button
        Me.labelCashFlowDesc = New System.Windows.Forms.Label
        Me.pageMath = New System.Windows.Forms.TabPage
        Me.labelFunctionDesc1 = New System.Windows.Forms.Label
        Me.listMathFunction = New System.Windows.Forms.ListView
        Me.btnEnterFormula_math = New System.Windows.Forms.Button
        Me.pageMisc = New System.Windows.Forms.TabPage
        Me.labelFunctionDesc4 = New System.Windows.Forms.Label
        Me.listMiscFunction = New System.Windows.Forms.ListView
        Me.btnEnterFormula4 = New System.Windows.Forms.Button
        Me.labelOK = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.strEndCode = New Controls2.InputTextBox
        Me.strStartCode = New Controls2.InputTextBox
        Me.txtPeriod = New OutlinedComboBox
        Me.labelStartCode = New FieldLabel
        Me.txtYear = New OutlinedComboBox
        Me.labelEndCode = New FieldLabel
        Me.labelYear = New FieldLabel
        Me.txtEndCode = New Controls2.InputTextBox
        Me.labelPeriod = New FieldLabel
        Me.txtStartCode = New Controls2.InputTextBox
        Me.txtAbsPrm = New Controls2.InputTextBox
        Me.labelAbsPrm = New FieldLabel
        Me.txtEndCell = New Controls2.InputTextBox
        Me.labelEndCell = New FieldLabel
        Me.txtStartCell = New Controls2.InputTextBox
        Me.labelStartCell = New FieldLabel
        Me.txtMathPrm6 = New Controls2.InputTextBox
        Me.labelMathPrm6 = New FieldLabel
        Me.txtMathPrm5 = New Controls2.InputTextBox
        Me.labelMathPrm5 = New FieldLabel
        Me.txtMathPrm4 = New Controls2.InputTextBox
        Me.labelMathPrm4 = New FieldLabel
        Me.txtMathPrm3 = New Controls2.InputTextBox
        Me.labelMathPrm3 = New FieldLabel
        Me.txtMathPrm2 = New Controls2.InputTextBox
        Me.labelMathPrm2 = New FieldLabel
        Me.txtMathPrm1 = New Controls2.InputTextBox
        Me.labelMathPrm1 = New FieldLabel
        Me.txtFormula = New Controls2.InputTextBox
        Me.labelFormula.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.pageAccount.SuspendLayout()
        Me.pageCashFlow.SuspendLayout()
        Me.pageMath.SuspendLayout()
        Me.pageMisc.SuspendLayout()
        Me.SuspendLayout()
        '
        'labelFormula
        '
        Me.labelFormula.Controls.Add(Me.btnAdd)
        Me.labelFormula.Controls.Add(Me.btnMinus)
        Me.labelFormula.Controls.Add(Me.btnMultiply)
        Me.labelFormula.Controls.Add(Me.btnDivide)
        Me.labelFormula.Controls.Add(Me.btnLeftBracket)
        Me.labelFormula.Controls.Add(Me.btnRightBracket)
        Me.labelFormula.Controls.Add(Me.btnBackSpace)
        Me.labelFormula.Controls.Add(Me.btnClear)
        Me.labelFormula.Controls.Add(Me.txtFormula)
        Me.labelFormula.Controls.Add(Me.btnEqual)
        Me.labelFormula.Location = New System.Drawing.Point(4, 5)
        Me.labelFormula.Name = "labelFormula"
        Me.labelFormula.Size = New System.Drawing.Size(504, 100)
        Me.labelFormula.TabIndex = 0
        Me.labelFormula.TabStop = False
        Me.labelFormula.Text = "齣賸寞"
        '
        'btnAdd
        '
        Me.btnAdd.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(47, 66)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(32, 28)
        Me.btnAdd.TabIndex = 9
        Me.btnAdd.Text = "+"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnMinus
        '
        Me.btnMinus.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMinus.Location = New System.Drawing.Point(85, 66)
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Size = New System.Drawing.Size(32, 28)
        Me.btnMinus.TabIndex = 8
        Me.btnMinus.Text = "-"
        Me.btnMinus.UseVisualStyleBackColor = True
        '
        'btnMultiply
        '
        Me.btnMultiply.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnMultiply.Location = New System.Drawing.Point(123, 66)
        Me.btnMultiply.Name = "btnMultiply"
        Me.btnMultiply.Size = New System.Drawing.Size(32, 28)
        Me.btnMultiply.TabIndex = 7
        Me.btnMultiply.Text = "*"
        Me.btnMultiply.UseVisualStyleBackColor = True
        '
        'btnDivide
        '
        Me.btnDivide.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDivide.Location = New System.Drawing.Point(161, 66)
        Me.btnDivide.Name = "btnDivide"
        Me.btnDivide.Size = New System.Drawing.Size(32, 28)
        Me.btnDivide.TabIndex = 6
        Me.btnDivide.Text = "/"
        Me.btnDivide.UseVisualStyleBackColor = True
        '
        'btnLeftBracket
        '
        Me.btnLeftBracket.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnLeftBracket.Location = New System.Drawing.Point(199, 66)
        Me.btnLeftBracket.Name = "btnLeftBracket"
        Me.btnLeftBracket.Size = New System.Drawing.Size(32, 28)
        Me.btnLeftBracket.TabIndex = 5
        Me.btnLeftBracket.Text = "("
        Me.btnLeftBracket.UseVisualStyleBackColor = True
        '
        'btnRightBracket
        '
        Me.btnRightBracket.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnRightBracket.Location = New System.Drawing.Point(237, 66)
        Me.btnRightBracket.Name = "btnRightBracket"
        Me.btnRightBracket.Size = New System.Drawing.Size(32, 28)
        Me.btnRightBracket.TabIndex = 4
        Me.btnRightBracket.Text = ")"
        Me.btnRightBracket.UseVisualStyleBackColor = True
        '
        'btnBackSpace
        '
        Me.btnBackSpace.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBackSpace.Location = New System.Drawing.Point(292, 66)
        Me.btnBackSpace.Name = "btnBackSpace"
        Me.btnBackSpace.Size = New System.Drawing.Size(52, 28)
        Me.btnBackSpace.TabIndex = 3
        Me.btnBackSpace.Text = "challl"
        Me.btnBackSpace.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(365, 66)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(52, 28)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "荌蛌齣賸"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnEqual
        '
        Me.btnEqual.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnEqual.Location = New System.Drawing.Point(9, 66)
        Me.btnEqual.Name = "btnEqual"
        Me.btnEqual.Size = New System.Drawing.Size(32, 28)
        Me.btnEqual.TabIndex = 0
        Me.btnEqual.Text = "="
        Me.btnEqual.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageAccount)
        Me.TabControl1.Controls.Add(Me.pageCashFlow)
        Me.TabControl1.Controls.Add(Me.pageMath)
        Me.TabControl1.Controls.Add(Me.pageMisc)
        Me.TabControl1.Location = New System.Drawing.Point(4, 119)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(503, 251)
        Me.TabControl1.TabIndex = 1
        '
        'pageAccount
        '
        Me.pageAccount.Controls.Add(Me.btnInputEndCode)
        Me.pageAccount.Controls.Add(Me.strEndCode)
        Me.pageAccount.Controls.Add(Me.strStartCode)
        Me.pageAccount.Controls.Add(Me.btnInputStartCode)
        Me.pageAccount.Controls.Add(Me.listItemType)
        Me.pageAccount.Controls.Add(Me.btnEnterFormula1)
        Me.pageAccount.Controls.Add(Me.txtPeriod)
        Me.pageAccount.Controls.Add(Me.labelItemType)
        Me.pageAccount.Controls.Add(Me.labelStartCode)
        Me.pageAccount.Controls.Add(Me.txtYear)
        Me.pageAccount.Controls.Add(Me.labelEndCode)
        Me.pageAccount.Controls.Add(Me.labelYear)
        Me.pageAccount.Controls.Add(Me.txtEndCode)
        Me.pageAccount.Controls.Add(Me.labelPeriod)
        Me.pageAccount.Controls.Add(Me.txtStartCode)
        Me.pageAccount.Location = New System.Drawing.Point(4, 21)
        Me.pageAccount.Name = "pageAccount"
        Me.pageAccount.Padding = New System.Windows.Forms.Padding(3)
        Me.pageAccount.Size = New System.Drawing.Size(495, 226)
        Me.pageAccount.TabIndex = 0
        Me.pageAccount.Text = "贬跴㫦汜才"
        Me.pageAccount.UseVisualStyleBackColor = True
        '
        'btnInputEndCode
        '
        Me.btnInputEndCode.Location = New System.Drawing.Point(469, 46)
        Me.btnInputEndCode.Name = "btnInputEndCode"
        Me.btnInputEndCode.Size = New System.Drawing.Size(18, 18)
        Me.btnInputEndCode.TabIndex = 9
        Me.btnInputEndCode.UseVisualStyleBackColor = True
        '
        'btnInputStartCode
        '
        Me.btnInputStartCode.Location = New System.Drawing.Point(469, 23)
        Me.btnInputStartCode.Name = "btnInputStartCode"
        Me.btnInputStartCode.Size = New System.Drawing.Size(18, 18)
        Me.btnInputStartCode.TabIndex = 8
        Me.btnInputStartCode.UseVisualStyleBackColor = True
        '
        'listItemType
        '
        Me.listItemType.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.listItemType.FullRowSelect = True
        Me.listItemType.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.listItemType.HideSelection = False
        Me.listItemType.Location = New System.Drawing.Point(5, 25)
        Me.listItemType.MultiSelect = False
        Me.listItemType.Name = "listItemType"
        Me.listItemType.Size = New System.Drawing.Size(275, 196)
        Me.listItemType.TabIndex = 4
        Me.listItemType.UseCompatibleStateImageBehavior = False
        Me.listItemType.View = System.Windows.Forms.View.Details
        '
        'btnEnterFormula1
        '
        Me.btnEnterFormula1.Location = New System.Drawing.Point(384, 195)
        Me.btnEnterFormula1.Name = "btnEnterFormula1"
        Me.btnEnterFormula1.Size = New System.Drawing.Size(104, 26)
        Me.btnEnterFormula1.TabIndex = 3
        Me.btnEnterFormula1.Text = "橈遺"
        Me.btnEnterFormula1.UseVisualStyleBackColor = True
        '
        'labelItemType
        '
        Me.labelItemType.AutoSize = True
        Me.labelItemType.Location = New System.Drawing.Point(6, 7)
        Me.labelItemType.Name = "labelItemType"
        Me.labelItemType.Size = New System.Drawing.Size(83, 12)
        Me.labelItemType.TabIndex = 0
        Me.labelItemType.Text = "訧講腔賸枙諾"
        '
        'pageCashFlow
        '
        Me.pageCashFlow.Controls.Add(Me.listCashFlowItem)
        Me.pageCashFlow.Controls.Add(Me.listCashFlow)
        Me.pageCashFlow.Controls.Add(Me.btnEnterFormula_cashFlow)
        Me.pageCashFlow.Controls.Add(Me.labelCashFlowDesc)
        Me.pageCashFlow.Location = New System.Drawing.Point(4, 21)
        Me.pageCashFlow.Name = "pageCashFlow"
        Me.pageCashFlow.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCashFlow.Size = New System.Drawing.Size(495, 226)
        Me.pageCashFlow.TabIndex = 1
        Me.pageCashFlow.Text = "楹翑賸枙"
        Me.pageCashFlow.UseVisualStyleBackColor = True
        '
        'listCashFlowItem
        '
        Me.listCashFlowItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.listCashFlowItem.FullRowSelect = True
        Me.listCashFlowItem.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.listCashFlowItem.HideSelection = False
        Me.listCashFlowItem.Location = New System.Drawing.Point(5, 48)
        Me.listCashFlowItem.MultiSelect = False
        Me.listCashFlowItem.Name = "listCashFlowItem"
        Me.listCashFlowItem.Size = New System.Drawing.Size(350, 173)
        Me.listCashFlowItem.TabIndex = 12
        Me.listCashFlowItem.UseCompatibleStateImageBehavior = False
        Me.listCashFlowItem.View = System.Windows.Forms.View.Details
        '
        'listCashFlow
        '
        Me.listCashFlow.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.listCashFlow.FullRowSelect = True
        Me.listCashFlow.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.listCashFlow.HideSelection = False
        Me.listCashFlow.Location = New System.Drawing.Point(5, 6)
        Me.listCashFlow.MultiSelect = False
        Me.listCashFlow.Name = "listCashFlow"
        Me.listCashFlow.Size = New System.Drawing.Size(350, 36)
        Me.listCashFlow.TabIndex = 10
        Me.listCashFlow.TabStop = False
        Me.listCashFlow.UseCompatibleStateImageBehavior = False
        Me.listCashFlow.View = System.Windows.Forms.View.Details
        '
        'btnEnterFormula_cashFlow
        '
        Me.btnEnterFormula_cashFlow.Location = New System.Drawing.Point(384, 195)
        Me.btnEnterFormula_cashFlow.Name = "btnEnterFormula_cashFlow"
        Me.btnEnterFormula_cashFlow.Size = New System.Drawing.Size(104, 26)
        Me.btnEnterFormula_cashFlow.TabIndex = 9
        Me.btnEnterFormula_cashFlow.Text = "橈遺訧講羶隴"
        Me.btnEnterFormula_cashFlow.UseVisualStyleBackColor = True
        '
        'labelCashFlowDesc
        '
        Me.labelCashFlowDesc.Location = New System.Drawing.Point(361, 7)
        Me.labelCashFlowDesc.Name = "labelCashFlowDesc"
        Me.labelCashFlowDesc.Size = New System.Drawing.Size(127, 151)
        Me.labelCashFlowDesc.TabIndex = 8
        Me.labelCashFlowDesc.Text = "It is to stand for the relative title or cash flow account code. Like JY27, WH0" & _
            "6, CY09 etc...."
        '
        'pageMath
        '
        Me.pageMath.Controls.Add(Me.txtAbsPrm)
        Me.pageMath.Controls.Add(Me.labelAbsPrm)
        Me.pageMath.Controls.Add(Me.txtEndCell)
        Me.pageMath.Controls.Add(Me.labelEndCell)
        Me.pageMath.Controls.Add(Me.txtStartCell)
        Me.pageMath.Controls.Add(Me.labelStartCell)
        Me.pageMath.Controls.Add(Me.txtMathPrm6)
        Me.pageMath.Controls.Add(Me.labelMathPrm6)
        Me.pageMath.Controls.Add(Me.txtMathPrm5)
        Me.pageMath.Controls.Add(Me.labelMathPrm5)
        Me.pageMath.Controls.Add(Me.txtMathPrm4)
        Me.pageMath.Controls.Add(Me.labelMathPrm4)
        Me.pageMath.Controls.Add(Me.txtMathPrm3)
        Me.pageMath.Controls.Add(Me.labelMathPrm3)
        Me.pageMath.Controls.Add(Me.txtMathPrm2)
        Me.pageMath.Controls.Add(Me.labelMathPrm2)
        Me.pageMath.Controls.Add(Me.labelFunctionDesc1)
        Me.pageMath.Controls.Add(Me.txtMathPrm1)
        Me.pageMath.Controls.Add(Me.listMathFunction)
        Me.pageMath.Controls.Add(Me.btnEnterFormula_math)
        Me.pageMath.Controls.Add(Me.labelMathPrm1)
        Me.pageMath.Location = New System.Drawing.Point(4, 21)
        Me.pageMath.Name = "pageMath"
        Me.pageMath.Padding = New System.Windows.Forms.Padding(3)
        Me.pageMath.Size = New System.Drawing.Size(495, 226)
        Me.pageMath.TabIndex = 2
        Me.pageMath.Text = "跺杅滲杅"
        Me.pageMath.UseVisualStyleBackColor = True
        '
        'labelFunctionDesc1
        '
        Me.labelFunctionDesc1.Location = New System.Drawing.Point(5, 152)
        Me.labelFunctionDesc1.Name = "labelFunctionDesc1"
        Me.labelFunctionDesc1.Size = New System.Drawing.Size(275, 69)
        Me.labelFunctionDesc1.TabIndex = 9
        Me.labelFunctionDesc1.Text = "It is used to indicate the mathematics function. It includes two types, one is th" & _
            "e basic math function. The another is monetary function like compound, present " & _
            "value function etc."
        '
        'listMathFunction
        '
        Me.listMathFunction.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.listMathFunction.FullRowSelect = True
        Me.listMathFunction.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.listMathFunction.HideSelection = False
        Me.listMathFunction.Location = New System.Drawing.Point(5, 6)
        Me.listMathFunction.MultiSelect = False
        Me.listMathFunction.Name = "listMathFunction"
        Me.listMathFunction.Size = New System.Drawing.Size(275, 138)
        Me.listMathFunction.TabIndex = 8
        Me.listMathFunction.UseCompatibleStateImageBehavior = False
        Me.listMathFunction.View = System.Windows.Forms.View.Details
        '
        'btnEnterFormula_math
        '
        Me.btnEnterFormula_math.Location = New System.Drawing.Point(384, 195)
        Me.btnEnterFormula_math.Name = "btnEnterFormula_math"
        Me.btnEnterFormula_math.Size = New System.Drawing.Size(104, 26)
        Me.btnEnterFormula_math.TabIndex = 6
        Me.btnEnterFormula_math.Text = "橈遺滲杅"
        Me.btnEnterFormula_math.UseVisualStyleBackColor = True
        '
        'pageMisc
        '
        Me.pageMisc.Controls.Add(Me.labelFunctionDesc4)
        Me.pageMisc.Controls.Add(Me.listMiscFunction)
        Me.pageMisc.Controls.Add(Me.btnEnterFormula4)
        Me.pageMisc.Location = New System.Drawing.Point(4, 21)
        Me.pageMisc.Name = "pageMisc"
        Me.pageMisc.Padding = New System.Windows.Forms.Padding(3)
        Me.pageMisc.Size = New System.Drawing.Size(495, 226)
        Me.pageMisc.TabIndex = 3
        Me.pageMisc.Text = "萇儂滲杅"
        Me.pageMisc.UseVisualStyleBackColor = True
        '
        'labelFunctionDesc4
        '
        Me.labelFunctionDesc4.Location = New System.Drawing.Point(5, 152)
        Me.labelFunctionDesc4.Name = "labelFunctionDesc4"
        Me.labelFunctionDesc4.Size = New System.Drawing.Size(275, 69)
        Me.labelFunctionDesc4.TabIndex = 12
        Me.labelFunctionDesc4.Text = "Other function"
        '
        'listMiscFunction
        '
        Me.listMiscFunction.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.listMiscFunction.FullRowSelect = True
        Me.listMiscFunction.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.listMiscFunction.HideSelection = False
        Me.listMiscFunction.Location = New System.Drawing.Point(5, 6)
        Me.listMiscFunction.MultiSelect = False
        Me.listMiscFunction.Name = "listMiscFunction"
        Me.listMiscFunction.Size = New System.Drawing.Size(349, 138)
        Me.listMiscFunction.TabIndex = 11
        Me.listMiscFunction.UseCompatibleStateImageBehavior = False
        Me.listMiscFunction.View = System.Windows.Forms.View.Details
        '
        'btnEnterFormula4
        '
        Me.btnEnterFormula4.Location = New System.Drawing.Point(384, 195)
        Me.btnEnterFormula4.Name = "btnEnterFormula4"
        Me.btnEnterFormula4.Size = New System.Drawing.Size(104, 26)
        Me.btnEnterFormula4.TabIndex = 10
        Me.btnEnterFormula4.Text = "橈遺滲杅"
        Me.btnEnterFormula4.UseVisualStyleBackColor = True
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(525, 54)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(51, 13)
        Me.labelOK.TabIndex = 36
        Me.labelOK.Text = "慇价"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(525, 11)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 35
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(525, 126)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(51, 13)
        Me.labelCancel.TabIndex = 34
        Me.labelCancel.Text = "おゼ"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(525, 83)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 33
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'strEndCode
        '
        Me.strEndCode.BackColor = System.Drawing.Color.Lime
        Me.strEndCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strEndCode.Location = New System.Drawing.Point(288, 177)
        Me.strEndCode.MaxLength = 15
        Me.strEndCode.Multiline = True
        Me.strEndCode.Name = "strEndCode"
        Me.strEndCode.Size = New System.Drawing.Size(78, 18)
        Me.strEndCode.TabIndex = 7
        Me.strEndCode.Visible = False
        Me.strEndCode.WordWrap = False
        '
        'strStartCode
        '
        Me.strStartCode.BackColor = System.Drawing.Color.Lime
        Me.strStartCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strStartCode.Location = New System.Drawing.Point(288, 154)
        Me.strStartCode.MaxLength = 15
        Me.strStartCode.Multiline = True
        Me.strStartCode.Name = "strStartCode"
        Me.strStartCode.Size = New System.Drawing.Size(78, 18)
        Me.strStartCode.TabIndex = 6
        Me.strStartCode.Visible = False
        Me.strStartCode.WordWrap = False
        '
        'txtPeriod
        '
        Me.txtPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtPeriod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtPeriod.FormattingEnabled = True
        Me.txtPeriod.Location = New System.Drawing.Point(374, 96)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.Size = New System.Drawing.Size(113, 20)
        Me.txtPeriod.TabIndex = 7
        '
        'labelStartCode
        '
        Me.labelStartCode.Location = New System.Drawing.Point(300, 25)
        Me.labelStartCode.Name = "labelStartCode"
        Me.labelStartCode.Size = New System.Drawing.Size(74, 16)
        Me.labelStartCode.TabIndex = 0
        Me.labelStartCode.Text = "挂薹贬跴"
        '
        'txtYear
        '
        Me.txtYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtYear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtYear.FormattingEnabled = True
        Me.txtYear.Location = New System.Drawing.Point(374, 70)
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(113, 20)
        Me.txtYear.TabIndex = 6
        '
        'labelEndCode
        '
        Me.labelEndCode.Location = New System.Drawing.Point(300, 48)
        Me.labelEndCode.Name = "labelEndCode"
        Me.labelEndCode.Size = New System.Drawing.Size(74, 16)
        Me.labelEndCode.TabIndex = 1
        Me.labelEndCode.Text = "苃系贬跴"
        '
        'labelYear
        '
        Me.labelYear.Location = New System.Drawing.Point(300, 74)
        Me.labelYear.Name = "labelYear"
        Me.labelYear.Size = New System.Drawing.Size(74, 16)
        Me.labelYear.TabIndex = 2
        Me.labelYear.Text = "挂薹深殿"
        '
        'txtEndCode
        '
        Me.txtEndCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEndCode.Location = New System.Drawing.Point(374, 46)
        Me.txtEndCode.MaxLength = 15
        Me.txtEndCode.Multiline = True
        Me.txtEndCode.Name = "txtEndCode"
        Me.txtEndCode.ReadOnly = True
        Me.txtEndCode.Size = New System.Drawing.Size(93, 18)
        Me.txtEndCode.TabIndex = 5
        Me.txtEndCode.TabStop = False
        Me.txtEndCode.WordWrap = False
        '
        'labelPeriod
        '
        Me.labelPeriod.Location = New System.Drawing.Point(300, 100)
        Me.labelPeriod.Name = "labelPeriod"
        Me.labelPeriod.Size = New System.Drawing.Size(74, 16)
        Me.labelPeriod.TabIndex = 3
        Me.labelPeriod.Text = "芞薹蝶"
        '
        'txtStartCode
        '
        Me.txtStartCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartCode.Location = New System.Drawing.Point(374, 23)
        Me.txtStartCode.MaxLength = 15
        Me.txtStartCode.Multiline = True
        Me.txtStartCode.Name = "txtStartCode"
        Me.txtStartCode.ReadOnly = True
        Me.txtStartCode.Size = New System.Drawing.Size(93, 18)
        Me.txtStartCode.TabIndex = 4
        Me.txtStartCode.TabStop = False
        Me.txtStartCode.WordWrap = False
        '
        'txtAbsPrm
        '
        Me.txtAbsPrm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAbsPrm.Location = New System.Drawing.Point(384, 6)
        Me.txtAbsPrm.MaxLength = 10
        Me.txtAbsPrm.Multiline = True
        Me.txtAbsPrm.Name = "txtAbsPrm"
        Me.txtAbsPrm.Size = New System.Drawing.Size(93, 18)
        Me.txtAbsPrm.TabIndex = 25
        Me.txtAbsPrm.TabStop = False
        Me.txtAbsPrm.Visible = False
        Me.txtAbsPrm.WordWrap = False
        '
        'labelAbsPrm
        '
        Me.labelAbsPrm.Location = New System.Drawing.Point(310, 8)
        Me.labelAbsPrm.Name = "labelAbsPrm"
        Me.labelAbsPrm.Size = New System.Drawing.Size(74, 16)
        Me.labelAbsPrm.TabIndex = 24
        Me.labelAbsPrm.Text = "盄坰淕"
        Me.labelAbsPrm.Visible = False
        '
        'txtEndCell
        '
        Me.txtEndCell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEndCell.Location = New System.Drawing.Point(384, 30)
        Me.txtEndCell.MaxLength = 10
        Me.txtEndCell.Multiline = True
        Me.txtEndCell.Name = "txtEndCell"
        Me.txtEndCell.Size = New System.Drawing.Size(93, 18)
        Me.txtEndCell.TabIndex = 23
        Me.txtEndCell.TabStop = False
        Me.txtEndCell.Visible = False
        Me.txtEndCell.WordWrap = False
        '
        'labelEndCell
        '
        Me.labelEndCell.Location = New System.Drawing.Point(310, 32)
        Me.labelEndCell.Name = "labelEndCell"
        Me.labelEndCell.Size = New System.Drawing.Size(74, 16)
        Me.labelEndCell.TabIndex = 22
        Me.labelEndCell.Text = "苃系讧埰"
        Me.labelEndCell.Visible = False
        '
        'txtStartCell
        '
        Me.txtStartCell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartCell.Location = New System.Drawing.Point(384, 6)
        Me.txtStartCell.MaxLength = 10
        Me.txtStartCell.Multiline = True
        Me.txtStartCell.Name = "txtStartCell"
        Me.txtStartCell.Size = New System.Drawing.Size(93, 18)
        Me.txtStartCell.TabIndex = 21
        Me.txtStartCell.TabStop = False
        Me.txtStartCell.Visible = False
        Me.txtStartCell.WordWrap = False
        '
        'labelStartCell
        '
        Me.labelStartCell.Location = New System.Drawing.Point(310, 8)
        Me.labelStartCell.Name = "labelStartCell"
        Me.labelStartCell.Size = New System.Drawing.Size(74, 16)
        Me.labelStartCell.TabIndex = 20
        Me.labelStartCell.Text = "挂薹讧埰"
        Me.labelStartCell.Visible = False
        '
        'txtMathPrm6
        '
        Me.txtMathPrm6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMathPrm6.Location = New System.Drawing.Point(384, 126)
        Me.txtMathPrm6.MaxLength = 10
        Me.txtMathPrm6.Multiline = True
        Me.txtMathPrm6.Name = "txtMathPrm6"
        Me.txtMathPrm6.Size = New System.Drawing.Size(93, 18)
        Me.txtMathPrm6.TabIndex = 19
        Me.txtMathPrm6.TabStop = False
        Me.txtMathPrm6.Visible = False
        Me.txtMathPrm6.WordWrap = False
        '
        'labelMathPrm6
        '
        Me.labelMathPrm6.Location = New System.Drawing.Point(310, 128)
        Me.labelMathPrm6.Name = "labelMathPrm6"
        Me.labelMathPrm6.Size = New System.Drawing.Size(74, 16)
        Me.labelMathPrm6.TabIndex = 18
        Me.labelMathPrm6.Text = "淕 6"
        Me.labelMathPrm6.Visible = False
        '
        'txtMathPrm5
        '
        Me.txtMathPrm5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMathPrm5.Location = New System.Drawing.Point(384, 102)
        Me.txtMathPrm5.MaxLength = 10
        Me.txtMathPrm5.Multiline = True
        Me.txtMathPrm5.Name = "txtMathPrm5"
        Me.txtMathPrm5.Size = New System.Drawing.Size(93, 18)
        Me.txtMathPrm5.TabIndex = 17
        Me.txtMathPrm5.TabStop = False
        Me.txtMathPrm5.Visible = False
        Me.txtMathPrm5.WordWrap = False
        '
        'labelMathPrm5
        '
        Me.labelMathPrm5.Location = New System.Drawing.Point(310, 104)
        Me.labelMathPrm5.Name = "labelMathPrm5"
        Me.labelMathPrm5.Size = New System.Drawing.Size(74, 16)
        Me.labelMathPrm5.TabIndex = 16
        Me.labelMathPrm5.Text = "淕 5"
        Me.labelMathPrm5.Visible = False
        '
        'txtMathPrm4
        '
        Me.txtMathPrm4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMathPrm4.Location = New System.Drawing.Point(384, 78)
        Me.txtMathPrm4.MaxLength = 10
        Me.txtMathPrm4.Multiline = True
        Me.txtMathPrm4.Name = "txtMathPrm4"
        Me.txtMathPrm4.Size = New System.Drawing.Size(93, 18)
        Me.txtMathPrm4.TabIndex = 15
        Me.txtMathPrm4.TabStop = False
        Me.txtMathPrm4.Visible = False
        Me.txtMathPrm4.WordWrap = False
        '
        'labelMathPrm4
        '
        Me.labelMathPrm4.Location = New System.Drawing.Point(310, 80)
        Me.labelMathPrm4.Name = "labelMathPrm4"
        Me.labelMathPrm4.Size = New System.Drawing.Size(74, 16)
        Me.labelMathPrm4.TabIndex = 14
        Me.labelMathPrm4.Text = "淕 4"
        Me.labelMathPrm4.Visible = False
        '
        'txtMathPrm3
        '
        Me.txtMathPrm3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMathPrm3.Location = New System.Drawing.Point(384, 54)
        Me.txtMathPrm3.MaxLength = 10
        Me.txtMathPrm3.Multiline = True
        Me.txtMathPrm3.Name = "txtMathPrm3"
        Me.txtMathPrm3.Size = New System.Drawing.Size(93, 18)
        Me.txtMathPrm3.TabIndex = 13
        Me.txtMathPrm3.TabStop = False
        Me.txtMathPrm3.Visible = False
        Me.txtMathPrm3.WordWrap = False
        '
        'labelMathPrm3
        '
        Me.labelMathPrm3.Location = New System.Drawing.Point(310, 56)
        Me.labelMathPrm3.Name = "labelMathPrm3"
        Me.labelMathPrm3.Size = New System.Drawing.Size(74, 16)
        Me.labelMathPrm3.TabIndex = 12
        Me.labelMathPrm3.Text = "淕 3"
        Me.labelMathPrm3.Visible = False
        '
        'txtMathPrm2
        '
        Me.txtMathPrm2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMathPrm2.Location = New System.Drawing.Point(384, 30)
        Me.txtMathPrm2.MaxLength = 10
        Me.txtMathPrm2.Multiline = True
        Me.txtMathPrm2.Name = "txtMathPrm2"
        Me.txtMathPrm2.Size = New System.Drawing.Size(93, 18)
        Me.txtMathPrm2.TabIndex = 11
        Me.txtMathPrm2.TabStop = False
        Me.txtMathPrm2.Visible = False
        Me.txtMathPrm2.WordWrap = False
        '
        'labelMathPrm2
        '
        Me.labelMathPrm2.Location = New System.Drawing.Point(310, 32)
        Me.labelMathPrm2.Name = "labelMathPrm2"
        Me.labelMathPrm2.Size = New System.Drawing.Size(74, 16)
        Me.labelMathPrm2.TabIndex = 10
        Me.labelMathPrm2.Text = "淕 2"
        Me.labelMathPrm2.Visible = False
        '
        'txtMathPrm1
        '
        Me.txtMathPrm1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMathPrm1.Location = New System.Drawing.Point(384, 6)
        Me.txtMathPrm1.MaxLength = 10
        Me.txtMathPrm1.Multiline = True
        Me.txtMathPrm1.Name = "txtMathPrm1"
        Me.txtMathPrm1.Size = New System.Drawing.Size(93, 18)
        Me.txtMathPrm1.TabIndex = 7
        Me.txtMathPrm1.TabStop = False
        Me.txtMathPrm1.Visible = False
        Me.txtMathPrm1.WordWrap = False
        '
        'labelMathPrm1
        '
        Me.labelMathPrm1.Location = New System.Drawing.Point(310, 8)
        Me.labelMathPrm1.Name = "labelMathPrm1"
        Me.labelMathPrm1.Size = New System.Drawing.Size(74, 16)
        Me.labelMathPrm1.TabIndex = 5
        Me.labelMathPrm1.Text = "淕 1"
        Me.labelMathPrm1.Visible = False
        '
        'txtFormula
        '
        Me.txtFormula.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFormula.Font = New System.Drawing.Font("Times New Roman", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFormula.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFormula.Location = New System.Drawing.Point(9, 16)
        Me.txtFormula.MaxLength = 250
        Me.txtFormula.Multiline = True
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(483, 46)
        Me.txtFormula.TabIndex = 1
        '
        'frmUserDefineReport_formulaWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(588, 372)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelFormula)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserDefineReport_formulaWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "忄鎰賸楷极"
        Me.labelFormula.ResumeLayout(False)
        Me.labelFormula.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.pageAccount.ResumeLayout(False)
        Me.pageAccount.PerformLayout()
        Me.pageCashFlow.ResumeLayout(False)
        Me.pageMath.ResumeLayout(False)
        Me.pageMath.PerformLayout()
        Me.pageMisc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
