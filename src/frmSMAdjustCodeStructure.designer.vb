<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMAdjustCodeStructure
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageGeneral = New System.Windows.Forms.TabPage
        Me.txtForthGradeLength_new = New SolleVik.Controls2.InputTextBox
        Me.txtThirdGradeLength_new = New SolleVik.Controls2.InputTextBox
        Me.txtSecondGradeLength_new = New SolleVik.Controls2.InputTextBox
        Me.txtFirstGradeLength_new = New SolleVik.Controls2.InputTextBox
        Me.txtForthGradeLength_old = New SolleVik.Controls2.InputTextBox
        Me.txtThirdGradeLength_old = New SolleVik.Controls2.InputTextBox
        Me.txtSecondGradeLength_old = New SolleVik.Controls2.InputTextBox
        Me.txtFirstGradeLength_old = New SolleVik.Controls2.InputTextBox
        Me.labelNewCodeStructure = New SolleVik.Controls2.InputTextBox
        Me.labelOldCodeStructure = New SolleVik.Controls2.InputTextBox
        Me.labelForthGradeLength = New SolleVik.Controls2.InputTextBox
        Me.labelThirdGradeLength = New SolleVik.Controls2.InputTextBox
        Me.labelSecondGradeLength = New SolleVik.Controls2.InputTextBox
        Me.labelFirstGradeLength = New SolleVik.Controls2.InputTextBox
        Me.labelTitle = New System.Windows.Forms.RichTextBox
        Me.pbWindow = New System.Windows.Forms.PictureBox
        Me.labelOK = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelCancel = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pbProgress = New System.Windows.Forms.ProgressBar
        Me.TabControl1.SuspendLayout()
        Me.pageGeneral.SuspendLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(2, 130)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(389, 127)
        Me.TabControl1.TabIndex = 0
        '
        'pageGeneral
        '
        Me.pageGeneral.Controls.Add(Me.txtForthGradeLength_new)
        Me.pageGeneral.Controls.Add(Me.txtThirdGradeLength_new)
        Me.pageGeneral.Controls.Add(Me.txtSecondGradeLength_new)
        Me.pageGeneral.Controls.Add(Me.txtFirstGradeLength_new)
        Me.pageGeneral.Controls.Add(Me.txtForthGradeLength_old)
        Me.pageGeneral.Controls.Add(Me.txtThirdGradeLength_old)
        Me.pageGeneral.Controls.Add(Me.txtSecondGradeLength_old)
        Me.pageGeneral.Controls.Add(Me.txtFirstGradeLength_old)
        Me.pageGeneral.Controls.Add(Me.labelNewCodeStructure)
        Me.pageGeneral.Controls.Add(Me.labelOldCodeStructure)
        Me.pageGeneral.Controls.Add(Me.labelForthGradeLength)
        Me.pageGeneral.Controls.Add(Me.labelThirdGradeLength)
        Me.pageGeneral.Controls.Add(Me.labelSecondGradeLength)
        Me.pageGeneral.Controls.Add(Me.labelFirstGradeLength)
        Me.pageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.pageGeneral.Name = "pageGeneral"
        Me.pageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.pageGeneral.Size = New System.Drawing.Size(381, 101)
        Me.pageGeneral.TabIndex = 0
        Me.pageGeneral.Text = "Основные"
        Me.pageGeneral.UseVisualStyleBackColor = True
        '
        'txtForthGradeLength_new
        '
        Me.txtForthGradeLength_new.BackColor = System.Drawing.Color.White
        Me.txtForthGradeLength_new.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtForthGradeLength_new.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtForthGradeLength_new.Location = New System.Drawing.Point(281, 76)
        Me.txtForthGradeLength_new.Multiline = True
        Me.txtForthGradeLength_new.Name = "txtForthGradeLength_new"
        Me.txtForthGradeLength_new.Size = New System.Drawing.Size(94, 18)
        Me.txtForthGradeLength_new.TabIndex = 2
        Me.txtForthGradeLength_new.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtForthGradeLength_new.WordWrap = False
        '
        'txtThirdGradeLength_new
        '
        Me.txtThirdGradeLength_new.BackColor = System.Drawing.Color.White
        Me.txtThirdGradeLength_new.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtThirdGradeLength_new.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtThirdGradeLength_new.Location = New System.Drawing.Point(281, 59)
        Me.txtThirdGradeLength_new.Multiline = True
        Me.txtThirdGradeLength_new.Name = "txtThirdGradeLength_new"
        Me.txtThirdGradeLength_new.Size = New System.Drawing.Size(94, 18)
        Me.txtThirdGradeLength_new.TabIndex = 1
        Me.txtThirdGradeLength_new.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtThirdGradeLength_new.WordWrap = False
        '
        'txtSecondGradeLength_new
        '
        Me.txtSecondGradeLength_new.BackColor = System.Drawing.Color.White
        Me.txtSecondGradeLength_new.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSecondGradeLength_new.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtSecondGradeLength_new.Location = New System.Drawing.Point(281, 42)
        Me.txtSecondGradeLength_new.Multiline = True
        Me.txtSecondGradeLength_new.Name = "txtSecondGradeLength_new"
        Me.txtSecondGradeLength_new.Size = New System.Drawing.Size(94, 18)
        Me.txtSecondGradeLength_new.TabIndex = 0
        Me.txtSecondGradeLength_new.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSecondGradeLength_new.WordWrap = False
        '
        'txtFirstGradeLength_new
        '
        Me.txtFirstGradeLength_new.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFirstGradeLength_new.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFirstGradeLength_new.Location = New System.Drawing.Point(281, 25)
        Me.txtFirstGradeLength_new.Multiline = True
        Me.txtFirstGradeLength_new.Name = "txtFirstGradeLength_new"
        Me.txtFirstGradeLength_new.ReadOnly = True
        Me.txtFirstGradeLength_new.Size = New System.Drawing.Size(94, 18)
        Me.txtFirstGradeLength_new.TabIndex = 61
        Me.txtFirstGradeLength_new.TabStop = False
        Me.txtFirstGradeLength_new.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFirstGradeLength_new.WordWrap = False
        '
        'txtForthGradeLength_old
        '
        Me.txtForthGradeLength_old.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtForthGradeLength_old.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtForthGradeLength_old.Location = New System.Drawing.Point(188, 76)
        Me.txtForthGradeLength_old.Multiline = True
        Me.txtForthGradeLength_old.Name = "txtForthGradeLength_old"
        Me.txtForthGradeLength_old.ReadOnly = True
        Me.txtForthGradeLength_old.Size = New System.Drawing.Size(94, 18)
        Me.txtForthGradeLength_old.TabIndex = 60
        Me.txtForthGradeLength_old.TabStop = False
        Me.txtForthGradeLength_old.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtForthGradeLength_old.WordWrap = False
        '
        'txtThirdGradeLength_old
        '
        Me.txtThirdGradeLength_old.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtThirdGradeLength_old.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtThirdGradeLength_old.Location = New System.Drawing.Point(188, 59)
        Me.txtThirdGradeLength_old.Multiline = True
        Me.txtThirdGradeLength_old.Name = "txtThirdGradeLength_old"
        Me.txtThirdGradeLength_old.ReadOnly = True
        Me.txtThirdGradeLength_old.Size = New System.Drawing.Size(94, 18)
        Me.txtThirdGradeLength_old.TabIndex = 59
        Me.txtThirdGradeLength_old.TabStop = False
        Me.txtThirdGradeLength_old.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtThirdGradeLength_old.WordWrap = False
        '
        'txtSecondGradeLength_old
        '
        Me.txtSecondGradeLength_old.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSecondGradeLength_old.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtSecondGradeLength_old.Location = New System.Drawing.Point(188, 42)
        Me.txtSecondGradeLength_old.Multiline = True
        Me.txtSecondGradeLength_old.Name = "txtSecondGradeLength_old"
        Me.txtSecondGradeLength_old.ReadOnly = True
        Me.txtSecondGradeLength_old.Size = New System.Drawing.Size(94, 18)
        Me.txtSecondGradeLength_old.TabIndex = 58
        Me.txtSecondGradeLength_old.TabStop = False
        Me.txtSecondGradeLength_old.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSecondGradeLength_old.WordWrap = False
        '
        'txtFirstGradeLength_old
        '
        Me.txtFirstGradeLength_old.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFirstGradeLength_old.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFirstGradeLength_old.Location = New System.Drawing.Point(188, 25)
        Me.txtFirstGradeLength_old.Multiline = True
        Me.txtFirstGradeLength_old.Name = "txtFirstGradeLength_old"
        Me.txtFirstGradeLength_old.ReadOnly = True
        Me.txtFirstGradeLength_old.Size = New System.Drawing.Size(94, 18)
        Me.txtFirstGradeLength_old.TabIndex = 57
        Me.txtFirstGradeLength_old.TabStop = False
        Me.txtFirstGradeLength_old.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFirstGradeLength_old.WordWrap = False
        '
        'labelNewCodeStructure
        '
        Me.labelNewCodeStructure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelNewCodeStructure.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelNewCodeStructure.Location = New System.Drawing.Point(281, 8)
        Me.labelNewCodeStructure.Multiline = True
        Me.labelNewCodeStructure.Name = "labelNewCodeStructure"
        Me.labelNewCodeStructure.ReadOnly = True
        Me.labelNewCodeStructure.Size = New System.Drawing.Size(94, 18)
        Me.labelNewCodeStructure.TabIndex = 56
        Me.labelNewCodeStructure.TabStop = False
        Me.labelNewCodeStructure.Text = "Ввести"
        Me.labelNewCodeStructure.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.labelNewCodeStructure.WordWrap = False
        '
        'labelOldCodeStructure
        '
        Me.labelOldCodeStructure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelOldCodeStructure.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOldCodeStructure.Location = New System.Drawing.Point(188, 8)
        Me.labelOldCodeStructure.Multiline = True
        Me.labelOldCodeStructure.Name = "labelOldCodeStructure"
        Me.labelOldCodeStructure.ReadOnly = True
        Me.labelOldCodeStructure.Size = New System.Drawing.Size(94, 18)
        Me.labelOldCodeStructure.TabIndex = 55
        Me.labelOldCodeStructure.TabStop = False
        Me.labelOldCodeStructure.Text = "Сейчас"
        Me.labelOldCodeStructure.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.labelOldCodeStructure.WordWrap = False
        '
        'labelForthGradeLength
        '
        Me.labelForthGradeLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelForthGradeLength.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelForthGradeLength.Location = New System.Drawing.Point(6, 76)
        Me.labelForthGradeLength.Multiline = True
        Me.labelForthGradeLength.Name = "labelForthGradeLength"
        Me.labelForthGradeLength.ReadOnly = True
        Me.labelForthGradeLength.Size = New System.Drawing.Size(183, 18)
        Me.labelForthGradeLength.TabIndex = 54
        Me.labelForthGradeLength.TabStop = False
        Me.labelForthGradeLength.Text = "4-го уровня"
        Me.labelForthGradeLength.WordWrap = False
        '
        'labelThirdGradeLength
        '
        Me.labelThirdGradeLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelThirdGradeLength.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelThirdGradeLength.Location = New System.Drawing.Point(6, 59)
        Me.labelThirdGradeLength.Multiline = True
        Me.labelThirdGradeLength.Name = "labelThirdGradeLength"
        Me.labelThirdGradeLength.ReadOnly = True
        Me.labelThirdGradeLength.Size = New System.Drawing.Size(183, 18)
        Me.labelThirdGradeLength.TabIndex = 53
        Me.labelThirdGradeLength.TabStop = False
        Me.labelThirdGradeLength.Text = "3-го уровня"
        Me.labelThirdGradeLength.WordWrap = False
        '
        'labelSecondGradeLength
        '
        Me.labelSecondGradeLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelSecondGradeLength.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelSecondGradeLength.Location = New System.Drawing.Point(6, 42)
        Me.labelSecondGradeLength.Multiline = True
        Me.labelSecondGradeLength.Name = "labelSecondGradeLength"
        Me.labelSecondGradeLength.ReadOnly = True
        Me.labelSecondGradeLength.Size = New System.Drawing.Size(183, 18)
        Me.labelSecondGradeLength.TabIndex = 52
        Me.labelSecondGradeLength.TabStop = False
        Me.labelSecondGradeLength.Text = "2-го уровня"
        Me.labelSecondGradeLength.WordWrap = False
        '
        'labelFirstGradeLength
        '
        Me.labelFirstGradeLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelFirstGradeLength.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelFirstGradeLength.Location = New System.Drawing.Point(6, 25)
        Me.labelFirstGradeLength.Multiline = True
        Me.labelFirstGradeLength.Name = "labelFirstGradeLength"
        Me.labelFirstGradeLength.ReadOnly = True
        Me.labelFirstGradeLength.Size = New System.Drawing.Size(183, 18)
        Me.labelFirstGradeLength.TabIndex = 51
        Me.labelFirstGradeLength.TabStop = False
        Me.labelFirstGradeLength.Text = "1-го уровня"
        Me.labelFirstGradeLength.WordWrap = False
        '
        'labelTitle
        '
        Me.labelTitle.BackColor = System.Drawing.SystemColors.Control
        Me.labelTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelTitle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelTitle.Location = New System.Drawing.Point(71, 2)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.ReadOnly = True
        Me.labelTitle.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.labelTitle.Size = New System.Drawing.Size(317, 124)
        Me.labelTitle.TabIndex = 57
        Me.labelTitle.TabStop = False
        Me.labelTitle.Text = "Назначьте, пожалуйста, длину всех уровней  счета новой структуры."
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(9, 7)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(54, 54)
        Me.pbWindow.TabIndex = 56
        Me.pbWindow.TabStop = False
        '
        'labelOK
        '
        Me.labelOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelOK.Location = New System.Drawing.Point(153, 338)
        Me.labelOK.Name = "labelOK"
        Me.labelOK.Size = New System.Drawing.Size(50, 13)
        Me.labelOK.TabIndex = 55
        Me.labelOK.Text = "Обновить"
        Me.labelOK.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(153, 293)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 40)
        Me.btnOK.TabIndex = 1
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelCancel
        '
        Me.labelCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCancel.Location = New System.Drawing.Point(217, 338)
        Me.labelCancel.Name = "labelCancel"
        Me.labelCancel.Size = New System.Drawing.Size(50, 13)
        Me.labelCancel.TabIndex = 54
        Me.labelCancel.Text = "Отменить"
        Me.labelCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(217, 293)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 40)
        Me.btnCancel.TabIndex = 53
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(3, 260)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(387, 16)
        Me.pbProgress.Step = 100
        Me.pbProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbProgress.TabIndex = 58
        Me.pbProgress.Visible = False
        '
        'frmSMAdjustCodeStructure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 353)
        Me.Controls.Add(Me.pbProgress)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.labelTitle)
        Me.Controls.Add(Me.pbWindow)
        Me.Controls.Add(Me.labelOK)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.labelCancel)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMAdjustCodeStructure"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Изменить структуру кодировки"
        Me.TabControl1.ResumeLayout(False)
        Me.pageGeneral.ResumeLayout(False)
        Me.pageGeneral.PerformLayout()
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelFirstGradeLength As SolleVik.Controls2.InputTextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents labelTitle As System.Windows.Forms.RichTextBox
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents labelOK As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtForthGradeLength_new As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtThirdGradeLength_new As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtSecondGradeLength_new As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtFirstGradeLength_new As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtForthGradeLength_old As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtThirdGradeLength_old As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtSecondGradeLength_old As SolleVik.Controls2.InputTextBox
    Friend WithEvents txtFirstGradeLength_old As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelNewCodeStructure As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelOldCodeStructure As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelForthGradeLength As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelThirdGradeLength As SolleVik.Controls2.InputTextBox
    Friend WithEvents labelSecondGradeLength As SolleVik.Controls2.InputTextBox
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar
End Class
