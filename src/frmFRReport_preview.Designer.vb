<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFRReport_preview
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFRReport_preview))
        Me.PreviewControl1 = New FastReport.Preview.PreviewControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnDesignPrintFormat = New System.Windows.Forms.ToolStripButton()
        Me.btnRestoreDefaultFormat = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.btnExportToDataFile = New System.Windows.Forms.ToolStripButton()
        Me.btnImportFromDataFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewControl1
        '
        Me.PreviewControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PreviewControl1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.PreviewControl1.Buttons = CType(1077, FastReport.PreviewButtons)
        Me.PreviewControl1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.PreviewControl1.Location = New System.Drawing.Point(0, 27)
        Me.PreviewControl1.Name = "PreviewControl1"
        Me.PreviewControl1.Size = New System.Drawing.Size(777, 503)
        Me.PreviewControl1.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDesignPrintFormat, Me.btnRestoreDefaultFormat, Me.ToolStripLabel4, Me.btnExportToDataFile, Me.btnImportFromDataFile})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(777, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnDesignPrintFormat
        '
        Me.btnDesignPrintFormat.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnDesignPrintFormat.Image = CType(resources.GetObject("btnDesignPrintFormat.Image"), System.Drawing.Image)
        Me.btnDesignPrintFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDesignPrintFormat.Name = "btnDesignPrintFormat"
        Me.btnDesignPrintFormat.Size = New System.Drawing.Size(97, 22)
        Me.btnDesignPrintFormat.Text = "Format"
        '
        'btnRestoreDefaultFormat
        '
        Me.btnRestoreDefaultFormat.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnRestoreDefaultFormat.Image = CType(resources.GetObject("btnRestoreDefaultFormat.Image"), System.Drawing.Image)
        Me.btnRestoreDefaultFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRestoreDefaultFormat.Name = "btnRestoreDefaultFormat"
        Me.btnRestoreDefaultFormat.Size = New System.Drawing.Size(97, 22)
        Me.btnRestoreDefaultFormat.Text = "Defoult"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(17, 22)
        Me.ToolStripLabel4.Text = "  "
        '
        'btnExportToDataFile
        '
        Me.btnExportToDataFile.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnExportToDataFile.Image = CType(resources.GetObject("btnExportToDataFile.Image"), System.Drawing.Image)
        Me.btnExportToDataFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToDataFile.Name = "btnExportToDataFile"
        Me.btnExportToDataFile.Size = New System.Drawing.Size(109, 22)
        Me.btnExportToDataFile.Text = "Export DATA"
        '
        'btnImportFromDataFile
        '
        Me.btnImportFromDataFile.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnImportFromDataFile.Image = CType(resources.GetObject("btnImportFromDataFile.Image"), System.Drawing.Image)
        Me.btnImportFromDataFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportFromDataFile.Name = "btnImportFromDataFile"
        Me.btnImportFromDataFile.Size = New System.Drawing.Size(109, 22)
        Me.btnImportFromDataFile.Text = "Import DATA"
        '
        'frmFRReport_preview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(777, 530)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PreviewControl1)
        Me.KeyPreview = True
        Me.Name = "frmFRReport_preview"
        Me.Text = "Preview"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PreviewControl1 As FastReport.Preview.PreviewControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDesignPrintFormat As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRestoreDefaultFormat As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnExportToDataFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImportFromDataFile As System.Windows.Forms.ToolStripButton
End Class
