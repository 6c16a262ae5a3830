Partial Class frmSMNavigation
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Me.timerSetRegisterPayStatus = New System.Windows.Forms.Timer(Me._components)
        Me.FunctionGroup05 = New System.Windows.Forms.Panel()
        Me.FunctionIcon0506 = New System.Windows.Forms.Label()
        Me.FunctionText0506 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FunctionIcon0505 = New System.Windows.Forms.Label()
        Me.FunctionText0505 = New System.Windows.Forms.Label()
        Me.FunctionIcon0504 = New System.Windows.Forms.Label()
        Me.FunctionText0504 = New System.Windows.Forms.Label()
        Me.FunctionIcon0503 = New System.Windows.Forms.Label()
        Me.FunctionText0503 = New System.Windows.Forms.Label()
        Me.FunctionIcon0502 = New System.Windows.Forms.Label()
        Me.FunctionText0502 = New System.Windows.Forms.Label()
        Me.FunctionIcon0501 = New System.Windows.Forms.Label()
        Me.FunctionText0501 = New System.Windows.Forms.Label()
        Me.rctMenuBG1 = New System.Windows.Forms.Label()
        Me.rctMenuBG2 = New System.Windows.Forms.Label()
        Me.labelWebLink = New System.Windows.Forms.Label()
        Me.MMT01 = New System.Windows.Forms.Label()
        Me.MMT02 = New System.Windows.Forms.Label()
        Me.MMT03 = New System.Windows.Forms.Label()
        Me.MMT04 = New System.Windows.Forms.Label()
        Me.MMT05 = New System.Windows.Forms.Label()
        Me.MMT06 = New System.Windows.Forms.Label()
        Me.MMT07 = New System.Windows.Forms.Label()
        Me.MMT08 = New System.Windows.Forms.Label()
        Me.MMI01 = New System.Windows.Forms.Label()
        Me.MMI02 = New System.Windows.Forms.Label()
        Me.MMI03 = New System.Windows.Forms.Label()
        Me.MMI04 = New System.Windows.Forms.Label()
        Me.MMI05 = New System.Windows.Forms.Label()
        Me.MMI06 = New System.Windows.Forms.Label()
        Me.MMI07 = New System.Windows.Forms.Label()
        Me.MMI08 = New System.Windows.Forms.Label()
        Me.MMBorder1 = New System.Windows.Forms.Label()
        Me.MMBorder2 = New System.Windows.Forms.Label()
        Me.MMBorder4 = New System.Windows.Forms.Label()
        Me.MMBorder3 = New System.Windows.Forms.Label()
        Me.labelSeperatorLine1 = New System.Windows.Forms.Label()
        Me.labelSeperatorLine2 = New System.Windows.Forms.Label()
        Me.pbSeperatorBar = New System.Windows.Forms.PictureBox()
        Me.FunctionGroup01 = New System.Windows.Forms.Panel()
        Me.FunctionIcon0108 = New System.Windows.Forms.Button()
        Me.btnTestCode = New System.Windows.Forms.Label()
        Me.labelReadReportData = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FunctionIcon0106 = New System.Windows.Forms.Label()
        Me.FunctionText0106 = New System.Windows.Forms.Label()
        Me.FunctionIcon0105 = New System.Windows.Forms.Label()
        Me.FunctionText0105 = New System.Windows.Forms.Label()
        Me.FunctionIcon0104 = New System.Windows.Forms.Label()
        Me.FunctionText0104 = New System.Windows.Forms.Label()
        Me.FunctionIcon0103 = New System.Windows.Forms.Label()
        Me.FunctionText0103 = New System.Windows.Forms.Label()
        Me.FunctionIcon0102 = New System.Windows.Forms.Label()
        Me.FunctionText0102 = New System.Windows.Forms.Label()
        Me.FunctionIcon0101 = New System.Windows.Forms.Label()
        Me.FunctionText0101 = New System.Windows.Forms.Label()
        Me.FunctionIcon0107 = New System.Windows.Forms.Button()
        Me.FunctionGroup04 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FunctionIcon0404 = New System.Windows.Forms.Label()
        Me.FunctionText0404 = New System.Windows.Forms.Label()
        Me.FunctionIcon0403 = New System.Windows.Forms.Label()
        Me.FunctionText0403 = New System.Windows.Forms.Label()
        Me.FunctionIcon0402 = New System.Windows.Forms.Label()
        Me.FunctionText0402 = New System.Windows.Forms.Label()
        Me.FunctionIcon0401 = New System.Windows.Forms.Label()
        Me.FunctionText0401 = New System.Windows.Forms.Label()
        Me.FunctionIcon0405 = New System.Windows.Forms.Button()
        Me.FunctionIcon0507 = New System.Windows.Forms.Button()
        Me.FunctionGroup08 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FunctionIcon0807 = New System.Windows.Forms.Label()
        Me.FunctionIcon0806 = New System.Windows.Forms.Label()
        Me.FunctionIcon0805 = New System.Windows.Forms.Label()
        Me.FunctionIcon0804 = New System.Windows.Forms.Label()
        Me.FunctionIcon0803 = New System.Windows.Forms.Label()
        Me.FunctionIcon0802 = New System.Windows.Forms.Label()
        Me.FunctionIcon0801 = New System.Windows.Forms.Label()
        Me.FunctionText0807 = New System.Windows.Forms.Label()
        Me.FunctionText0806 = New System.Windows.Forms.Label()
        Me.FunctionText0805 = New System.Windows.Forms.Label()
        Me.FunctionText0804 = New System.Windows.Forms.Label()
        Me.FunctionText0803 = New System.Windows.Forms.Label()
        Me.FunctionText0802 = New System.Windows.Forms.Label()
        Me.FunctionText0801 = New System.Windows.Forms.Label()
        Me.FunctionGroup06 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FunctionIcon0606 = New System.Windows.Forms.Label()
        Me.FunctionText0606 = New System.Windows.Forms.Label()
        Me.FunctionIcon0605 = New System.Windows.Forms.Label()
        Me.FunctionText0605 = New System.Windows.Forms.Label()
        Me.FunctionIcon0604 = New System.Windows.Forms.Label()
        Me.FunctionText0604 = New System.Windows.Forms.Label()
        Me.FunctionIcon0603 = New System.Windows.Forms.Label()
        Me.FunctionText0603 = New System.Windows.Forms.Label()
        Me.FunctionIcon0602 = New System.Windows.Forms.Label()
        Me.FunctionText0602 = New System.Windows.Forms.Label()
        Me.FunctionIcon0601 = New System.Windows.Forms.Label()
        Me.FunctionText0601 = New System.Windows.Forms.Label()
        Me.FunctionIcon0608 = New System.Windows.Forms.Button()
        Me.FunctionIcon0607 = New System.Windows.Forms.Button()
        Me.FunctionGroup03 = New System.Windows.Forms.Panel()
        Me.FunctionIcon0306 = New System.Windows.Forms.Label()
        Me.FunctionIcon0305 = New System.Windows.Forms.Label()
        Me.FunctionIcon0304 = New System.Windows.Forms.Label()
        Me.FunctionIcon0303 = New System.Windows.Forms.Label()
        Me.FunctionIcon0302 = New System.Windows.Forms.Label()
        Me.FunctionIcon0301 = New System.Windows.Forms.Label()
        Me.FunctionText0306 = New System.Windows.Forms.Label()
        Me.FunctionText0305 = New System.Windows.Forms.Label()
        Me.FunctionText0304 = New System.Windows.Forms.Label()
        Me.FunctionText0303 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FunctionText0302 = New System.Windows.Forms.Label()
        Me.FunctionText0301 = New System.Windows.Forms.Label()
        Me.FunctionIcon0308 = New System.Windows.Forms.Button()
        Me.FunctionIcon0307 = New System.Windows.Forms.Button()
        Me.FunctionGroup07 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FunctionIcon0705 = New System.Windows.Forms.Label()
        Me.FunctionText0705 = New System.Windows.Forms.Label()
        Me.FunctionIcon0704 = New System.Windows.Forms.Label()
        Me.FunctionText0704 = New System.Windows.Forms.Label()
        Me.FunctionIcon0701 = New System.Windows.Forms.Label()
        Me.FunctionText0701 = New System.Windows.Forms.Label()
        Me.FunctionIcon0703 = New System.Windows.Forms.Label()
        Me.FunctionText0703 = New System.Windows.Forms.Label()
        Me.FunctionIcon0702 = New System.Windows.Forms.Label()
        Me.FunctionText0702 = New System.Windows.Forms.Label()
        Me.FunctionGroup02 = New System.Windows.Forms.Panel()
        Me.FunctionIcon0208 = New System.Windows.Forms.Label()
        Me.FunctionText0208 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FunctionIcon0207 = New System.Windows.Forms.Label()
        Me.FunctionIcon0206 = New System.Windows.Forms.Label()
        Me.FunctionIcon0205 = New System.Windows.Forms.Label()
        Me.FunctionIcon0204 = New System.Windows.Forms.Label()
        Me.FunctionIcon0203 = New System.Windows.Forms.Label()
        Me.FunctionIcon0202 = New System.Windows.Forms.Label()
        Me.FunctionIcon0201 = New System.Windows.Forms.Label()
        Me.FunctionText0207 = New System.Windows.Forms.Label()
        Me.FunctionText0206 = New System.Windows.Forms.Label()
        Me.FunctionText0205 = New System.Windows.Forms.Label()
        Me.FunctionText0204 = New System.Windows.Forms.Label()
        Me.FunctionText0203 = New System.Windows.Forms.Label()
        Me.FunctionText0202 = New System.Windows.Forms.Label()
        Me.FunctionText0201 = New System.Windows.Forms.Label()
        Me.btnHelpFile = New System.Windows.Forms.Button()
        Me.btnFAQ = New System.Windows.Forms.Button()
        Me.btnContactUs = New System.Windows.Forms.Button()
        Me.labelHelpFile = New System.Windows.Forms.Label()
        Me.labelFAQ = New System.Windows.Forms.Label()
        Me.labelContactUs = New System.Windows.Forms.Label()
        Me.FunctionGroup05.SuspendLayout()
        CType(Me.pbSeperatorBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FunctionGroup01.SuspendLayout()
        Me.FunctionGroup04.SuspendLayout()
        Me.FunctionGroup08.SuspendLayout()
        Me.FunctionGroup06.SuspendLayout()
        Me.FunctionGroup03.SuspendLayout()
        Me.FunctionGroup07.SuspendLayout()
        Me.FunctionGroup02.SuspendLayout()
        Me.SuspendLayout()
        '
        'timerSetRegisterPayStatus
        '
        Me.timerSetRegisterPayStatus.Enabled = True
        Me.timerSetRegisterPayStatus.Interval = 3000
        '
        'FunctionGroup05
        '
        Me.FunctionGroup05.Controls.Add(Me.FunctionIcon0507)
        Me.FunctionGroup05.Controls.Add(Me.FunctionIcon0506)
        Me.FunctionGroup05.Controls.Add(Me.FunctionText0506)
        Me.FunctionGroup05.Controls.Add(Me.Label5)
        Me.FunctionGroup05.Controls.Add(Me.FunctionIcon0505)
        Me.FunctionGroup05.Controls.Add(Me.FunctionText0505)
        Me.FunctionGroup05.Controls.Add(Me.FunctionIcon0504)
        Me.FunctionGroup05.Controls.Add(Me.FunctionText0504)
        Me.FunctionGroup05.Controls.Add(Me.FunctionIcon0503)
        Me.FunctionGroup05.Controls.Add(Me.FunctionText0503)
        Me.FunctionGroup05.Controls.Add(Me.FunctionIcon0502)
        Me.FunctionGroup05.Controls.Add(Me.FunctionText0502)
        Me.FunctionGroup05.Controls.Add(Me.FunctionIcon0501)
        Me.FunctionGroup05.Controls.Add(Me.FunctionText0501)
        Me.FunctionGroup05.Location = New System.Drawing.Point(719, 127)
        Me.FunctionGroup05.Name = "FunctionGroup05"
        Me.FunctionGroup05.Size = New System.Drawing.Size(27, 25)
        Me.FunctionGroup05.TabIndex = 36
        '
        'FunctionIcon0507
        '
        Me.FunctionIcon0507.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0507.Location = New System.Drawing.Point(6, 340)
        Me.FunctionIcon0507.Name = "FunctionIcon0507"
        Me.FunctionIcon0507.Size = New System.Drawing.Size(150, 23)
        Me.FunctionIcon0507.TabStop = False
        Me.FunctionIcon0507.Text = "   期初数据"
        Me.FunctionIcon0507.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0507.UseVisualStyleBackColor = True
        '
        'FunctionIcon0506
        '
        Me.FunctionIcon0506.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0506.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0506.Location = New System.Drawing.Point(26, 122)
        Me.FunctionIcon0506.Name = "FunctionIcon0506"
        Me.FunctionIcon0506.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0506.TabIndex = 34
        Me.FunctionIcon0506.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0506
        '
        Me.FunctionText0506.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0506.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0506.Location = New System.Drawing.Point(8, 176)
        Me.FunctionText0506.Name = "FunctionText0506"
        Me.FunctionText0506.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0506.TabIndex = 33
        Me.FunctionText0506.Text = "科目变动对比表"
        Me.FunctionText0506.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 14)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "5"
        Me.Label5.Visible = False
        '
        'FunctionIcon0505
        '
        Me.FunctionIcon0505.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0505.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0505.Location = New System.Drawing.Point(364, 122)
        Me.FunctionIcon0505.Name = "FunctionIcon0505"
        Me.FunctionIcon0505.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0505.TabIndex = 29
        Me.FunctionIcon0505.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0505
        '
        Me.FunctionText0505.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0505.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0505.Location = New System.Drawing.Point(346, 176)
        Me.FunctionText0505.Name = "FunctionText0505"
        Me.FunctionText0505.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0505.TabIndex = 28
        Me.FunctionText0505.Text = "期初税务统计表"
        Me.FunctionText0505.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0504
        '
        Me.FunctionIcon0504.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0504.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0504.Location = New System.Drawing.Point(195, 122)
        Me.FunctionIcon0504.Name = "FunctionIcon0504"
        Me.FunctionIcon0504.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0504.TabIndex = 27
        Me.FunctionIcon0504.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0504
        '
        Me.FunctionText0504.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0504.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0504.Location = New System.Drawing.Point(177, 176)
        Me.FunctionText0504.Name = "FunctionText0504"
        Me.FunctionText0504.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0504.TabIndex = 26
        Me.FunctionText0504.Text = "最长结账期统计表"
        Me.FunctionText0504.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0503
        '
        Me.FunctionIcon0503.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0503.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0503.Location = New System.Drawing.Point(364, 14)
        Me.FunctionIcon0503.Name = "FunctionIcon0503"
        Me.FunctionIcon0503.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0503.TabIndex = 25
        Me.FunctionIcon0503.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0503
        '
        Me.FunctionText0503.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0503.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0503.Location = New System.Drawing.Point(346, 68)
        Me.FunctionText0503.Name = "FunctionText0503"
        Me.FunctionText0503.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0503.TabIndex = 24
        Me.FunctionText0503.Text = "账龄统计表"
        Me.FunctionText0503.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0502
        '
        Me.FunctionIcon0502.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0502.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0502.Location = New System.Drawing.Point(195, 14)
        Me.FunctionIcon0502.Name = "FunctionIcon0502"
        Me.FunctionIcon0502.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0502.TabIndex = 23
        Me.FunctionIcon0502.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0502
        '
        Me.FunctionText0502.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0502.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0502.Location = New System.Drawing.Point(177, 68)
        Me.FunctionText0502.Name = "FunctionText0502"
        Me.FunctionText0502.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0502.TabIndex = 22
        Me.FunctionText0502.Text = "辅助资料统计表"
        Me.FunctionText0502.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0501
        '
        Me.FunctionIcon0501.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0501.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0501.Location = New System.Drawing.Point(26, 14)
        Me.FunctionIcon0501.Name = "FunctionIcon0501"
        Me.FunctionIcon0501.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0501.TabIndex = 21
        Me.FunctionIcon0501.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0501
        '
        Me.FunctionText0501.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0501.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0501.Location = New System.Drawing.Point(8, 68)
        Me.FunctionText0501.Name = "FunctionText0501"
        Me.FunctionText0501.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0501.TabIndex = 20
        Me.FunctionText0501.Text = "币别统计表"
        Me.FunctionText0501.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'rctMenuBG1
        '
        Me.rctMenuBG1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.rctMenuBG1.Location = New System.Drawing.Point(0, 1)
        Me.rctMenuBG1.Margin = New System.Windows.Forms.Padding(0)
        Me.rctMenuBG1.Name = "rctMenuBG1"
        Me.rctMenuBG1.Size = New System.Drawing.Size(47, 318)
        Me.rctMenuBG1.TabIndex = 37
        '
        'rctMenuBG2
        '
        Me.rctMenuBG2.BackColor = System.Drawing.Color.LightBlue
        Me.rctMenuBG2.Location = New System.Drawing.Point(47, 1)
        Me.rctMenuBG2.Margin = New System.Windows.Forms.Padding(0)
        Me.rctMenuBG2.Name = "rctMenuBG2"
        Me.rctMenuBG2.Size = New System.Drawing.Size(154, 318)
        Me.rctMenuBG2.TabIndex = 38
        '
        'labelWebLink
        '
        Me.labelWebLink.BackColor = System.Drawing.Color.Transparent
        Me.labelWebLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelWebLink.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelWebLink.ForeColor = System.Drawing.Color.DimGray
        Me.labelWebLink.Location = New System.Drawing.Point(219, 389)
        Me.labelWebLink.Name = "labelWebLink"
        Me.labelWebLink.Size = New System.Drawing.Size(446, 13)
        Me.labelWebLink.TabIndex = 35
        Me.labelWebLink.Text = "开发商网址： http://www.ELDANO.com"
        Me.labelWebLink.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MMT01
        '
        Me.MMT01.BackColor = System.Drawing.Color.Transparent
        Me.MMT01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MMT01.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MMT01.Location = New System.Drawing.Point(47, 9)
        Me.MMT01.Name = "MMT01"
        Me.MMT01.Size = New System.Drawing.Size(154, 36)
        Me.MMT01.TabIndex = 39
        Me.MMT01.Text = "会计科目"
        Me.MMT01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MMT02
        '
        Me.MMT02.BackColor = System.Drawing.Color.Transparent
        Me.MMT02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MMT02.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MMT02.Location = New System.Drawing.Point(47, 47)
        Me.MMT02.Name = "MMT02"
        Me.MMT02.Size = New System.Drawing.Size(154, 36)
        Me.MMT02.TabIndex = 41
        Me.MMT02.Text = "货币单位"
        Me.MMT02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MMT03
        '
        Me.MMT03.BackColor = System.Drawing.Color.Transparent
        Me.MMT03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MMT03.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MMT03.Location = New System.Drawing.Point(47, 85)
        Me.MMT03.Name = "MMT03"
        Me.MMT03.Size = New System.Drawing.Size(154, 36)
        Me.MMT03.TabIndex = 43
        Me.MMT03.Text = "赊购供应商"
        Me.MMT03.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MMT04
        '
        Me.MMT04.BackColor = System.Drawing.Color.Transparent
        Me.MMT04.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MMT04.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MMT04.Location = New System.Drawing.Point(47, 123)
        Me.MMT04.Name = "MMT04"
        Me.MMT04.Size = New System.Drawing.Size(154, 36)
        Me.MMT04.TabIndex = 45
        Me.MMT04.Text = "赊销客户"
        Me.MMT04.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MMT05
        '
        Me.MMT05.BackColor = System.Drawing.Color.Transparent
        Me.MMT05.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MMT05.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MMT05.Location = New System.Drawing.Point(47, 161)
        Me.MMT05.Name = "MMT05"
        Me.MMT05.Size = New System.Drawing.Size(154, 36)
        Me.MMT05.TabIndex = 47
        Me.MMT05.Text = "期初数据"
        Me.MMT05.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MMT06
        '
        Me.MMT06.BackColor = System.Drawing.Color.Transparent
        Me.MMT06.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MMT06.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MMT06.Location = New System.Drawing.Point(47, 199)
        Me.MMT06.Name = "MMT06"
        Me.MMT06.Size = New System.Drawing.Size(154, 36)
        Me.MMT06.TabIndex = 49
        Me.MMT06.Text = "期末汇率"
        Me.MMT06.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MMT07
        '
        Me.MMT07.BackColor = System.Drawing.Color.Transparent
        Me.MMT07.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MMT07.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MMT07.Location = New System.Drawing.Point(47, 237)
        Me.MMT07.Name = "MMT07"
        Me.MMT07.Size = New System.Drawing.Size(154, 36)
        Me.MMT07.TabIndex = 51
        Me.MMT07.Text = "月份业务设置"
        Me.MMT07.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MMT08
        '
        Me.MMT08.BackColor = System.Drawing.Color.Transparent
        Me.MMT08.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MMT08.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MMT08.Location = New System.Drawing.Point(47, 275)
        Me.MMT08.Name = "MMT08"
        Me.MMT08.Size = New System.Drawing.Size(154, 36)
        Me.MMT08.TabIndex = 53
        Me.MMT08.Text = "税务数据"
        Me.MMT08.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MMI01
        '
        Me.MMI01.BackColor = System.Drawing.Color.Transparent
        Me.MMI01.Location = New System.Drawing.Point(0, 9)
        Me.MMI01.Name = "MMI01"
        Me.MMI01.Size = New System.Drawing.Size(47, 36)
        Me.MMI01.TabIndex = 55
        '
        'MMI02
        '
        Me.MMI02.BackColor = System.Drawing.Color.Transparent
        Me.MMI02.Location = New System.Drawing.Point(0, 47)
        Me.MMI02.Name = "MMI02"
        Me.MMI02.Size = New System.Drawing.Size(47, 36)
        Me.MMI02.TabIndex = 56
        '
        'MMI03
        '
        Me.MMI03.BackColor = System.Drawing.Color.Transparent
        Me.MMI03.Location = New System.Drawing.Point(0, 85)
        Me.MMI03.Name = "MMI03"
        Me.MMI03.Size = New System.Drawing.Size(47, 36)
        Me.MMI03.TabIndex = 57
        '
        'MMI04
        '
        Me.MMI04.BackColor = System.Drawing.Color.Transparent
        Me.MMI04.Location = New System.Drawing.Point(0, 123)
        Me.MMI04.Name = "MMI04"
        Me.MMI04.Size = New System.Drawing.Size(47, 36)
        Me.MMI04.TabIndex = 58
        '
        'MMI05
        '
        Me.MMI05.BackColor = System.Drawing.Color.Transparent
        Me.MMI05.Location = New System.Drawing.Point(0, 161)
        Me.MMI05.Name = "MMI05"
        Me.MMI05.Size = New System.Drawing.Size(47, 36)
        Me.MMI05.TabIndex = 59
        '
        'MMI06
        '
        Me.MMI06.BackColor = System.Drawing.Color.Transparent
        Me.MMI06.Location = New System.Drawing.Point(0, 199)
        Me.MMI06.Name = "MMI06"
        Me.MMI06.Size = New System.Drawing.Size(47, 36)
        Me.MMI06.TabIndex = 60
        '
        'MMI07
        '
        Me.MMI07.BackColor = System.Drawing.Color.Transparent
        Me.MMI07.Location = New System.Drawing.Point(0, 237)
        Me.MMI07.Name = "MMI07"
        Me.MMI07.Size = New System.Drawing.Size(47, 36)
        Me.MMI07.TabIndex = 61
        '
        'MMI08
        '
        Me.MMI08.BackColor = System.Drawing.Color.Transparent
        Me.MMI08.Location = New System.Drawing.Point(0, 275)
        Me.MMI08.Name = "MMI08"
        Me.MMI08.Size = New System.Drawing.Size(47, 36)
        Me.MMI08.TabIndex = 62
        '
        'MMBorder1
        '
        Me.MMBorder1.BackColor = System.Drawing.Color.White
        Me.MMBorder1.Location = New System.Drawing.Point(0, 337)
        Me.MMBorder1.Name = "MMBorder1"
        Me.MMBorder1.Size = New System.Drawing.Size(200, 1)
        Me.MMBorder1.TabIndex = 63
        Me.MMBorder1.Visible = False
        '
        'MMBorder2
        '
        Me.MMBorder2.BackColor = System.Drawing.Color.White
        Me.MMBorder2.Location = New System.Drawing.Point(0, 347)
        Me.MMBorder2.Name = "MMBorder2"
        Me.MMBorder2.Size = New System.Drawing.Size(200, 1)
        Me.MMBorder2.TabIndex = 64
        Me.MMBorder2.Visible = False
        '
        'MMBorder4
        '
        Me.MMBorder4.BackColor = System.Drawing.Color.White
        Me.MMBorder4.Location = New System.Drawing.Point(0, 368)
        Me.MMBorder4.Name = "MMBorder4"
        Me.MMBorder4.Size = New System.Drawing.Size(200, 1)
        Me.MMBorder4.TabIndex = 66
        Me.MMBorder4.Visible = False
        '
        'MMBorder3
        '
        Me.MMBorder3.BackColor = System.Drawing.Color.White
        Me.MMBorder3.Location = New System.Drawing.Point(0, 358)
        Me.MMBorder3.Name = "MMBorder3"
        Me.MMBorder3.Size = New System.Drawing.Size(200, 1)
        Me.MMBorder3.TabIndex = 65
        Me.MMBorder3.Visible = False
        '
        'labelSeperatorLine1
        '
        Me.labelSeperatorLine1.BackColor = System.Drawing.Color.White
        Me.labelSeperatorLine1.Location = New System.Drawing.Point(201, 0)
        Me.labelSeperatorLine1.Name = "labelSeperatorLine1"
        Me.labelSeperatorLine1.Size = New System.Drawing.Size(1, 402)
        Me.labelSeperatorLine1.TabIndex = 67
        '
        'labelSeperatorLine2
        '
        Me.labelSeperatorLine2.BackColor = System.Drawing.Color.Gray
        Me.labelSeperatorLine2.Location = New System.Drawing.Point(201, 0)
        Me.labelSeperatorLine2.Name = "labelSeperatorLine2"
        Me.labelSeperatorLine2.Size = New System.Drawing.Size(1, 402)
        Me.labelSeperatorLine2.TabIndex = 68
        '
        'pbSeperatorBar
        '
        Me.pbSeperatorBar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbSeperatorBar.Location = New System.Drawing.Point(0, 319)
        Me.pbSeperatorBar.Margin = New System.Windows.Forms.Padding(0)
        Me.pbSeperatorBar.Name = "pbSeperatorBar"
        Me.pbSeperatorBar.Size = New System.Drawing.Size(201, 3)
        Me.pbSeperatorBar.TabIndex = 69
        Me.pbSeperatorBar.TabStop = False
        '
        'FunctionGroup01
        '
        Me.FunctionGroup01.Controls.Add(Me.FunctionIcon0108)
        Me.FunctionGroup01.Controls.Add(Me.btnTestCode)
        Me.FunctionGroup01.Controls.Add(Me.labelReadReportData)
        Me.FunctionGroup01.Controls.Add(Me.Label1)
        Me.FunctionGroup01.Controls.Add(Me.FunctionIcon0106)
        Me.FunctionGroup01.Controls.Add(Me.FunctionText0106)
        Me.FunctionGroup01.Controls.Add(Me.FunctionIcon0105)
        Me.FunctionGroup01.Controls.Add(Me.FunctionText0105)
        Me.FunctionGroup01.Controls.Add(Me.FunctionIcon0104)
        Me.FunctionGroup01.Controls.Add(Me.FunctionText0104)
        Me.FunctionGroup01.Controls.Add(Me.FunctionIcon0103)
        Me.FunctionGroup01.Controls.Add(Me.FunctionText0103)
        Me.FunctionGroup01.Controls.Add(Me.FunctionIcon0102)
        Me.FunctionGroup01.Controls.Add(Me.FunctionText0102)
        Me.FunctionGroup01.Controls.Add(Me.FunctionIcon0101)
        Me.FunctionGroup01.Controls.Add(Me.FunctionText0101)
        Me.FunctionGroup01.Controls.Add(Me.FunctionIcon0107)
        Me.FunctionGroup01.Location = New System.Drawing.Point(720, 12)
        Me.FunctionGroup01.Name = "FunctionGroup01"
        Me.FunctionGroup01.Size = New System.Drawing.Size(22, 22)
        Me.FunctionGroup01.TabIndex = 70
        '
        'FunctionIcon0108
        '
        Me.FunctionIcon0108.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0108.Location = New System.Drawing.Point(162, 340)
        Me.FunctionIcon0108.Name = "FunctionIcon0108"
        Me.FunctionIcon0108.Size = New System.Drawing.Size(150, 23)
        Me.FunctionIcon0108.TabIndex = 78
        Me.FunctionIcon0108.TabStop = False
        Me.FunctionIcon0108.Text = "   资产负债表"
        Me.FunctionIcon0108.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0108.UseVisualStyleBackColor = True
        '
        'btnTestCode
        '
        Me.btnTestCode.BackColor = System.Drawing.Color.Red
        Me.btnTestCode.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnTestCode.Location = New System.Drawing.Point(335, 310)
        Me.btnTestCode.Name = "btnTestCode"
        Me.btnTestCode.Size = New System.Drawing.Size(99, 22)
        Me.btnTestCode.TabIndex = 77
        Me.btnTestCode.Text = "Test Code"
        Me.btnTestCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnTestCode.Visible = False
        '
        'labelReadReportData
        '
        Me.labelReadReportData.BackColor = System.Drawing.Color.Red
        Me.labelReadReportData.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.labelReadReportData.Location = New System.Drawing.Point(335, 340)
        Me.labelReadReportData.Name = "labelReadReportData"
        Me.labelReadReportData.Size = New System.Drawing.Size(99, 22)
        Me.labelReadReportData.TabIndex = 76
        Me.labelReadReportData.Text = "Read Report"
        Me.labelReadReportData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labelReadReportData.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 14)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "1"
        Me.Label1.Visible = False
        '
        'FunctionIcon0106
        '
        Me.FunctionIcon0106.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0106.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0106.Location = New System.Drawing.Point(364, 122)
        Me.FunctionIcon0106.Name = "FunctionIcon0106"
        Me.FunctionIcon0106.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0106.TabIndex = 18
        Me.FunctionIcon0106.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0106
        '
        Me.FunctionText0106.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0106.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0106.Location = New System.Drawing.Point(346, 176)
        Me.FunctionText0106.Name = "FunctionText0106"
        Me.FunctionText0106.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0106.TabIndex = 17
        Me.FunctionText0106.Text = "库存商品导入"
        Me.FunctionText0106.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0105
        '
        Me.FunctionIcon0105.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0105.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0105.Location = New System.Drawing.Point(195, 122)
        Me.FunctionIcon0105.Name = "FunctionIcon0105"
        Me.FunctionIcon0105.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0105.TabIndex = 16
        Me.FunctionIcon0105.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0105
        '
        Me.FunctionText0105.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0105.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0105.Location = New System.Drawing.Point(177, 176)
        Me.FunctionText0105.Name = "FunctionText0105"
        Me.FunctionText0105.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0105.TabIndex = 15
        Me.FunctionText0105.Text = "税号数据导入"
        Me.FunctionText0105.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0104
        '
        Me.FunctionIcon0104.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0104.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0104.Location = New System.Drawing.Point(26, 122)
        Me.FunctionIcon0104.Name = "FunctionIcon0104"
        Me.FunctionIcon0104.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0104.TabIndex = 14
        Me.FunctionIcon0104.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0104
        '
        Me.FunctionText0104.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0104.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0104.Location = New System.Drawing.Point(8, 176)
        Me.FunctionText0104.Name = "FunctionText0104"
        Me.FunctionText0104.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0104.TabIndex = 13
        Me.FunctionText0104.Text = "员工数据导入"
        Me.FunctionText0104.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0103
        '
        Me.FunctionIcon0103.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0103.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0103.Location = New System.Drawing.Point(364, 14)
        Me.FunctionIcon0103.Name = "FunctionIcon0103"
        Me.FunctionIcon0103.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0103.TabIndex = 12
        Me.FunctionIcon0103.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0103
        '
        Me.FunctionText0103.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0103.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0103.Location = New System.Drawing.Point(346, 68)
        Me.FunctionText0103.Name = "FunctionText0103"
        Me.FunctionText0103.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0103.TabIndex = 11
        Me.FunctionText0103.Text = "赊销客户导入"
        Me.FunctionText0103.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0102
        '
        Me.FunctionIcon0102.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0102.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0102.Location = New System.Drawing.Point(195, 14)
        Me.FunctionIcon0102.Name = "FunctionIcon0102"
        Me.FunctionIcon0102.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0102.TabIndex = 10
        Me.FunctionIcon0102.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0102
        '
        Me.FunctionText0102.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0102.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0102.Location = New System.Drawing.Point(177, 68)
        Me.FunctionText0102.Name = "FunctionText0102"
        Me.FunctionText0102.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0102.TabIndex = 9
        Me.FunctionText0102.Text = "赊购供应商导入"
        Me.FunctionText0102.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0101
        '
        Me.FunctionIcon0101.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0101.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0101.Location = New System.Drawing.Point(26, 14)
        Me.FunctionIcon0101.Name = "FunctionIcon0101"
        Me.FunctionIcon0101.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0101.TabIndex = 8
        Me.FunctionIcon0101.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0101
        '
        Me.FunctionText0101.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0101.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0101.Location = New System.Drawing.Point(8, 68)
        Me.FunctionText0101.Name = "FunctionText0101"
        Me.FunctionText0101.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0101.TabIndex = 7
        Me.FunctionText0101.Text = "科目资料导入"
        Me.FunctionText0101.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0107
        '
        Me.FunctionIcon0107.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0107.Location = New System.Drawing.Point(6, 340)
        Me.FunctionIcon0107.Name = "FunctionIcon0107"
        Me.FunctionIcon0107.Size = New System.Drawing.Size(150, 23)
        Me.FunctionIcon0107.TabIndex = 6
        Me.FunctionIcon0107.TabStop = False
        Me.FunctionIcon0107.Text = "   系统信息"
        Me.FunctionIcon0107.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0107.UseVisualStyleBackColor = True
        '
        'FunctionGroup04
        '
        Me.FunctionGroup04.Controls.Add(Me.Label4)
        Me.FunctionGroup04.Controls.Add(Me.FunctionIcon0404)
        Me.FunctionGroup04.Controls.Add(Me.FunctionText0404)
        Me.FunctionGroup04.Controls.Add(Me.FunctionIcon0403)
        Me.FunctionGroup04.Controls.Add(Me.FunctionText0403)
        Me.FunctionGroup04.Controls.Add(Me.FunctionIcon0402)
        Me.FunctionGroup04.Controls.Add(Me.FunctionText0402)
        Me.FunctionGroup04.Controls.Add(Me.FunctionIcon0401)
        Me.FunctionGroup04.Controls.Add(Me.FunctionText0401)
        Me.FunctionGroup04.Controls.Add(Me.FunctionIcon0405)
        Me.FunctionGroup04.Location = New System.Drawing.Point(221, 9)
        Me.FunctionGroup04.Name = "FunctionGroup04"
        Me.FunctionGroup04.Size = New System.Drawing.Size(462, 377)
        Me.FunctionGroup04.TabIndex = 71
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 14)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "4"
        Me.Label4.Visible = False
        '
        'FunctionIcon0404
        '
        Me.FunctionIcon0404.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0404.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0404.Location = New System.Drawing.Point(364, 122)
        Me.FunctionIcon0404.Name = "FunctionIcon0404"
        Me.FunctionIcon0404.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0404.TabIndex = 29
        Me.FunctionIcon0404.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0404
        '
        Me.FunctionText0404.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0404.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0404.Location = New System.Drawing.Point(346, 176)
        Me.FunctionText0404.Name = "FunctionText0404"
        Me.FunctionText0404.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0404.TabIndex = 28
        Me.FunctionText0404.Text = "供应商综合结账"
        Me.FunctionText0404.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0403
        '
        Me.FunctionIcon0403.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0403.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0403.Location = New System.Drawing.Point(364, 14)
        Me.FunctionIcon0403.Name = "FunctionIcon0403"
        Me.FunctionIcon0403.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0403.TabIndex = 25
        Me.FunctionIcon0403.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0403
        '
        Me.FunctionText0403.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0403.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0403.Location = New System.Drawing.Point(346, 68)
        Me.FunctionText0403.Name = "FunctionText0403"
        Me.FunctionText0403.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0403.TabIndex = 24
        Me.FunctionText0403.Text = "客户综合结账"
        Me.FunctionText0403.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0402
        '
        Me.FunctionIcon0402.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0402.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0402.Location = New System.Drawing.Point(195, 14)
        Me.FunctionIcon0402.Name = "FunctionIcon0402"
        Me.FunctionIcon0402.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0402.TabIndex = 23
        Me.FunctionIcon0402.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0402
        '
        Me.FunctionText0402.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0402.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0402.Location = New System.Drawing.Point(177, 68)
        Me.FunctionText0402.Name = "FunctionText0402"
        Me.FunctionText0402.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0402.TabIndex = 22
        Me.FunctionText0402.Text = "日常收款汇总表"
        Me.FunctionText0402.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0401
        '
        Me.FunctionIcon0401.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0401.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0401.Location = New System.Drawing.Point(26, 14)
        Me.FunctionIcon0401.Name = "FunctionIcon0401"
        Me.FunctionIcon0401.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0401.TabIndex = 21
        Me.FunctionIcon0401.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0401
        '
        Me.FunctionText0401.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0401.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0401.Location = New System.Drawing.Point(8, 68)
        Me.FunctionText0401.Name = "FunctionText0401"
        Me.FunctionText0401.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0401.TabIndex = 20
        Me.FunctionText0401.Text = "日常付款汇总表"
        Me.FunctionText0401.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0405
        '
        Me.FunctionIcon0405.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0405.Location = New System.Drawing.Point(6, 340)
        Me.FunctionIcon0405.Name = "FunctionIcon0405"
        Me.FunctionIcon0405.Size = New System.Drawing.Size(150, 23)
        Me.FunctionIcon0405.TabIndex = 4
        Me.FunctionIcon0405.TabStop = False
        Me.FunctionIcon0405.Text = "   EF 500系列软件"
        Me.FunctionIcon0405.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0405.UseVisualStyleBackColor = True
        '
        'FunctionGroup08
        '
        Me.FunctionGroup08.Controls.Add(Me.Label8)
        Me.FunctionGroup08.Controls.Add(Me.FunctionIcon0807)
        Me.FunctionGroup08.Controls.Add(Me.FunctionIcon0806)
        Me.FunctionGroup08.Controls.Add(Me.FunctionIcon0805)
        Me.FunctionGroup08.Controls.Add(Me.FunctionIcon0804)
        Me.FunctionGroup08.Controls.Add(Me.FunctionIcon0803)
        Me.FunctionGroup08.Controls.Add(Me.FunctionIcon0802)
        Me.FunctionGroup08.Controls.Add(Me.FunctionIcon0801)
        Me.FunctionGroup08.Controls.Add(Me.FunctionText0807)
        Me.FunctionGroup08.Controls.Add(Me.FunctionText0806)
        Me.FunctionGroup08.Controls.Add(Me.FunctionText0805)
        Me.FunctionGroup08.Controls.Add(Me.FunctionText0804)
        Me.FunctionGroup08.Controls.Add(Me.FunctionText0803)
        Me.FunctionGroup08.Controls.Add(Me.FunctionText0802)
        Me.FunctionGroup08.Controls.Add(Me.FunctionText0801)
        Me.FunctionGroup08.Location = New System.Drawing.Point(720, 238)
        Me.FunctionGroup08.Name = "FunctionGroup08"
        Me.FunctionGroup08.Size = New System.Drawing.Size(33, 23)
        Me.FunctionGroup08.TabIndex = 72
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 14)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "8"
        Me.Label8.Visible = False
        '
        'FunctionIcon0807
        '
        Me.FunctionIcon0807.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0807.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0807.Location = New System.Drawing.Point(195, 230)
        Me.FunctionIcon0807.Name = "FunctionIcon0807"
        Me.FunctionIcon0807.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0807.TabIndex = 40
        Me.FunctionIcon0807.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0806
        '
        Me.FunctionIcon0806.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0806.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0806.Location = New System.Drawing.Point(364, 122)
        Me.FunctionIcon0806.Name = "FunctionIcon0806"
        Me.FunctionIcon0806.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0806.TabIndex = 39
        Me.FunctionIcon0806.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0805
        '
        Me.FunctionIcon0805.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0805.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0805.Location = New System.Drawing.Point(195, 122)
        Me.FunctionIcon0805.Name = "FunctionIcon0805"
        Me.FunctionIcon0805.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0805.TabIndex = 38
        Me.FunctionIcon0805.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0804
        '
        Me.FunctionIcon0804.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0804.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0804.Location = New System.Drawing.Point(26, 122)
        Me.FunctionIcon0804.Name = "FunctionIcon0804"
        Me.FunctionIcon0804.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0804.TabIndex = 37
        Me.FunctionIcon0804.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0803
        '
        Me.FunctionIcon0803.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0803.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0803.Location = New System.Drawing.Point(364, 14)
        Me.FunctionIcon0803.Name = "FunctionIcon0803"
        Me.FunctionIcon0803.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0803.TabIndex = 36
        Me.FunctionIcon0803.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0802
        '
        Me.FunctionIcon0802.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0802.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0802.Location = New System.Drawing.Point(195, 14)
        Me.FunctionIcon0802.Name = "FunctionIcon0802"
        Me.FunctionIcon0802.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0802.TabIndex = 35
        Me.FunctionIcon0802.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0801
        '
        Me.FunctionIcon0801.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0801.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0801.Location = New System.Drawing.Point(26, 14)
        Me.FunctionIcon0801.Name = "FunctionIcon0801"
        Me.FunctionIcon0801.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0801.TabIndex = 34
        Me.FunctionIcon0801.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0807
        '
        Me.FunctionText0807.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0807.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0807.Location = New System.Drawing.Point(177, 284)
        Me.FunctionText0807.Name = "FunctionText0807"
        Me.FunctionText0807.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0807.TabIndex = 33
        Me.FunctionText0807.Text = "盘点工具"
        Me.FunctionText0807.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0806
        '
        Me.FunctionText0806.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0806.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0806.Location = New System.Drawing.Point(346, 176)
        Me.FunctionText0806.Name = "FunctionText0806"
        Me.FunctionText0806.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0806.TabIndex = 32
        Me.FunctionText0806.Text = "库存商品损溢单"
        Me.FunctionText0806.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0805
        '
        Me.FunctionText0805.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0805.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0805.Location = New System.Drawing.Point(177, 176)
        Me.FunctionText0805.Name = "FunctionText0805"
        Me.FunctionText0805.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0805.TabIndex = 31
        Me.FunctionText0805.Text = "采育消售流水单"
        Me.FunctionText0805.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0804
        '
        Me.FunctionText0804.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0804.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0804.Location = New System.Drawing.Point(8, 176)
        Me.FunctionText0804.Name = "FunctionText0804"
        Me.FunctionText0804.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0804.TabIndex = 30
        Me.FunctionText0804.Text = "材料采购和消售单"
        Me.FunctionText0804.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0803
        '
        Me.FunctionText0803.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0803.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0803.Location = New System.Drawing.Point(346, 68)
        Me.FunctionText0803.Name = "FunctionText0803"
        Me.FunctionText0803.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0803.TabIndex = 29
        Me.FunctionText0803.Text = "库存商品期末调整"
        Me.FunctionText0803.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0802
        '
        Me.FunctionText0802.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0802.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0802.Location = New System.Drawing.Point(177, 68)
        Me.FunctionText0802.Name = "FunctionText0802"
        Me.FunctionText0802.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0802.TabIndex = 28
        Me.FunctionText0802.Text = "调入库存商品"
        Me.FunctionText0802.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0801
        '
        Me.FunctionText0801.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0801.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0801.Location = New System.Drawing.Point(8, 68)
        Me.FunctionText0801.Name = "FunctionText0801"
        Me.FunctionText0801.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0801.TabIndex = 27
        Me.FunctionText0801.Text = "库存商品"
        Me.FunctionText0801.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionGroup06
        '
        Me.FunctionGroup06.Controls.Add(Me.Label6)
        Me.FunctionGroup06.Controls.Add(Me.FunctionIcon0606)
        Me.FunctionGroup06.Controls.Add(Me.FunctionText0606)
        Me.FunctionGroup06.Controls.Add(Me.FunctionIcon0605)
        Me.FunctionGroup06.Controls.Add(Me.FunctionText0605)
        Me.FunctionGroup06.Controls.Add(Me.FunctionIcon0604)
        Me.FunctionGroup06.Controls.Add(Me.FunctionText0604)
        Me.FunctionGroup06.Controls.Add(Me.FunctionIcon0603)
        Me.FunctionGroup06.Controls.Add(Me.FunctionText0603)
        Me.FunctionGroup06.Controls.Add(Me.FunctionIcon0602)
        Me.FunctionGroup06.Controls.Add(Me.FunctionText0602)
        Me.FunctionGroup06.Controls.Add(Me.FunctionIcon0601)
        Me.FunctionGroup06.Controls.Add(Me.FunctionText0601)
        Me.FunctionGroup06.Controls.Add(Me.FunctionIcon0608)
        Me.FunctionGroup06.Controls.Add(Me.FunctionIcon0607)
        Me.FunctionGroup06.Location = New System.Drawing.Point(719, 163)
        Me.FunctionGroup06.Name = "FunctionGroup06"
        Me.FunctionGroup06.Size = New System.Drawing.Size(22, 23)
        Me.FunctionGroup06.TabIndex = 73
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 14)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "6"
        Me.Label6.Visible = False
        '
        'FunctionIcon0606
        '
        Me.FunctionIcon0606.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0606.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0606.Location = New System.Drawing.Point(364, 122)
        Me.FunctionIcon0606.Name = "FunctionIcon0606"
        Me.FunctionIcon0606.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0606.TabIndex = 31
        Me.FunctionIcon0606.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0606
        '
        Me.FunctionText0606.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0606.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0606.Location = New System.Drawing.Point(346, 176)
        Me.FunctionText0606.Name = "FunctionText0606"
        Me.FunctionText0606.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0606.TabIndex = 30
        Me.FunctionText0606.Text = "期末应付账款调整"
        Me.FunctionText0606.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0605
        '
        Me.FunctionIcon0605.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0605.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0605.Location = New System.Drawing.Point(195, 122)
        Me.FunctionIcon0605.Name = "FunctionIcon0605"
        Me.FunctionIcon0605.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0605.TabIndex = 29
        Me.FunctionIcon0605.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0605
        '
        Me.FunctionText0605.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0605.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0605.Location = New System.Drawing.Point(177, 176)
        Me.FunctionText0605.Name = "FunctionText0605"
        Me.FunctionText0605.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0605.TabIndex = 28
        Me.FunctionText0605.Text = "期末应收账款调整"
        Me.FunctionText0605.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0604
        '
        Me.FunctionIcon0604.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0604.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0604.Location = New System.Drawing.Point(26, 122)
        Me.FunctionIcon0604.Name = "FunctionIcon0604"
        Me.FunctionIcon0604.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0604.TabIndex = 27
        Me.FunctionIcon0604.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0604
        '
        Me.FunctionText0604.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0604.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0604.Location = New System.Drawing.Point(8, 176)
        Me.FunctionText0604.Name = "FunctionText0604"
        Me.FunctionText0604.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0604.TabIndex = 26
        Me.FunctionText0604.Text = "员工综合结帐"
        Me.FunctionText0604.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0603
        '
        Me.FunctionIcon0603.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0603.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0603.Location = New System.Drawing.Point(364, 14)
        Me.FunctionIcon0603.Name = "FunctionIcon0603"
        Me.FunctionIcon0603.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0603.TabIndex = 25
        Me.FunctionIcon0603.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0603
        '
        Me.FunctionText0603.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0603.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0603.Location = New System.Drawing.Point(346, 68)
        Me.FunctionText0603.Name = "FunctionText0603"
        Me.FunctionText0603.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0603.TabIndex = 24
        Me.FunctionText0603.Text = "期末结帐"
        Me.FunctionText0603.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0602
        '
        Me.FunctionIcon0602.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0602.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0602.Location = New System.Drawing.Point(195, 14)
        Me.FunctionIcon0602.Name = "FunctionIcon0602"
        Me.FunctionIcon0602.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0602.TabIndex = 23
        Me.FunctionIcon0602.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0602
        '
        Me.FunctionText0602.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0602.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0602.Location = New System.Drawing.Point(177, 68)
        Me.FunctionText0602.Name = "FunctionText0602"
        Me.FunctionText0602.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0602.TabIndex = 22
        Me.FunctionText0602.Text = "期初结帐"
        Me.FunctionText0602.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0601
        '
        Me.FunctionIcon0601.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0601.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0601.Location = New System.Drawing.Point(26, 14)
        Me.FunctionIcon0601.Name = "FunctionIcon0601"
        Me.FunctionIcon0601.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0601.TabIndex = 21
        Me.FunctionIcon0601.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0601
        '
        Me.FunctionText0601.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0601.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0601.Location = New System.Drawing.Point(8, 68)
        Me.FunctionText0601.Name = "FunctionText0601"
        Me.FunctionText0601.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0601.TabIndex = 20
        Me.FunctionText0601.Text = "每月结账数据初始化"
        Me.FunctionText0601.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0608
        '
        Me.FunctionIcon0608.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0608.Location = New System.Drawing.Point(162, 340)
        Me.FunctionIcon0608.Name = "FunctionIcon0608"
        Me.FunctionIcon0608.Size = New System.Drawing.Size(150, 23)
        Me.FunctionIcon0608.TabIndex = 7
        Me.FunctionIcon0608.TabStop = False
        Me.FunctionIcon0608.Text = "   使用说明"
        Me.FunctionIcon0608.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0608.UseVisualStyleBackColor = True
        '
        'FunctionIcon0607
        '
        Me.FunctionIcon0607.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0607.Location = New System.Drawing.Point(6, 340)
        Me.FunctionIcon0607.Name = "FunctionIcon0607"
        Me.FunctionIcon0607.Size = New System.Drawing.Size(150, 23)
        Me.FunctionIcon0607.TabIndex = 3
        Me.FunctionIcon0607.TabStop = False
        Me.FunctionIcon0607.Text = "   年终结帐"
        Me.FunctionIcon0607.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0607.UseVisualStyleBackColor = True
        '
        'FunctionGroup03
        '
        Me.FunctionGroup03.Controls.Add(Me.FunctionIcon0306)
        Me.FunctionGroup03.Controls.Add(Me.FunctionIcon0305)
        Me.FunctionGroup03.Controls.Add(Me.FunctionIcon0304)
        Me.FunctionGroup03.Controls.Add(Me.FunctionIcon0303)
        Me.FunctionGroup03.Controls.Add(Me.FunctionIcon0302)
        Me.FunctionGroup03.Controls.Add(Me.FunctionIcon0301)
        Me.FunctionGroup03.Controls.Add(Me.FunctionText0306)
        Me.FunctionGroup03.Controls.Add(Me.FunctionText0305)
        Me.FunctionGroup03.Controls.Add(Me.FunctionText0304)
        Me.FunctionGroup03.Controls.Add(Me.FunctionText0303)
        Me.FunctionGroup03.Controls.Add(Me.Label3)
        Me.FunctionGroup03.Controls.Add(Me.FunctionText0302)
        Me.FunctionGroup03.Controls.Add(Me.FunctionText0301)
        Me.FunctionGroup03.Controls.Add(Me.FunctionIcon0308)
        Me.FunctionGroup03.Controls.Add(Me.FunctionIcon0307)
        Me.FunctionGroup03.Location = New System.Drawing.Point(718, 71)
        Me.FunctionGroup03.Name = "FunctionGroup03"
        Me.FunctionGroup03.Size = New System.Drawing.Size(22, 19)
        Me.FunctionGroup03.TabIndex = 74
        '
        'FunctionIcon0306
        '
        Me.FunctionIcon0306.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0306.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0306.Location = New System.Drawing.Point(364, 122)
        Me.FunctionIcon0306.Name = "FunctionIcon0306"
        Me.FunctionIcon0306.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0306.TabIndex = 30
        Me.FunctionIcon0306.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0305
        '
        Me.FunctionIcon0305.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0305.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0305.Location = New System.Drawing.Point(195, 122)
        Me.FunctionIcon0305.Name = "FunctionIcon0305"
        Me.FunctionIcon0305.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0305.TabIndex = 29
        Me.FunctionIcon0305.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0304
        '
        Me.FunctionIcon0304.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0304.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0304.Location = New System.Drawing.Point(26, 122)
        Me.FunctionIcon0304.Name = "FunctionIcon0304"
        Me.FunctionIcon0304.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0304.TabIndex = 28
        Me.FunctionIcon0304.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0303
        '
        Me.FunctionIcon0303.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0303.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0303.Location = New System.Drawing.Point(364, 14)
        Me.FunctionIcon0303.Name = "FunctionIcon0303"
        Me.FunctionIcon0303.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0303.TabIndex = 27
        Me.FunctionIcon0303.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0302
        '
        Me.FunctionIcon0302.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0302.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0302.Location = New System.Drawing.Point(195, 14)
        Me.FunctionIcon0302.Name = "FunctionIcon0302"
        Me.FunctionIcon0302.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0302.TabIndex = 26
        Me.FunctionIcon0302.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0301
        '
        Me.FunctionIcon0301.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0301.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0301.Location = New System.Drawing.Point(26, 14)
        Me.FunctionIcon0301.Name = "FunctionIcon0301"
        Me.FunctionIcon0301.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0301.TabIndex = 25
        Me.FunctionIcon0301.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0306
        '
        Me.FunctionText0306.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0306.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0306.Location = New System.Drawing.Point(346, 176)
        Me.FunctionText0306.Name = "FunctionText0306"
        Me.FunctionText0306.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0306.TabIndex = 24
        Me.FunctionText0306.Text = "员工日常费用单"
        Me.FunctionText0306.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0305
        '
        Me.FunctionText0305.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0305.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0305.Location = New System.Drawing.Point(177, 176)
        Me.FunctionText0305.Name = "FunctionText0305"
        Me.FunctionText0305.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0305.TabIndex = 23
        Me.FunctionText0305.Text = "员工日常费用流水帐"
        Me.FunctionText0305.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0304
        '
        Me.FunctionText0304.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0304.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0304.Location = New System.Drawing.Point(8, 176)
        Me.FunctionText0304.Name = "FunctionText0304"
        Me.FunctionText0304.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0304.TabIndex = 22
        Me.FunctionText0304.Text = "员工报销和借款单"
        Me.FunctionText0304.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0303
        '
        Me.FunctionText0303.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0303.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0303.Location = New System.Drawing.Point(346, 68)
        Me.FunctionText0303.Name = "FunctionText0303"
        Me.FunctionText0303.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0303.TabIndex = 21
        Me.FunctionText0303.Text = "月转收入成本"
        Me.FunctionText0303.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 14)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "3"
        Me.Label3.Visible = False
        '
        'FunctionText0302
        '
        Me.FunctionText0302.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0302.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0302.Location = New System.Drawing.Point(177, 68)
        Me.FunctionText0302.Name = "FunctionText0302"
        Me.FunctionText0302.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0302.TabIndex = 6
        Me.FunctionText0302.Text = "日常付款单"
        Me.FunctionText0302.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0301
        '
        Me.FunctionText0301.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0301.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0301.Location = New System.Drawing.Point(8, 68)
        Me.FunctionText0301.Name = "FunctionText0301"
        Me.FunctionText0301.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0301.TabIndex = 5
        Me.FunctionText0301.Text = "日常收款单"
        Me.FunctionText0301.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0308
        '
        Me.FunctionIcon0308.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0308.Location = New System.Drawing.Point(162, 340)
        Me.FunctionIcon0308.Name = "FunctionIcon0308"
        Me.FunctionIcon0308.Size = New System.Drawing.Size(150, 23)
        Me.FunctionIcon0308.TabIndex = 2
        Me.FunctionIcon0308.TabStop = False
        Me.FunctionIcon0308.Text = "   现金管理"
        Me.FunctionIcon0308.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0308.UseVisualStyleBackColor = True
        '
        'FunctionIcon0307
        '
        Me.FunctionIcon0307.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0307.Location = New System.Drawing.Point(6, 340)
        Me.FunctionIcon0307.Name = "FunctionIcon0307"
        Me.FunctionIcon0307.Size = New System.Drawing.Size(150, 23)
        Me.FunctionIcon0307.TabIndex = 0
        Me.FunctionIcon0307.TabStop = False
        Me.FunctionIcon0307.Text = "   日常业务处理"
        Me.FunctionIcon0307.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FunctionIcon0307.UseVisualStyleBackColor = True
        '
        'FunctionGroup07
        '
        Me.FunctionGroup07.Controls.Add(Me.Label7)
        Me.FunctionGroup07.Controls.Add(Me.FunctionIcon0705)
        Me.FunctionGroup07.Controls.Add(Me.FunctionText0705)
        Me.FunctionGroup07.Controls.Add(Me.FunctionIcon0704)
        Me.FunctionGroup07.Controls.Add(Me.FunctionText0704)
        Me.FunctionGroup07.Controls.Add(Me.FunctionIcon0701)
        Me.FunctionGroup07.Controls.Add(Me.FunctionText0701)
        Me.FunctionGroup07.Controls.Add(Me.FunctionIcon0703)
        Me.FunctionGroup07.Controls.Add(Me.FunctionText0703)
        Me.FunctionGroup07.Controls.Add(Me.FunctionIcon0702)
        Me.FunctionGroup07.Controls.Add(Me.FunctionText0702)
        Me.FunctionGroup07.Location = New System.Drawing.Point(722, 202)
        Me.FunctionGroup07.Name = "FunctionGroup07"
        Me.FunctionGroup07.Size = New System.Drawing.Size(20, 25)
        Me.FunctionGroup07.TabIndex = 76
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 14)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "7"
        Me.Label7.Visible = False
        '
        'FunctionIcon0705
        '
        Me.FunctionIcon0705.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0705.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0705.Location = New System.Drawing.Point(364, 122)
        Me.FunctionIcon0705.Name = "FunctionIcon0705"
        Me.FunctionIcon0705.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0705.TabIndex = 29
        Me.FunctionIcon0705.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0705
        '
        Me.FunctionText0705.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0705.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0705.Location = New System.Drawing.Point(346, 176)
        Me.FunctionText0705.Name = "FunctionText0705"
        Me.FunctionText0705.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0705.TabIndex = 28
        Me.FunctionText0705.Text = "库存商品流水单"
        Me.FunctionText0705.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0704
        '
        Me.FunctionIcon0704.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0704.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0704.Location = New System.Drawing.Point(364, 14)
        Me.FunctionIcon0704.Name = "FunctionIcon0704"
        Me.FunctionIcon0704.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0704.TabIndex = 27
        Me.FunctionIcon0704.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0704
        '
        Me.FunctionText0704.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0704.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0704.Location = New System.Drawing.Point(346, 68)
        Me.FunctionText0704.Name = "FunctionText0704"
        Me.FunctionText0704.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0704.TabIndex = 26
        Me.FunctionText0704.Text = "材料采购流水单"
        Me.FunctionText0704.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0701
        '
        Me.FunctionIcon0701.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0701.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0701.Location = New System.Drawing.Point(26, 117)
        Me.FunctionIcon0701.Name = "FunctionIcon0701"
        Me.FunctionIcon0701.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0701.TabIndex = 25
        Me.FunctionIcon0701.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0701
        '
        Me.FunctionText0701.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0701.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0701.Location = New System.Drawing.Point(8, 176)
        Me.FunctionText0701.Name = "FunctionText0701"
        Me.FunctionText0701.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0701.TabIndex = 24
        Me.FunctionText0701.Text = "员工月份消补单"
        Me.FunctionText0701.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0703
        '
        Me.FunctionIcon0703.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0703.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0703.Location = New System.Drawing.Point(195, 14)
        Me.FunctionIcon0703.Name = "FunctionIcon0703"
        Me.FunctionIcon0703.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0703.TabIndex = 23
        Me.FunctionIcon0703.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0703
        '
        Me.FunctionText0703.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0703.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0703.Location = New System.Drawing.Point(177, 68)
        Me.FunctionText0703.Name = "FunctionText0703"
        Me.FunctionText0703.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0703.TabIndex = 22
        Me.FunctionText0703.Text = "赊销消售流水单"
        Me.FunctionText0703.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0702
        '
        Me.FunctionIcon0702.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0702.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0702.Location = New System.Drawing.Point(26, 14)
        Me.FunctionIcon0702.Name = "FunctionIcon0702"
        Me.FunctionIcon0702.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0702.TabIndex = 21
        Me.FunctionIcon0702.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0702
        '
        Me.FunctionText0702.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0702.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0702.Location = New System.Drawing.Point(8, 68)
        Me.FunctionText0702.Name = "FunctionText0702"
        Me.FunctionText0702.Size = New System.Drawing.Size(88, 30)
        Me.FunctionText0702.TabIndex = 20
        Me.FunctionText0702.Text = "赊购采购流水单"
        Me.FunctionText0702.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionGroup02
        '
        Me.FunctionGroup02.Controls.Add(Me.FunctionIcon0208)
        Me.FunctionGroup02.Controls.Add(Me.FunctionText0208)
        Me.FunctionGroup02.Controls.Add(Me.Label2)
        Me.FunctionGroup02.Controls.Add(Me.FunctionIcon0207)
        Me.FunctionGroup02.Controls.Add(Me.FunctionIcon0206)
        Me.FunctionGroup02.Controls.Add(Me.FunctionIcon0205)
        Me.FunctionGroup02.Controls.Add(Me.FunctionIcon0204)
        Me.FunctionGroup02.Controls.Add(Me.FunctionIcon0203)
        Me.FunctionGroup02.Controls.Add(Me.FunctionIcon0202)
        Me.FunctionGroup02.Controls.Add(Me.FunctionIcon0201)
        Me.FunctionGroup02.Controls.Add(Me.FunctionText0207)
        Me.FunctionGroup02.Controls.Add(Me.FunctionText0206)
        Me.FunctionGroup02.Controls.Add(Me.FunctionText0205)
        Me.FunctionGroup02.Controls.Add(Me.FunctionText0204)
        Me.FunctionGroup02.Controls.Add(Me.FunctionText0203)
        Me.FunctionGroup02.Controls.Add(Me.FunctionText0202)
        Me.FunctionGroup02.Controls.Add(Me.FunctionText0201)
        Me.FunctionGroup02.Location = New System.Drawing.Point(720, 40)
        Me.FunctionGroup02.Name = "FunctionGroup02"
        Me.FunctionGroup02.Size = New System.Drawing.Size(27, 25)
        Me.FunctionGroup02.TabIndex = 77
        '
        'FunctionIcon0208
        '
        Me.FunctionIcon0208.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0208.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0208.Location = New System.Drawing.Point(364, 122)
        Me.FunctionIcon0208.Name = "FunctionIcon0208"
        Me.FunctionIcon0208.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0208.TabIndex = 28
        Me.FunctionIcon0208.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0208
        '
        Me.FunctionText0208.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0208.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0208.Location = New System.Drawing.Point(346, 176)
        Me.FunctionText0208.Name = "FunctionText0208"
        Me.FunctionText0208.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0208.TabIndex = 27
        Me.FunctionText0208.Text = "固定资产折旧单"
        Me.FunctionText0208.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 14)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "2"
        Me.Label2.Visible = False
        '
        'FunctionIcon0207
        '
        Me.FunctionIcon0207.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0207.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0207.Location = New System.Drawing.Point(195, 230)
        Me.FunctionIcon0207.Name = "FunctionIcon0207"
        Me.FunctionIcon0207.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0207.TabIndex = 25
        Me.FunctionIcon0207.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0206
        '
        Me.FunctionIcon0206.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0206.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0206.Location = New System.Drawing.Point(26, 230)
        Me.FunctionIcon0206.Name = "FunctionIcon0206"
        Me.FunctionIcon0206.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0206.TabIndex = 24
        Me.FunctionIcon0206.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0205
        '
        Me.FunctionIcon0205.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0205.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0205.Location = New System.Drawing.Point(195, 122)
        Me.FunctionIcon0205.Name = "FunctionIcon0205"
        Me.FunctionIcon0205.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0205.TabIndex = 23
        Me.FunctionIcon0205.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0204
        '
        Me.FunctionIcon0204.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0204.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0204.Location = New System.Drawing.Point(26, 122)
        Me.FunctionIcon0204.Name = "FunctionIcon0204"
        Me.FunctionIcon0204.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0204.TabIndex = 22
        Me.FunctionIcon0204.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0203
        '
        Me.FunctionIcon0203.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0203.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0203.Location = New System.Drawing.Point(364, 14)
        Me.FunctionIcon0203.Name = "FunctionIcon0203"
        Me.FunctionIcon0203.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0203.TabIndex = 21
        Me.FunctionIcon0203.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0202
        '
        Me.FunctionIcon0202.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0202.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0202.Location = New System.Drawing.Point(195, 14)
        Me.FunctionIcon0202.Name = "FunctionIcon0202"
        Me.FunctionIcon0202.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0202.TabIndex = 20
        Me.FunctionIcon0202.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionIcon0201
        '
        Me.FunctionIcon0201.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionIcon0201.Font = New System.Drawing.Font("Wingdings", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionIcon0201.Location = New System.Drawing.Point(26, 14)
        Me.FunctionIcon0201.Name = "FunctionIcon0201"
        Me.FunctionIcon0201.Size = New System.Drawing.Size(50, 50)
        Me.FunctionIcon0201.TabIndex = 19
        Me.FunctionIcon0201.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0207
        '
        Me.FunctionText0207.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0207.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0207.Location = New System.Drawing.Point(177, 284)
        Me.FunctionText0207.Name = "FunctionText0207"
        Me.FunctionText0207.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0207.TabIndex = 6
        Me.FunctionText0207.Text = "固定资产盘点单"
        Me.FunctionText0207.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0206
        '
        Me.FunctionText0206.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0206.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0206.Location = New System.Drawing.Point(8, 284)
        Me.FunctionText0206.Name = "FunctionText0206"
        Me.FunctionText0206.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0206.TabIndex = 5
        Me.FunctionText0206.Text = "固定资产消售数据导入"
        Me.FunctionText0206.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0205
        '
        Me.FunctionText0205.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0205.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0205.Location = New System.Drawing.Point(177, 176)
        Me.FunctionText0205.Name = "FunctionText0205"
        Me.FunctionText0205.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0205.TabIndex = 4
        Me.FunctionText0205.Text = "固定资产消售流水单"
        Me.FunctionText0205.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0204
        '
        Me.FunctionText0204.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0204.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0204.Location = New System.Drawing.Point(8, 176)
        Me.FunctionText0204.Name = "FunctionText0204"
        Me.FunctionText0204.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0204.TabIndex = 3
        Me.FunctionText0204.Text = "固定资产初始化数据导入"
        Me.FunctionText0204.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0203
        '
        Me.FunctionText0203.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0203.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0203.Location = New System.Drawing.Point(346, 68)
        Me.FunctionText0203.Name = "FunctionText0203"
        Me.FunctionText0203.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0203.TabIndex = 2
        Me.FunctionText0203.Text = "月转固定资产折旧"
        Me.FunctionText0203.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0202
        '
        Me.FunctionText0202.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0202.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0202.Location = New System.Drawing.Point(177, 68)
        Me.FunctionText0202.Name = "FunctionText0202"
        Me.FunctionText0202.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0202.TabIndex = 1
        Me.FunctionText0202.Text = "月转固定资产购入"
        Me.FunctionText0202.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FunctionText0201
        '
        Me.FunctionText0201.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FunctionText0201.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FunctionText0201.Location = New System.Drawing.Point(8, 68)
        Me.FunctionText0201.Name = "FunctionText0201"
        Me.FunctionText0201.Size = New System.Drawing.Size(88, 44)
        Me.FunctionText0201.TabIndex = 0
        Me.FunctionText0201.Text = "前期结帐固定资产期初"
        Me.FunctionText0201.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnHelpFile
        '
        Me.btnHelpFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHelpFile.Location = New System.Drawing.Point(12, 327)
        Me.btnHelpFile.Name = "btnHelpFile"
        Me.btnHelpFile.Size = New System.Drawing.Size(33, 22)
        Me.btnHelpFile.TabIndex = 0
        Me.btnHelpFile.UseVisualStyleBackColor = True
        '
        'btnFAQ
        '
        Me.btnFAQ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFAQ.Location = New System.Drawing.Point(12, 352)
        Me.btnFAQ.Name = "btnFAQ"
        Me.btnFAQ.Size = New System.Drawing.Size(33, 22)
        Me.btnFAQ.TabIndex = 1
        Me.btnFAQ.UseVisualStyleBackColor = True
        '
        'btnContactUs
        '
        Me.btnContactUs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnContactUs.Location = New System.Drawing.Point(12, 377)
        Me.btnContactUs.Name = "btnContactUs"
        Me.btnContactUs.Size = New System.Drawing.Size(33, 22)
        Me.btnContactUs.TabIndex = 2
        Me.btnContactUs.UseVisualStyleBackColor = True
        '
        'labelHelpFile
        '
        Me.labelHelpFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelHelpFile.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelHelpFile.Location = New System.Drawing.Point(51, 333)
        Me.labelHelpFile.Name = "labelHelpFile"
        Me.labelHelpFile.Size = New System.Drawing.Size(138, 13)
        Me.labelHelpFile.TabIndex = 82
        Me.labelHelpFile.Text = "使用手册"
        '
        'labelFAQ
        '
        Me.labelFAQ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelFAQ.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFAQ.Location = New System.Drawing.Point(51, 358)
        Me.labelFAQ.Name = "labelFAQ"
        Me.labelFAQ.Size = New System.Drawing.Size(138, 13)
        Me.labelFAQ.TabIndex = 83
        Me.labelFAQ.Text = "FAQ 使用疑难"
        '
        'labelContactUs
        '
        Me.labelContactUs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelContactUs.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelContactUs.Location = New System.Drawing.Point(51, 383)
        Me.labelContactUs.Name = "labelContactUs"
        Me.labelContactUs.Size = New System.Drawing.Size(138, 13)
        Me.labelContactUs.TabIndex = 84
        Me.labelContactUs.Text = "联系我们"
        '
        'frmSMNavigation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(660, 403)
        Me.ControlBox = False
        Me.Controls.Add(Me.labelContactUs)
        Me.Controls.Add(Me.labelFAQ)
        Me.Controls.Add(Me.labelHelpFile)
        Me.Controls.Add(Me.btnContactUs)
        Me.Controls.Add(Me.btnFAQ)
        Me.Controls.Add(Me.btnHelpFile)
        Me.Controls.Add(Me.FunctionGroup02)
        Me.Controls.Add(Me.FunctionGroup07)
        Me.Controls.Add(Me.FunctionGroup06)
        Me.Controls.Add(Me.FunctionGroup03)
        Me.Controls.Add(Me.FunctionGroup08)
        Me.Controls.Add(Me.FunctionGroup04)
        Me.Controls.Add(Me.FunctionGroup01)
        Me.Controls.Add(Me.pbSeperatorBar)
        Me.Controls.Add(Me.labelSeperatorLine2)
        Me.Controls.Add(Me.labelSeperatorLine1)
        Me.Controls.Add(Me.MMBorder4)
        Me.Controls.Add(Me.MMBorder3)
        Me.Controls.Add(Me.MMBorder2)
        Me.Controls.Add(Me.MMBorder1)
        Me.Controls.Add(Me.MMI08)
        Me.Controls.Add(Me.MMI07)
        Me.Controls.Add(Me.MMI06)
        Me.Controls.Add(Me.MMI05)
        Me.Controls.Add(Me.MMI04)
        Me.Controls.Add(Me.MMI03)
        Me.Controls.Add(Me.MMI02)
        Me.Controls.Add(Me.MMI01)
        Me.Controls.Add(Me.MMT08)
        Me.Controls.Add(Me.MMT07)
        Me.Controls.Add(Me.MMT06)
        Me.Controls.Add(Me.MMT05)
        Me.Controls.Add(Me.MMT04)
        Me.Controls.Add(Me.MMT03)
        Me.Controls.Add(Me.MMT02)
        Me.Controls.Add(Me.MMT01)
        Me.Controls.Add(Me.rctMenuBG2)
        Me.Controls.Add(Me.rctMenuBG1)
        Me.Controls.Add(Me.FunctionGroup05)
        Me.Controls.Add(Me.labelWebLink)
        Me.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMNavigation"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "常用业务处理"
        Me.FunctionGroup05.ResumeLayout(False)
        Me.FunctionGroup05.PerformLayout()
        CType(Me.pbSeperatorBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FunctionGroup01.ResumeLayout(False)
        Me.FunctionGroup01.PerformLayout()
        Me.FunctionGroup04.ResumeLayout(False)
        Me.FunctionGroup04.PerformLayout()
        Me.FunctionGroup08.ResumeLayout(False)
        Me.FunctionGroup08.PerformLayout()
        Me.FunctionGroup06.ResumeLayout(False)
        Me.FunctionGroup06.PerformLayout()
        Me.FunctionGroup03.ResumeLayout(False)
        Me.FunctionGroup03.PerformLayout()
        Me.FunctionGroup07.ResumeLayout(False)
        Me.FunctionGroup07.PerformLayout()
        Me.FunctionGroup02.ResumeLayout(False)
        Me.FunctionGroup02.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
