<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLCloseCurrentPeriod_undo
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
        Me.labelOK = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.pageGeneral = New System.Windows.Forms.TabPage()
        Me.labelBackInitial = New System.Windows.Forms.Label()
        Me.strAccountPeriod = New SolleVik.Controls2.InputTextBox()
        Me.labelAccountPeriod = New FieldLabel()
        Me.labelRemark = New System.Windows.Forms.RichTextBox()
        Me.pbWindow = New System.Windows.Forms.PictureBox()
        Me.labelOtherInfo = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(116, 312)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 35
        Me.labelOK.Text = "&OK"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(116, 268)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 32
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(180, 312)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 34
        Me.labelCancel.Text = "&Cancel"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(180, 268)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 33
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(7, 109)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(325, 108)
        Me.TabControl1.TabIndex = 31
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.labelBackInitial)
        Me.pageGeneral.Controls.Add(Me.strAccountPeriod)
        Me.pageGeneral.Controls.Add(Me.labelAccountPeriod)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 21)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(317, 83)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "General"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'labelBackInitial
        '
        Me.labelBackInitial.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelBackInitial.ForeColor = System.Drawing.Color.Red
        Me.labelBackInitial.Location = New System.Drawing.Point(15, 48)
        Me.labelBackInitial.Name = "labelBackInitial"
        Me.labelBackInitial.Size = New System.Drawing.Size(286, 17)
        Me.labelBackInitial.TabIndex = 3
        Me.labelBackInitial.Text = "The start period of initial Period!"
        Me.labelBackInitial.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labelBackInitial.Visible = False
        '
        'strAccountPeriod
        '
        Me.strAccountPeriod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAccountPeriod.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strAccountPeriod.Location = New System.Drawing.Point(130, 14)
        Me.strAccountPeriod.Multiline = True
        Me.strAccountPeriod.Name = "strAccountPeriod"
        Me.strAccountPeriod.ReadOnly = True
        Me.strAccountPeriod.Size = New System.Drawing.Size(171, 18)
        Me.strAccountPeriod.TabIndex = 2
        Me.strAccountPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.strAccountPeriod.WordWrap = False
        '
        'labelAccountPeriod
        '
        Me.labelAccountPeriod.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAccountPeriod.Location = New System.Drawing.Point(12, 15)
        Me.labelAccountPeriod.Name = "labelAccountPeriod"
        Me.labelAccountPeriod.Size = New System.Drawing.Size(118, 17)
        Me.labelAccountPeriod.TabIndex = 1
        Me.labelAccountPeriod.Text = "Last Closed Period:"
        '
        'labelRemark
        '
        Me.labelRemark.BackColor = System.Drawing.SystemColors.Control
        Me.labelRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelRemark.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelRemark.Location = New System.Drawing.Point(71, 3)
        Me.labelRemark.Name = "labelRemark"
        Me.labelRemark.ReadOnly = True
        Me.labelRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelRemark.Size = New System.Drawing.Size(265, 102)
        Me.labelRemark.TabIndex = 30
        Me.labelRemark.TabStop = False
        Me.labelRemark.Text = "This function will delete the posted General Ledger Transactions of the previous " & _
            "period and reopen the previous period."
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(9, 8)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 54)
        Me.pbWindow.TabIndex = 29
        Me.pbWindow.TabStop = False
        '
        'labelOtherInfo
        '
        Me.labelOtherInfo.BackColor = System.Drawing.Color.Yellow
        Me.labelOtherInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelOtherInfo.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.labelOtherInfo.Location = New System.Drawing.Point(12, 222)
        Me.labelOtherInfo.Name = "labelOtherInfo"
        Me.labelOtherInfo.Size = New System.Drawing.Size(313, 26)
        Me.labelOtherInfo.TabIndex = 36
        Me.labelOtherInfo.Text = "text"
        Me.labelOtherInfo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.labelOtherInfo.Visible = False
        '
        'frmGLCloseCurrentPeriod_undo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(339, 327)
        Me.Controls.Add(Me.labelOtherInfo)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLCloseCurrentPeriod_undo"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open Previous Period"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents strAccountPeriod As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelAccountPeriod As FieldLabel
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents labelBackInitial As System.Windows.Forms.Label
    Friend WithEvents labelOtherInfo As System.Windows.Forms.Label
End Class
