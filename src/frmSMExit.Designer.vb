<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMExit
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
        Me.components = New System.ComponentModel.Container()
        Me.pbWindow = New System.Windows.Forms.PictureBox()
        Me.rtbRemark = New System.Windows.Forms.RichTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnFindFolder = New System.Windows.Forms.Button()
        Me.labelBackupFileName = New System.Windows.Forms.Label()
        Me.labelBackupPath = New System.Windows.Forms.Label()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.labelFinishBackup = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.labelCancel = New System.Windows.Forms.Label()
        Me.labelExit = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.labelHowToUseBackupFile = New System.Windows.Forms.Label()
        Me.txtBackupFileName = New SolleVik.Controls2.InputTextBox()
        Me.txtBackupPath = New SolleVik.Controls2.InputTextBox()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(12, 12)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(50, 43)
        Me.pbWindow.TabIndex = 0
        Me.pbWindow.TabStop = False
        '
        'rtbRemark
        '
        Me.rtbRemark.BackColor = System.Drawing.SystemColors.Control
        Me.rtbRemark.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbRemark.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.rtbRemark.Location = New System.Drawing.Point(84, 3)
        Me.rtbRemark.Name = "rtbRemark"
        Me.rtbRemark.ReadOnly = True
        Me.rtbRemark.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtbRemark.Size = New System.Drawing.Size(245, 69)
        Me.rtbRemark.TabIndex = 1
        Me.rtbRemark.TabStop = False
        Me.rtbRemark.Text = "ต้องการสำรองข้อมูลไว้หรือไม่..."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnBackup)
        Me.GroupBox1.Controls.Add(Me.labelHowToUseBackupFile)
        Me.GroupBox1.Controls.Add(Me.btnFindFolder)
        Me.GroupBox1.Controls.Add(Me.txtBackupFileName)
        Me.GroupBox1.Controls.Add(Me.txtBackupPath)
        Me.GroupBox1.Controls.Add(Me.labelBackupFileName)
        Me.GroupBox1.Controls.Add(Me.labelBackupPath)
        Me.GroupBox1.Controls.Add(Me.labelFinishBackup)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(332, 208)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'btnFindFolder
        '
        Me.btnFindFolder.Location = New System.Drawing.Point(304, 34)
        Me.btnFindFolder.Name = "btnFindFolder"
        Me.btnFindFolder.Size = New System.Drawing.Size(21, 20)
        Me.btnFindFolder.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnFindFolder, "ค้นหา Folder ที่ต้องการเก็บสำรองข้อมูล")
        Me.btnFindFolder.UseVisualStyleBackColor = True
        '
        'labelBackupFileName
        '
        Me.labelBackupFileName.AutoSize = True
        Me.labelBackupFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelBackupFileName.Location = New System.Drawing.Point(12, 84)
        Me.labelBackupFileName.Name = "labelBackupFileName"
        Me.labelBackupFileName.Size = New System.Drawing.Size(77, 14)
        Me.labelBackupFileName.TabIndex = 4
        Me.labelBackupFileName.Text = "ไฟล์ข้อมูล : "
        '
        'labelBackupPath
        '
        Me.labelBackupPath.AutoSize = True
        Me.labelBackupPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelBackupPath.Location = New System.Drawing.Point(12, 17)
        Me.labelBackupPath.Name = "labelBackupPath"
        Me.labelBackupPath.Size = New System.Drawing.Size(77, 14)
        Me.labelBackupPath.TabIndex = 3
        Me.labelBackupPath.Text = "โฟลเดอร์ : "
        '
        'btnBackup
        '
        Me.btnBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBackup.Location = New System.Drawing.Point(134, 180)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(79, 22)
        Me.btnBackup.TabIndex = 0
        Me.btnBackup.Text = "สำรองข้อมูล"
        Me.btnBackup.UseVisualStyleBackColor = True
        '
        'labelFinishBackup
        '
        Me.labelFinishBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFinishBackup.ForeColor = System.Drawing.Color.Blue
        Me.labelFinishBackup.Location = New System.Drawing.Point(11, 21)
        Me.labelFinishBackup.Name = "labelFinishBackup"
        Me.labelFinishBackup.Size = New System.Drawing.Size(310, 146)
        Me.labelFinishBackup.TabIndex = 8
        Me.labelFinishBackup.Text = "สำรองข้อมูลเรียบร้อยแล้ว ต้องการออกจากโปรแกรมหรือไม่..."
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(123, 301)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(50, 40)
        Me.btnExit.TabIndex = 0
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(179, 301)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(179, 344)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 12)
        Me.labelCancel.TabIndex = 18
        Me.labelCancel.Text = "ยกเล็ก"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelExit
        '
        Me.labelExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelExit.Location = New System.Drawing.Point(123, 344)
        Me.labelExit.Name = "labelExit"
        Me.labelExit.Size = New System.Drawing.Size(50, 12)
        Me.labelExit.TabIndex = 17
        Me.labelExit.Text = "ออก"
        Me.labelExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'labelHowToUseBackupFile
        '
        Me.labelHowToUseBackupFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelHowToUseBackupFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelHowToUseBackupFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelHowToUseBackupFile.Location = New System.Drawing.Point(12, 180)
        Me.labelHowToUseBackupFile.Name = "labelHowToUseBackupFile"
        Me.labelHowToUseBackupFile.Size = New System.Drawing.Size(283, 15)
        Me.labelHowToUseBackupFile.TabIndex = 19
        Me.labelHowToUseBackupFile.Text = "การใช้งานโปรแกรมด้วยไฟล์สำรอง"
        Me.labelHowToUseBackupFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelHowToUseBackupFile.Visible = False
        '
        'txtBackupFileName
        '
        Me.txtBackupFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBackupFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtBackupFileName.Location = New System.Drawing.Point(15, 101)
        Me.txtBackupFileName.Multiline = True
        Me.txtBackupFileName.Name = "txtBackupFileName"
        Me.txtBackupFileName.Size = New System.Drawing.Size(288, 40)
        Me.txtBackupFileName.TabIndex = 6
        '
        'txtBackupPath
        '
        Me.txtBackupPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBackupPath.Location = New System.Drawing.Point(15, 34)
        Me.txtBackupPath.Multiline = True
        Me.txtBackupPath.Name = "txtBackupPath"
        Me.txtBackupPath.Size = New System.Drawing.Size(288, 40)
        Me.txtBackupPath.TabIndex = 5
        '
        'frmSMExit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(341, 360)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.labelExit)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.rtbRemark)
        Me.Controls.Add(Me.pbWindow)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMExit"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "คุณต้องการออกจากโปรแกรมหรือไม่?"
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents rtbRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents labelBackupFileName As System.Windows.Forms.Label
    Friend WithEvents labelBackupPath As System.Windows.Forms.Label
    Friend WithEvents txtBackupFileName As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtBackupPath As SolleVik.Controls2.InputTextBox
    Friend WithEvents btnFindFolder As System.Windows.Forms.Button
    Friend WithEvents labelFinishBackup As System.Windows.Forms.Label
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents labelExit As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents labelHowToUseBackupFile As System.Windows.Forms.Label
End Class
