<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFRVoucher_preview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFRVoucher_preview))
        Dim DesignerSettings1 As FastReport.Design.DesignerSettings = New FastReport.Design.DesignerSettings()
        Dim DesignerRestrictions1 As FastReport.Design.DesignerRestrictions = New FastReport.Design.DesignerRestrictions()
        Dim EmailSettings1 As FastReport.Export.Email.EmailSettings = New FastReport.Export.Email.EmailSettings()
        Dim PreviewSettings1 As FastReport.PreviewSettings = New FastReport.PreviewSettings()
        Dim ReportSettings1 As FastReport.ReportSettings = New FastReport.ReportSettings()
        Me.PreviewControl1 = New FastReport.Preview.PreviewControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.labelPageRecordCount = New System.Windows.Forms.ToolStripLabel()
        Me.cbRecordsInOnePage = New System.Windows.Forms.ToolStripComboBox()
        Me.labelCopies = New System.Windows.Forms.ToolStripLabel()
        Me.cbCopies = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.btnDesignPrintFormat = New System.Windows.Forms.ToolStripButton()
        Me.btnRestoreDefaultFormat = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.btnExportToDataFile = New System.Windows.Forms.ToolStripButton()
        Me.btnImportFromDataFile = New System.Windows.Forms.ToolStripButton()
        Me.EnvironmentSettings1 = New FastReport.EnvironmentSettings()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewControl1
        '
        Me.PreviewControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreviewControl1.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.PreviewControl1.Buttons = CType((((FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Save) _
            Or FastReport.PreviewButtons.Find) _
            Or FastReport.PreviewButtons.Zoom) _
            Or FastReport.PreviewButtons.Navigator, FastReport.PreviewButtons)
        Me.PreviewControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.PreviewControl1.Location = New System.Drawing.Point(0, 27)
        Me.PreviewControl1.Name = "PreviewControl1"
        Me.PreviewControl1.Size = New System.Drawing.Size(777, 503)
        Me.PreviewControl1.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labelPageRecordCount, Me.cbRecordsInOnePage, Me.labelCopies, Me.cbCopies, Me.ToolStripLabel2, Me.btnDesignPrintFormat, Me.btnRestoreDefaultFormat, Me.ToolStripLabel4, Me.btnExportToDataFile, Me.btnImportFromDataFile})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(777, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'labelPageRecordCount
        '
        Me.labelPageRecordCount.Name = "labelPageRecordCount"
        Me.labelPageRecordCount.Size = New System.Drawing.Size(77, 22)
        Me.labelPageRecordCount.Text = "Изображ. на"
        '
        'cbRecordsInOnePage
        '
        Me.cbRecordsInOnePage.AutoSize = False
        Me.cbRecordsInOnePage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRecordsInOnePage.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72"})
        Me.cbRecordsInOnePage.MaxLength = 3
        Me.cbRecordsInOnePage.Name = "cbRecordsInOnePage"
        Me.cbRecordsInOnePage.Size = New System.Drawing.Size(40, 20)
        '
        'labelCopies
        '
        Me.labelCopies.Name = "labelCopies"
        Me.labelCopies.Size = New System.Drawing.Size(53, 22)
        Me.labelCopies.Text = "Копия на"
        '
        'cbCopies
        '
        Me.cbCopies.AutoSize = False
        Me.cbCopies.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCopies.DropDownWidth = 40
        Me.cbCopies.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cbCopies.MaxLength = 2
        Me.cbCopies.Name = "cbCopies"
        Me.cbCopies.Size = New System.Drawing.Size(40, 20)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(17, 22)
        Me.ToolStripLabel2.Text = "Е"
        '
        'btnDesignPrintFormat
        '
        Me.btnDesignPrintFormat.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnDesignPrintFormat.Image = CType(resources.GetObject("btnDesignPrintFormat.Image"), System.Drawing.Image)
        Me.btnDesignPrintFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDesignPrintFormat.Name = "btnDesignPrintFormat"
        Me.btnDesignPrintFormat.Size = New System.Drawing.Size(97, 22)
        Me.btnDesignPrintFormat.Text = "Дизайн..."
        '
        'btnRestoreDefaultFormat
        '
        Me.btnRestoreDefaultFormat.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnRestoreDefaultFormat.Image = CType(resources.GetObject("btnRestoreDefaultFormat.Image"), System.Drawing.Image)
        Me.btnRestoreDefaultFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRestoreDefaultFormat.Name = "btnRestoreDefaultFormat"
        Me.btnRestoreDefaultFormat.Size = New System.Drawing.Size(97, 22)
        Me.btnRestoreDefaultFormat.Text = "По подразб."
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(17, 22)
        Me.ToolStripLabel4.Text = "И"
        '
        'btnExportToDataFile
        '
        Me.btnExportToDataFile.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnExportToDataFile.Image = CType(resources.GetObject("btnExportToDataFile.Image"), System.Drawing.Image)
        Me.btnExportToDataFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExportToDataFile.Name = "btnExportToDataFile"
        Me.btnExportToDataFile.Size = New System.Drawing.Size(109, 22)
        Me.btnExportToDataFile.Text = "Екс в .frv"
        '
        'btnImportFromDataFile
        '
        Me.btnImportFromDataFile.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.btnImportFromDataFile.Image = CType(resources.GetObject("btnImportFromDataFile.Image"), System.Drawing.Image)
        Me.btnImportFromDataFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportFromDataFile.Name = "btnImportFromDataFile"
        Me.btnImportFromDataFile.Size = New System.Drawing.Size(109, 22)
        Me.btnImportFromDataFile.Text = "Вън от .frv"
        '
        'EnvironmentSettings1
        '
        DesignerSettings1.ApplicationConnection = Nothing
        DesignerSettings1.DefaultFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        DesignerSettings1.Icon = CType(resources.GetObject("DesignerSettings1.Icon"), System.Drawing.Icon)
        DesignerSettings1.Restrictions = DesignerRestrictions1
        DesignerSettings1.Text = ""
        Me.EnvironmentSettings1.DesignerSettings = DesignerSettings1
        EmailSettings1.Address = ""
        EmailSettings1.Host = ""
        EmailSettings1.MessageTemplate = ""
        EmailSettings1.Name = ""
        EmailSettings1.Password = ""
        EmailSettings1.UserName = ""
        Me.EnvironmentSettings1.EmailSettings = EmailSettings1
        PreviewSettings1.Buttons = CType((((((FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Open) _
            Or FastReport.PreviewButtons.Save) _
            Or FastReport.PreviewButtons.Find) _
            Or FastReport.PreviewButtons.Zoom) _
            Or FastReport.PreviewButtons.Watermark) _
            Or FastReport.PreviewButtons.Navigator, FastReport.PreviewButtons)
        PreviewSettings1.FastScrolling = True
        PreviewSettings1.Icon = CType(resources.GetObject("PreviewSettings1.Icon"), System.Drawing.Icon)
        PreviewSettings1.Text = ""
        Me.EnvironmentSettings1.PreviewSettings = PreviewSettings1
        Me.EnvironmentSettings1.ReportSettings = ReportSettings1
        Me.EnvironmentSettings1.UIStyle = FastReport.Utils.UIStyle.Office2007Blue
        '
        'frmFRVoucher_preview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(777, 530)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PreviewControl1)
        Me.KeyPreview = True
        Me.Name = "frmFRVoucher_preview"
        Me.Text = "Визуализация"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PreviewControl1 As FastReport.Preview.PreviewControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDesignPrintFormat As System.Windows.Forms.ToolStripButton
    Friend WithEvents labelPageRecordCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cbRecordsInOnePage As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnRestoreDefaultFormat As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents labelCopies As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cbCopies As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnExportToDataFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImportFromDataFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents EnvironmentSettings1 As FastReport.EnvironmentSettings
End Class
