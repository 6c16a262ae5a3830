<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMCheckAccountData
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
        Me.labelAccountPeriod = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.labelLocalData = New System.Windows.Forms.CheckBox
        Me.labelAccountData = New System.Windows.Forms.CheckBox
        Me.labelAccountCode = New System.Windows.Forms.CheckBox
        Me.labelRemark = New System.Windows.Forms.RichTextBox
        Me.pbWindow = New System.Windows.Forms.PictureBox
        Me.labelStart = New System.Windows.Forms.Label
        Me.btnStart = New System.Windows.Forms.Button
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.labelAutoRepair = New System.Windows.Forms.CheckBox
        Me.txtResult = New System.Windows.Forms.RichTextBox
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labelAccountPeriod
        '
        Me.labelAccountPeriod.Checked = True
        Me.labelAccountPeriod.CheckState = System.Windows.Forms.CheckState.Checked
        Me.labelAccountPeriod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelAccountPeriod.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAccountPeriod.Location = New System.Drawing.Point(6, 6)
        Me.labelAccountPeriod.Name = "labelAccountPeriod"
        Me.labelAccountPeriod.Size = New System.Drawing.Size(314, 17)
        Me.labelAccountPeriod.TabIndex = 61
        Me.labelAccountPeriod.Text = "Проверять непроведенные документы в базе"
        Me.labelAccountPeriod.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(5, 71)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(380, 117)
        Me.TabControl1.TabIndex = 59
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.labelLocalData)
        Me.pageGeneral.Controls.Add(Me.labelAccountData)
        Me.pageGeneral.Controls.Add(Me.labelAccountCode)
        Me.pageGeneral.Controls.Add(Me.labelAccountPeriod)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(372, 91)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "Аккаунт"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'labelLocalData
        '
        Me.labelLocalData.Checked = True
        Me.labelLocalData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.labelLocalData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelLocalData.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelLocalData.Location = New System.Drawing.Point(6, 69)
        Me.labelLocalData.Name = "labelLocalData"
        Me.labelLocalData.Size = New System.Drawing.Size(314, 17)
        Me.labelLocalData.TabIndex = 64
        Me.labelLocalData.Text = "Проверять документы в локальной базе"
        Me.labelLocalData.UseVisualStyleBackColor = True
        '
        'labelAccountData
        '
        Me.labelAccountData.Checked = True
        Me.labelAccountData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.labelAccountData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelAccountData.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAccountData.Location = New System.Drawing.Point(6, 48)
        Me.labelAccountData.Name = "labelAccountData"
        Me.labelAccountData.Size = New System.Drawing.Size(314, 17)
        Me.labelAccountData.TabIndex = 63
        Me.labelAccountData.Text = "Проверять дату в основной экранной форме"
        Me.labelAccountData.UseVisualStyleBackColor = True
        '
        'labelAccountCode
        '
        Me.labelAccountCode.Checked = True
        Me.labelAccountCode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.labelAccountCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelAccountCode.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAccountCode.Location = New System.Drawing.Point(6, 27)
        Me.labelAccountCode.Name = "labelAccountCode"
        Me.labelAccountCode.Size = New System.Drawing.Size(314, 17)
        Me.labelAccountCode.TabIndex = 62
        Me.labelAccountCode.Text = "Проверять счета и объекты учета"
        Me.labelAccountCode.UseVisualStyleBackColor = True
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(65, 3)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(312, 66)
        Me.labelRemark.TabIndex = 58
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "Процедура проверки целостности данных в базе."
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(5, 8)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 54)
        Me.pbWindow.TabIndex = 57
        Me.pbWindow.TabStop = False
        '
        'labelStart
        '
        Me.labelStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelStart.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelStart.Location = New System.Drawing.Point(144, 408)
        Me.labelStart.Name = "labelStart"
        Me.labelStart.Size = New System.Drawing.Size(50, 13)
        Me.labelStart.TabIndex = 56
        Me.labelStart.Text = "Проверить"
        Me.labelStart.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStart.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnStart.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnStart.Location = New System.Drawing.Point(144, 364)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(50, 40)
        Me.btnStart.TabIndex = 53
        Me.btnStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(208, 408)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 55
        Me.labelCancel.Text = "Закрыть"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(208, 364)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 54
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'labelAutoRepair
        '
        Me.labelAutoRepair.Checked = True
        Me.labelAutoRepair.CheckState = System.Windows.Forms.CheckState.Checked
        Me.labelAutoRepair.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.labelAutoRepair.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAutoRepair.Location = New System.Drawing.Point(29, 190)
        Me.labelAutoRepair.Name = "labelAutoRepair"
        Me.labelAutoRepair.Size = New System.Drawing.Size(346, 17)
        Me.labelAutoRepair.TabIndex = 66
        Me.labelAutoRepair.Text = "Исправлять ошибку"
        Me.labelAutoRepair.UseVisualStyleBackColor = True
        '
        'txtResult
        '
        Me.txtResult.Location = New System.Drawing.Point(5, 217)
        Me.txtResult.Name = "txtResult"
        Me.txtResult.ReadOnly = True
        Me.txtResult.Size = New System.Drawing.Size(378, 116)
        Me.txtResult.TabIndex = 67
        Me.txtResult.TabStop = False
        Me.txtResult.Text = ""
        '
        'frmSMCheckAccountData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(389, 423)
        Me.Controls.Add(Me.txtResult)
        Me.Controls.Add(Me.labelAutoRepair)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.Controls.Add(Me.labelStart)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMCheckAccountData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Проверка аккаунта"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelAccountPeriod As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents labelStart As System.Windows.Forms.Label
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents labelLocalData As System.Windows.Forms.CheckBox
    Friend WithEvents labelAccountData As System.Windows.Forms.CheckBox
    Friend WithEvents labelAccountCode As System.Windows.Forms.CheckBox
    Friend WithEvents labelAutoRepair As System.Windows.Forms.CheckBox
    Friend WithEvents txtResult As System.Windows.Forms.RichTextBox
End Class
