<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLSetup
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
        Me.labelTitle = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.labelRemark = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageStep1 = New System.Windows.Forms.TabPage
        Me.Check1 = New System.Windows.Forms.CheckBox
        Me.labelNotFinished1 = New System.Windows.Forms.Label
        Me.labelFinished1 = New System.Windows.Forms.Label
        Me.labelDesc1 = New System.Windows.Forms.Label
        Me.btn1 = New System.Windows.Forms.Button
        Me.pageStep2 = New System.Windows.Forms.TabPage
        Me.Check3 = New System.Windows.Forms.CheckBox
        Me.labelNotFinished3 = New System.Windows.Forms.Label
        Me.labelFinished3 = New System.Windows.Forms.Label
        Me.labelDesc3 = New System.Windows.Forms.Label
        Me.btn3 = New System.Windows.Forms.Button
        Me.Check2 = New System.Windows.Forms.CheckBox
        Me.labelNotFinished2 = New System.Windows.Forms.Label
        Me.labelFinished2 = New System.Windows.Forms.Label
        Me.labelDesc2 = New System.Windows.Forms.Label
        Me.btn2 = New System.Windows.Forms.Button
        Me.pageStep3 = New System.Windows.Forms.TabPage
        Me.Check6 = New System.Windows.Forms.CheckBox
        Me.labelNotFinished6 = New System.Windows.Forms.Label
        Me.labelFinished6 = New System.Windows.Forms.Label
        Me.labelDesc6 = New System.Windows.Forms.Label
        Me.btn6 = New System.Windows.Forms.Button
        Me.Check4 = New System.Windows.Forms.CheckBox
        Me.labelNotFinished4 = New System.Windows.Forms.Label
        Me.labelFinished4 = New System.Windows.Forms.Label
        Me.labelDesc4 = New System.Windows.Forms.Label
        Me.btn4 = New System.Windows.Forms.Button
        Me.Check5 = New System.Windows.Forms.CheckBox
        Me.labelNotFinished5 = New System.Windows.Forms.Label
        Me.labelFinished5 = New System.Windows.Forms.Label
        Me.labelDesc5 = New System.Windows.Forms.Label
        Me.btn5 = New System.Windows.Forms.Button
        Me.pageStep4 = New System.Windows.Forms.TabPage
        Me.Check7 = New System.Windows.Forms.CheckBox
        Me.labelNotFinished7 = New System.Windows.Forms.Label
        Me.labelFinished7 = New System.Windows.Forms.Label
        Me.labelDesc7 = New System.Windows.Forms.Label
        Me.btn7 = New System.Windows.Forms.Button
        Me.labelExit = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.pageStep1.SuspendLayout()
        Me.pageStep2.SuspendLayout()
        Me.pageStep3.SuspendLayout()
        Me.pageStep4.SuspendLayout()
        Me.SuspendLayout()
        '
        'labelTitle
        '
        Me.labelTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelTitle.Font = New System.Drawing.Font("Verdana", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelTitle.ForeColor = System.Drawing.Color.White
        Me.labelTitle.Location = New System.Drawing.Point(12, 8)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.Size = New System.Drawing.Size(350, 36)
        Me.labelTitle.TabIndex = 0
        Me.labelTitle.Text = "GL Setup"
        Me.labelTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Controls.Add(Me.labelRemark)
        Me.Panel1.Controls.Add(Me.labelTitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(374, 89)
        Me.Panel1.TabIndex = 1
        '
        'labelRemark
        '
        Me.labelRemark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelRemark.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.ForeColor = System.Drawing.Color.White
        Me.labelRemark.Location = New System.Drawing.Point(9, 54)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.Size = New System.Drawing.Size(356, 31)
        Me.labelRemark.TabIndex = 23
        Me.labelRemark.Text = "Please finish the steps below in order to run SolleVik."
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl1.Controls.Add(Me.pageStep1)
        Me.TabControl1.Controls.Add(Me.pageStep2)
        Me.TabControl1.Controls.Add(Me.pageStep3)
        Me.TabControl1.Controls.Add(Me.pageStep4)
        Me.TabControl1.Location = New System.Drawing.Point(4, 97)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(370, 219)
        Me.TabControl1.TabIndex = 2
        '
        'pageStep1
        '
        Me.pageStep1.Controls.Add(Me.Check1)
        Me.pageStep1.Controls.Add(Me.labelNotFinished1)
        Me.pageStep1.Controls.Add(Me.labelFinished1)
        Me.pageStep1.Controls.Add(Me.labelDesc1)
        Me.pageStep1.Controls.Add(Me.btn1)
        Me.pageStep1.Location = New System.Drawing.Point(4, 24)
        Me.pageStep1.Name = "pageStep1"
        Me.pageStep1.Size = New System.Drawing.Size(362, 191)
        Me.pageStep1.TabIndex = 0
        Me.pageStep1.Text = "Step 1"
        Me.pageStep1.UseVisualStyleBackColor = True
        '
        'Check1
        '
        Me.Check1.AutoSize = True
        Me.Check1.Location = New System.Drawing.Point(287, 19)
        Me.Check1.Name = "Check1"
        Me.Check1.Size = New System.Drawing.Size(60, 16)
        Me.Check1.TabIndex = 26
        Me.Check1.Text = "Check1"
        Me.Check1.UseVisualStyleBackColor = True
        Me.Check1.Visible = False
        '
        'labelNotFinished1
        '
        Me.labelNotFinished1.ForeColor = System.Drawing.Color.Red
        Me.labelNotFinished1.Location = New System.Drawing.Point(74, 36)
        Me.labelNotFinished1.Name = "labelNotFinished1"
        Me.labelNotFinished1.Size = New System.Drawing.Size(207, 16)
        Me.labelNotFinished1.TabIndex = 25
        Me.labelNotFinished1.Text = "Status :  Not Finished"
        '
        'labelFinished1
        '
        Me.labelFinished1.Location = New System.Drawing.Point(74, 36)
        Me.labelFinished1.Name = "labelFinished1"
        Me.labelFinished1.Size = New System.Drawing.Size(207, 16)
        Me.labelFinished1.TabIndex = 24
        Me.labelFinished1.Text = "Status :  Finished"
        '
        'labelDesc1
        '
        Me.labelDesc1.Location = New System.Drawing.Point(74, 19)
        Me.labelDesc1.Name = "labelDesc1"
        Me.labelDesc1.Size = New System.Drawing.Size(207, 16)
        Me.labelDesc1.TabIndex = 23
        Me.labelDesc1.Text = "Initialize the Company  "
        '
        'btn1
        '
        Me.btn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn1.Location = New System.Drawing.Point(7, 13)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(58, 43)
        Me.btn1.TabIndex = 22
        Me.btn1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn1.UseVisualStyleBackColor = True
        '
        'pageStep2
        '
        Me.pageStep2.Controls.Add(Me.Check3)
        Me.pageStep2.Controls.Add(Me.labelNotFinished3)
        Me.pageStep2.Controls.Add(Me.labelFinished3)
        Me.pageStep2.Controls.Add(Me.labelDesc3)
        Me.pageStep2.Controls.Add(Me.btn3)
        Me.pageStep2.Controls.Add(Me.Check2)
        Me.pageStep2.Controls.Add(Me.labelNotFinished2)
        Me.pageStep2.Controls.Add(Me.labelFinished2)
        Me.pageStep2.Controls.Add(Me.labelDesc2)
        Me.pageStep2.Controls.Add(Me.btn2)
        Me.pageStep2.Location = New System.Drawing.Point(4, 24)
        Me.pageStep2.Name = "pageStep2"
        Me.pageStep2.Size = New System.Drawing.Size(362, 191)
        Me.pageStep2.TabIndex = 1
        Me.pageStep2.Text = "Step 2"
        Me.pageStep2.UseVisualStyleBackColor = True
        '
        'Check3
        '
        Me.Check3.AutoSize = True
        Me.Check3.Location = New System.Drawing.Point(267, 80)
        Me.Check3.Name = "Check3"
        Me.Check3.Size = New System.Drawing.Size(60, 16)
        Me.Check3.TabIndex = 36
        Me.Check3.Text = "Check1"
        Me.Check3.UseVisualStyleBackColor = True
        Me.Check3.Visible = False
        '
        'labelNotFinished3
        '
        Me.labelNotFinished3.ForeColor = System.Drawing.Color.Red
        Me.labelNotFinished3.Location = New System.Drawing.Point(74, 97)
        Me.labelNotFinished3.Name = "labelNotFinished3"
        Me.labelNotFinished3.Size = New System.Drawing.Size(207, 16)
        Me.labelNotFinished3.TabIndex = 35
        Me.labelNotFinished3.Text = "Status :  Not Finished"
        '
        'labelFinished3
        '
        Me.labelFinished3.Location = New System.Drawing.Point(74, 97)
        Me.labelFinished3.Name = "labelFinished3"
        Me.labelFinished3.Size = New System.Drawing.Size(207, 16)
        Me.labelFinished3.TabIndex = 34
        Me.labelFinished3.Text = "Status :  Finished"
        '
        'labelDesc3
        '
        Me.labelDesc3.Location = New System.Drawing.Point(74, 80)
        Me.labelDesc3.Name = "labelDesc3"
        Me.labelDesc3.Size = New System.Drawing.Size(207, 16)
        Me.labelDesc3.TabIndex = 33
        Me.labelDesc3.Text = "Initiate the Operating account"
        '
        'btn3
        '
        Me.btn3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn3.Location = New System.Drawing.Point(7, 74)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(58, 43)
        Me.btn3.TabIndex = 32
        Me.btn3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn3.UseVisualStyleBackColor = True
        '
        'Check2
        '
        Me.Check2.AutoSize = True
        Me.Check2.Location = New System.Drawing.Point(267, 19)
        Me.Check2.Name = "Check2"
        Me.Check2.Size = New System.Drawing.Size(60, 16)
        Me.Check2.TabIndex = 31
        Me.Check2.Text = "Check1"
        Me.Check2.UseVisualStyleBackColor = True
        Me.Check2.Visible = False
        '
        'labelNotFinished2
        '
        Me.labelNotFinished2.ForeColor = System.Drawing.Color.Red
        Me.labelNotFinished2.Location = New System.Drawing.Point(74, 36)
        Me.labelNotFinished2.Name = "labelNotFinished2"
        Me.labelNotFinished2.Size = New System.Drawing.Size(207, 16)
        Me.labelNotFinished2.TabIndex = 30
        Me.labelNotFinished2.Text = "Status :  Not Finished"
        '
        'labelFinished2
        '
        Me.labelFinished2.Location = New System.Drawing.Point(74, 36)
        Me.labelFinished2.Name = "labelFinished2"
        Me.labelFinished2.Size = New System.Drawing.Size(207, 16)
        Me.labelFinished2.TabIndex = 29
        Me.labelFinished2.Text = "Status :  Finished"
        '
        'labelDesc2
        '
        Me.labelDesc2.Location = New System.Drawing.Point(74, 19)
        Me.labelDesc2.Name = "labelDesc2"
        Me.labelDesc2.Size = New System.Drawing.Size(207, 16)
        Me.labelDesc2.TabIndex = 28
        Me.labelDesc2.Text = "Initiate the Period"
        '
        'btn2
        '
        Me.btn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn2.Location = New System.Drawing.Point(7, 13)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(58, 43)
        Me.btn2.TabIndex = 27
        Me.btn2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn2.UseVisualStyleBackColor = True
        '
        'pageStep3
        '
        Me.pageStep3.Controls.Add(Me.Check6)
        Me.pageStep3.Controls.Add(Me.labelNotFinished6)
        Me.pageStep3.Controls.Add(Me.labelFinished6)
        Me.pageStep3.Controls.Add(Me.labelDesc6)
        Me.pageStep3.Controls.Add(Me.btn6)
        Me.pageStep3.Controls.Add(Me.Check4)
        Me.pageStep3.Controls.Add(Me.labelNotFinished4)
        Me.pageStep3.Controls.Add(Me.labelFinished4)
        Me.pageStep3.Controls.Add(Me.labelDesc4)
        Me.pageStep3.Controls.Add(Me.btn4)
        Me.pageStep3.Controls.Add(Me.Check5)
        Me.pageStep3.Controls.Add(Me.labelNotFinished5)
        Me.pageStep3.Controls.Add(Me.labelFinished5)
        Me.pageStep3.Controls.Add(Me.labelDesc5)
        Me.pageStep3.Controls.Add(Me.btn5)
        Me.pageStep3.Location = New System.Drawing.Point(4, 24)
        Me.pageStep3.Name = "pageStep3"
        Me.pageStep3.Padding = New System.Windows.Forms.Padding(3)
        Me.pageStep3.Size = New System.Drawing.Size(362, 191)
        Me.pageStep3.TabIndex = 2
        Me.pageStep3.Text = "Step 3"
        Me.pageStep3.UseVisualStyleBackColor = True
        '
        'Check6
        '
        Me.Check6.AutoSize = True
        Me.Check6.Location = New System.Drawing.Point(267, 141)
        Me.Check6.Name = "Check6"
        Me.Check6.Size = New System.Drawing.Size(60, 16)
        Me.Check6.TabIndex = 51
        Me.Check6.Text = "Check1"
        Me.Check6.UseVisualStyleBackColor = True
        Me.Check6.Visible = False
        '
        'labelNotFinished6
        '
        Me.labelNotFinished6.ForeColor = System.Drawing.Color.Red
        Me.labelNotFinished6.Location = New System.Drawing.Point(74, 158)
        Me.labelNotFinished6.Name = "labelNotFinished6"
        Me.labelNotFinished6.Size = New System.Drawing.Size(207, 16)
        Me.labelNotFinished6.TabIndex = 50
        Me.labelNotFinished6.Text = "Status :  Not Finished"
        '
        'labelFinished6
        '
        Me.labelFinished6.Location = New System.Drawing.Point(74, 158)
        Me.labelFinished6.Name = "labelFinished6"
        Me.labelFinished6.Size = New System.Drawing.Size(207, 16)
        Me.labelFinished6.TabIndex = 49
        Me.labelFinished6.Text = "Status :  Finished"
        '
        'labelDesc6
        '
        Me.labelDesc6.Location = New System.Drawing.Point(74, 141)
        Me.labelDesc6.Name = "labelDesc6"
        Me.labelDesc6.Size = New System.Drawing.Size(207, 16)
        Me.labelDesc6.TabIndex = 48
        Me.labelDesc6.Text = "Nominate the Designated code"
        '
        'btn6
        '
        Me.btn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn6.Location = New System.Drawing.Point(7, 135)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(58, 43)
        Me.btn6.TabIndex = 47
        Me.btn6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn6.UseVisualStyleBackColor = True
        '
        'Check4
        '
        Me.Check4.AutoSize = True
        Me.Check4.Location = New System.Drawing.Point(267, 80)
        Me.Check4.Name = "Check4"
        Me.Check4.Size = New System.Drawing.Size(60, 16)
        Me.Check4.TabIndex = 46
        Me.Check4.Text = "Check1"
        Me.Check4.UseVisualStyleBackColor = True
        Me.Check4.Visible = False
        '
        'labelNotFinished4
        '
        Me.labelNotFinished4.ForeColor = System.Drawing.Color.Red
        Me.labelNotFinished4.Location = New System.Drawing.Point(74, 97)
        Me.labelNotFinished4.Name = "labelNotFinished4"
        Me.labelNotFinished4.Size = New System.Drawing.Size(207, 16)
        Me.labelNotFinished4.TabIndex = 45
        Me.labelNotFinished4.Text = "Status :  Not Finished"
        '
        'labelFinished4
        '
        Me.labelFinished4.Location = New System.Drawing.Point(74, 97)
        Me.labelFinished4.Name = "labelFinished4"
        Me.labelFinished4.Size = New System.Drawing.Size(207, 16)
        Me.labelFinished4.TabIndex = 44
        Me.labelFinished4.Text = "Status :  Finished"
        '
        'labelDesc4
        '
        Me.labelDesc4.Location = New System.Drawing.Point(74, 80)
        Me.labelDesc4.Name = "labelDesc4"
        Me.labelDesc4.Size = New System.Drawing.Size(207, 16)
        Me.labelDesc4.TabIndex = 43
        Me.labelDesc4.Text = "Define the Budgeting Module Code"
        '
        'btn4
        '
        Me.btn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn4.Location = New System.Drawing.Point(7, 74)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(58, 43)
        Me.btn4.TabIndex = 42
        Me.btn4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn4.UseVisualStyleBackColor = True
        '
        'Check5
        '
        Me.Check5.AutoSize = True
        Me.Check5.Location = New System.Drawing.Point(267, 19)
        Me.Check5.Name = "Check5"
        Me.Check5.Size = New System.Drawing.Size(60, 16)
        Me.Check5.TabIndex = 41
        Me.Check5.Text = "Check1"
        Me.Check5.UseVisualStyleBackColor = True
        Me.Check5.Visible = False
        '
        'labelNotFinished5
        '
        Me.labelNotFinished5.ForeColor = System.Drawing.Color.Red
        Me.labelNotFinished5.Location = New System.Drawing.Point(74, 36)
        Me.labelNotFinished5.Name = "labelNotFinished5"
        Me.labelNotFinished5.Size = New System.Drawing.Size(207, 16)
        Me.labelNotFinished5.TabIndex = 40
        Me.labelNotFinished5.Text = "Status :  Not Finished"
        '
        'labelFinished5
        '
        Me.labelFinished5.Location = New System.Drawing.Point(74, 36)
        Me.labelFinished5.Name = "labelFinished5"
        Me.labelFinished5.Size = New System.Drawing.Size(207, 16)
        Me.labelFinished5.TabIndex = 39
        Me.labelFinished5.Text = "Status :  Finished"
        '
        'labelDesc5
        '
        Me.labelDesc5.Location = New System.Drawing.Point(74, 19)
        Me.labelDesc5.Name = "labelDesc5"
        Me.labelDesc5.Size = New System.Drawing.Size(207, 16)
        Me.labelDesc5.TabIndex = 38
        Me.labelDesc5.Text = "Initiate the Currency"
        '
        'btn5
        '
        Me.btn5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn5.Location = New System.Drawing.Point(7, 13)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(58, 43)
        Me.btn5.TabIndex = 37
        Me.btn5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn5.UseVisualStyleBackColor = True
        '
        'pageStep4
        '
        Me.pageStep4.Controls.Add(Me.Check7)
        Me.pageStep4.Controls.Add(Me.labelNotFinished7)
        Me.pageStep4.Controls.Add(Me.labelFinished7)
        Me.pageStep4.Controls.Add(Me.labelDesc7)
        Me.pageStep4.Controls.Add(Me.btn7)
        Me.pageStep4.Location = New System.Drawing.Point(4, 24)
        Me.pageStep4.Name = "pageStep4"
        Me.pageStep4.Padding = New System.Windows.Forms.Padding(3)
        Me.pageStep4.Size = New System.Drawing.Size(362, 191)
        Me.pageStep4.TabIndex = 3
        Me.pageStep4.Text = "Step 4"
        Me.pageStep4.UseVisualStyleBackColor = True
        '
        'Check7
        '
        Me.Check7.AutoSize = True
        Me.Check7.Location = New System.Drawing.Point(267, 19)
        Me.Check7.Name = "Check7"
        Me.Check7.Size = New System.Drawing.Size(60, 16)
        Me.Check7.TabIndex = 41
        Me.Check7.Text = "Check1"
        Me.Check7.UseVisualStyleBackColor = True
        Me.Check7.Visible = False
        '
        'labelNotFinished7
        '
        Me.labelNotFinished7.ForeColor = System.Drawing.Color.Red
        Me.labelNotFinished7.Location = New System.Drawing.Point(74, 36)
        Me.labelNotFinished7.Name = "labelNotFinished7"
        Me.labelNotFinished7.Size = New System.Drawing.Size(207, 16)
        Me.labelNotFinished7.TabIndex = 40
        Me.labelNotFinished7.Text = "Status :  Not Finished"
        '
        'labelFinished7
        '
        Me.labelFinished7.Location = New System.Drawing.Point(74, 36)
        Me.labelFinished7.Name = "labelFinished7"
        Me.labelFinished7.Size = New System.Drawing.Size(207, 16)
        Me.labelFinished7.TabIndex = 39
        Me.labelFinished7.Text = "Status :  Finished"
        '
        'labelDesc7
        '
        Me.labelDesc7.Location = New System.Drawing.Point(74, 19)
        Me.labelDesc7.Name = "labelDesc7"
        Me.labelDesc7.Size = New System.Drawing.Size(207, 16)
        Me.labelDesc7.TabIndex = 38
        Me.labelDesc7.Text = "Initialize the module data"
        '
        'btn7
        '
        Me.btn7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btn7.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn7.Location = New System.Drawing.Point(7, 13)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(58, 43)
        Me.btn7.TabIndex = 37
        Me.btn7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn7.UseVisualStyleBackColor = True
        '
        'labelExit
        '
        Me.labelExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelExit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExit.Location = New System.Drawing.Point(82, 338)
        Me.labelExit.Name = "labelExit"
        Me.labelExit.Size = New System.Drawing.Size(242, 13)
        Me.labelExit.TabIndex = 22
        Me.labelExit.Text = "Exit the setup (You can continue on your next login)"
        Me.labelExit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(15, 323)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(58, 43)
        Me.btnExit.TabIndex = 21
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frmGLSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(374, 373)
        Me.Controls.Add(Me.labelExit)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLSetup"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GL Setup"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.pageStep1.ResumeLayout(False)
        Me.pageStep1.PerformLayout()
        Me.pageStep2.ResumeLayout(False)
        Me.pageStep2.PerformLayout()
        Me.pageStep3.ResumeLayout(False)
        Me.pageStep3.PerformLayout()
        Me.pageStep4.ResumeLayout(False)
        Me.pageStep4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageStep1 As System.Windows.Forms.TabPage
    Friend WithEvents pageStep2 As System.Windows.Forms.TabPage
    Friend WithEvents pageStep3 As System.Windows.Forms.TabPage
    Friend WithEvents pageStep4 As System.Windows.Forms.TabPage
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents labelExit As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents labelNotFinished1 As System.Windows.Forms.Label
    Friend WithEvents labelFinished1 As System.Windows.Forms.Label
    Friend WithEvents labelDesc1 As System.Windows.Forms.Label
    Friend WithEvents Check1 As System.Windows.Forms.CheckBox
    Friend WithEvents Check2 As System.Windows.Forms.CheckBox
    Friend WithEvents labelNotFinished2 As System.Windows.Forms.Label
    Friend WithEvents labelFinished2 As System.Windows.Forms.Label
    Friend WithEvents labelDesc2 As System.Windows.Forms.Label
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents Check3 As System.Windows.Forms.CheckBox
    Friend WithEvents labelNotFinished3 As System.Windows.Forms.Label
    Friend WithEvents labelFinished3 As System.Windows.Forms.Label
    Friend WithEvents labelDesc3 As System.Windows.Forms.Label
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents Check6 As System.Windows.Forms.CheckBox
    Friend WithEvents labelNotFinished6 As System.Windows.Forms.Label
    Friend WithEvents labelFinished6 As System.Windows.Forms.Label
    Friend WithEvents labelDesc6 As System.Windows.Forms.Label
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents Check4 As System.Windows.Forms.CheckBox
    Friend WithEvents labelNotFinished4 As System.Windows.Forms.Label
    Friend WithEvents labelFinished4 As System.Windows.Forms.Label
    Friend WithEvents labelDesc4 As System.Windows.Forms.Label
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents Check5 As System.Windows.Forms.CheckBox
    Friend WithEvents labelNotFinished5 As System.Windows.Forms.Label
    Friend WithEvents labelFinished5 As System.Windows.Forms.Label
    Friend WithEvents labelDesc5 As System.Windows.Forms.Label
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents Check7 As System.Windows.Forms.CheckBox
    Friend WithEvents labelNotFinished7 As System.Windows.Forms.Label
    Friend WithEvents labelFinished7 As System.Windows.Forms.Label
    Friend WithEvents labelDesc7 As System.Windows.Forms.Label
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents labelRemark As System.Windows.Forms.Label
End Class
