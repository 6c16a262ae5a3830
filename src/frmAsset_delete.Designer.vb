<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAsset_delete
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
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.fReduced = New System.Windows.Forms.CheckBox()
        Me.labelNotice = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.strAssetID = New SolleVik.Controls2.InputTextBox()
        Me.strLayPlace = New SolleVik.Controls2.InputTextBox()
        Me.labelAssetID = New SolleVik.FieldLabel()
        Me.strUseDepartment = New SolleVik.Controls2.InputTextBox()
        Me.labelAssetName = New SolleVik.FieldLabel()
        Me.strDepositaryPerson = New SolleVik.Controls2.InputTextBox()
        Me.labelAssetType = New SolleVik.FieldLabel()
        Me.strCurrentStatus = New SolleVik.Controls2.InputTextBox()
        Me.strModelNumber = New SolleVik.Controls2.InputTextBox()
        Me.labelModelNumber = New SolleVik.FieldLabel()
        Me.labelCurrentStatus = New SolleVik.FieldLabel()
        Me.labelLayPlace = New SolleVik.FieldLabel()
        Me.strAssetName = New SolleVik.Controls2.InputTextBox()
        Me.labelUseDepartment = New SolleVik.FieldLabel()
        Me.labelDepositaryPerson = New SolleVik.FieldLabel()
        Me.strAssetType = New SolleVik.Controls2.InputTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.labelReduceType_remark = New System.Windows.Forms.Label()
        Me.btnInputReduceDate = New System.Windows.Forms.Button()
        Me.strReduceType = New SolleVik.OutlinedComboBox()
        Me.strReduceResponsiblePerson = New SolleVik.OutlinedComboBox()
        Me.labelReduceDescription = New SolleVik.FieldLabel()
        Me.strReduceDescription = New SolleVik.Controls2.InputTextBox()
        Me.dtmReduceDate = New SolleVik.Controls2.InputTextBox()
        Me.labelReduceResponsiblePerson = New SolleVik.FieldLabel()
        Me.labelReduceDate = New SolleVik.FieldLabel()
        Me.labelReduceType = New SolleVik.FieldLabel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(15, 293)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(120, 23)
        Me.btnDelete.TabIndex = 22
        Me.btnDelete.TabStop = False
        Me.btnDelete.Text = "删除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(216, 293)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(168, 23)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "保存"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(460, 293)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(63, 23)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "关闭"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'fReduced
        '
        Me.fReduced.AutoSize = True
        Me.fReduced.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fReduced.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fReduced.Location = New System.Drawing.Point(15, 9)
        Me.fReduced.Name = "fReduced"
        Me.fReduced.Size = New System.Drawing.Size(87, 18)
        Me.fReduced.TabIndex = 35
        Me.fReduced.Text = "已减少资产"
        Me.fReduced.UseVisualStyleBackColor = True
        '
        'labelNotice
        '
        Me.labelNotice.Location = New System.Drawing.Point(304, 1)
        Me.labelNotice.Name = "labelNotice"
        Me.labelNotice.Size = New System.Drawing.Size(222, 29)
        Me.labelNotice.TabIndex = 44
        Me.labelNotice.Text = "标识（*）为必输项"
        Me.labelNotice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.strAssetID)
        Me.Panel1.Controls.Add(Me.strLayPlace)
        Me.Panel1.Controls.Add(Me.labelAssetID)
        Me.Panel1.Controls.Add(Me.strUseDepartment)
        Me.Panel1.Controls.Add(Me.labelAssetName)
        Me.Panel1.Controls.Add(Me.strDepositaryPerson)
        Me.Panel1.Controls.Add(Me.labelAssetType)
        Me.Panel1.Controls.Add(Me.strCurrentStatus)
        Me.Panel1.Controls.Add(Me.strModelNumber)
        Me.Panel1.Controls.Add(Me.labelModelNumber)
        Me.Panel1.Controls.Add(Me.labelCurrentStatus)
        Me.Panel1.Controls.Add(Me.labelLayPlace)
        Me.Panel1.Controls.Add(Me.strAssetName)
        Me.Panel1.Controls.Add(Me.labelUseDepartment)
        Me.Panel1.Controls.Add(Me.labelDepositaryPerson)
        Me.Panel1.Controls.Add(Me.strAssetType)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(537, 127)
        Me.Panel1.TabIndex = 49
        '
        'strAssetID
        '
        Me.strAssetID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAssetID.Enabled = False
        Me.strAssetID.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strAssetID.Location = New System.Drawing.Point(121, 9)
        Me.strAssetID.MaxLength = 50
        Me.strAssetID.Multiline = True
        Me.strAssetID.Name = "strAssetID"
        Me.strAssetID.Size = New System.Drawing.Size(122, 20)
        Me.strAssetID.TabIndex = 2
        Me.strAssetID.TabStop = False
        Me.strAssetID.WordWrap = False
        '
        'strLayPlace
        '
        Me.strLayPlace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strLayPlace.Enabled = False
        Me.strLayPlace.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strLayPlace.Location = New System.Drawing.Point(426, 35)
        Me.strLayPlace.Multiline = True
        Me.strLayPlace.Name = "strLayPlace"
        Me.strLayPlace.Size = New System.Drawing.Size(100, 20)
        Me.strLayPlace.TabIndex = 48
        Me.strLayPlace.TabStop = False
        '
        'labelAssetID
        '
        Me.labelAssetID.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAssetID.Location = New System.Drawing.Point(12, 11)
        Me.labelAssetID.Name = "labelAssetID"
        Me.labelAssetID.Size = New System.Drawing.Size(109, 18)
        Me.labelAssetID.TabIndex = 3
        Me.labelAssetID.Text = "资产编号："
        '
        'strUseDepartment
        '
        Me.strUseDepartment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strUseDepartment.Enabled = False
        Me.strUseDepartment.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strUseDepartment.Location = New System.Drawing.Point(426, 62)
        Me.strUseDepartment.Multiline = True
        Me.strUseDepartment.Name = "strUseDepartment"
        Me.strUseDepartment.Size = New System.Drawing.Size(100, 20)
        Me.strUseDepartment.TabIndex = 47
        Me.strUseDepartment.TabStop = False
        '
        'labelAssetName
        '
        Me.labelAssetName.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAssetName.Location = New System.Drawing.Point(12, 38)
        Me.labelAssetName.Name = "labelAssetName"
        Me.labelAssetName.Size = New System.Drawing.Size(109, 18)
        Me.labelAssetName.TabIndex = 5
        Me.labelAssetName.Text = "资产名称："
        '
        'strDepositaryPerson
        '
        Me.strDepositaryPerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strDepositaryPerson.Enabled = False
        Me.strDepositaryPerson.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strDepositaryPerson.Location = New System.Drawing.Point(426, 89)
        Me.strDepositaryPerson.MaxLength = 50
        Me.strDepositaryPerson.Multiline = True
        Me.strDepositaryPerson.Name = "strDepositaryPerson"
        Me.strDepositaryPerson.Size = New System.Drawing.Size(100, 20)
        Me.strDepositaryPerson.TabIndex = 46
        Me.strDepositaryPerson.TabStop = False
        Me.strDepositaryPerson.WordWrap = False
        '
        'labelAssetType
        '
        Me.labelAssetType.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelAssetType.Location = New System.Drawing.Point(12, 65)
        Me.labelAssetType.Name = "labelAssetType"
        Me.labelAssetType.Size = New System.Drawing.Size(109, 18)
        Me.labelAssetType.TabIndex = 7
        Me.labelAssetType.Text = "资产类别："
        '
        'strCurrentStatus
        '
        Me.strCurrentStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strCurrentStatus.Enabled = False
        Me.strCurrentStatus.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strCurrentStatus.Location = New System.Drawing.Point(426, 8)
        Me.strCurrentStatus.MaxLength = 50
        Me.strCurrentStatus.Multiline = True
        Me.strCurrentStatus.Name = "strCurrentStatus"
        Me.strCurrentStatus.Size = New System.Drawing.Size(100, 20)
        Me.strCurrentStatus.TabIndex = 45
        Me.strCurrentStatus.TabStop = False
        Me.strCurrentStatus.WordWrap = False
        '
        'strModelNumber
        '
        Me.strModelNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strModelNumber.Enabled = False
        Me.strModelNumber.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strModelNumber.Location = New System.Drawing.Point(121, 90)
        Me.strModelNumber.MaxLength = 50
        Me.strModelNumber.Multiline = True
        Me.strModelNumber.Name = "strModelNumber"
        Me.strModelNumber.Size = New System.Drawing.Size(122, 20)
        Me.strModelNumber.TabIndex = 8
        Me.strModelNumber.TabStop = False
        Me.strModelNumber.WordWrap = False
        '
        'labelModelNumber
        '
        Me.labelModelNumber.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelModelNumber.Location = New System.Drawing.Point(12, 92)
        Me.labelModelNumber.Name = "labelModelNumber"
        Me.labelModelNumber.Size = New System.Drawing.Size(109, 18)
        Me.labelModelNumber.TabIndex = 9
        Me.labelModelNumber.Text = "资产型号："
        '
        'labelCurrentStatus
        '
        Me.labelCurrentStatus.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelCurrentStatus.Location = New System.Drawing.Point(300, 10)
        Me.labelCurrentStatus.Name = "labelCurrentStatus"
        Me.labelCurrentStatus.Size = New System.Drawing.Size(126, 18)
        Me.labelCurrentStatus.TabIndex = 16
        Me.labelCurrentStatus.Text = "资产现状："
        '
        'labelLayPlace
        '
        Me.labelLayPlace.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelLayPlace.Location = New System.Drawing.Point(300, 37)
        Me.labelLayPlace.Name = "labelLayPlace"
        Me.labelLayPlace.Size = New System.Drawing.Size(126, 18)
        Me.labelLayPlace.TabIndex = 17
        Me.labelLayPlace.Text = "放置地点："
        '
        'strAssetName
        '
        Me.strAssetName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAssetName.Enabled = False
        Me.strAssetName.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strAssetName.Location = New System.Drawing.Point(121, 36)
        Me.strAssetName.Multiline = True
        Me.strAssetName.Name = "strAssetName"
        Me.strAssetName.Size = New System.Drawing.Size(122, 20)
        Me.strAssetName.TabIndex = 41
        Me.strAssetName.TabStop = False
        '
        'labelUseDepartment
        '
        Me.labelUseDepartment.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelUseDepartment.Location = New System.Drawing.Point(300, 64)
        Me.labelUseDepartment.Name = "labelUseDepartment"
        Me.labelUseDepartment.Size = New System.Drawing.Size(126, 18)
        Me.labelUseDepartment.TabIndex = 20
        Me.labelUseDepartment.Text = "使用部门："
        '
        'labelDepositaryPerson
        '
        Me.labelDepositaryPerson.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelDepositaryPerson.Location = New System.Drawing.Point(300, 91)
        Me.labelDepositaryPerson.Name = "labelDepositaryPerson"
        Me.labelDepositaryPerson.Size = New System.Drawing.Size(126, 18)
        Me.labelDepositaryPerson.TabIndex = 21
        Me.labelDepositaryPerson.Text = "保管责任人："
        '
        'strAssetType
        '
        Me.strAssetType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strAssetType.Enabled = False
        Me.strAssetType.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strAssetType.Location = New System.Drawing.Point(121, 63)
        Me.strAssetType.Multiline = True
        Me.strAssetType.Name = "strAssetType"
        Me.strAssetType.Size = New System.Drawing.Size(122, 20)
        Me.strAssetType.TabIndex = 39
        Me.strAssetType.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightYellow
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.labelReduceType_remark)
        Me.Panel2.Controls.Add(Me.btnInputReduceDate)
        Me.Panel2.Controls.Add(Me.strReduceType)
        Me.Panel2.Controls.Add(Me.labelNotice)
        Me.Panel2.Controls.Add(Me.strReduceResponsiblePerson)
        Me.Panel2.Controls.Add(Me.labelReduceDescription)
        Me.Panel2.Controls.Add(Me.fReduced)
        Me.Panel2.Controls.Add(Me.strReduceDescription)
        Me.Panel2.Controls.Add(Me.dtmReduceDate)
        Me.Panel2.Controls.Add(Me.labelReduceResponsiblePerson)
        Me.Panel2.Controls.Add(Me.labelReduceDate)
        Me.Panel2.Controls.Add(Me.labelReduceType)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 127)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(537, 152)
        Me.Panel2.TabIndex = 50
        '
        'labelReduceType_remark
        '
        Me.labelReduceType_remark.AutoSize = True
        Me.labelReduceType_remark.BackColor = System.Drawing.Color.Teal
        Me.labelReduceType_remark.ForeColor = System.Drawing.Color.White
        Me.labelReduceType_remark.Location = New System.Drawing.Point(428, 55)
        Me.labelReduceType_remark.Margin = New System.Windows.Forms.Padding(0)
        Me.labelReduceType_remark.Name = "labelReduceType_remark"
        Me.labelReduceType_remark.Padding = New System.Windows.Forms.Padding(3)
        Me.labelReduceType_remark.Size = New System.Drawing.Size(107, 18)
        Me.labelReduceType_remark.TabIndex = 46
        Me.labelReduceType_remark.Text = "管理->数据字典"
        Me.labelReduceType_remark.Visible = False
        '
        'btnInputReduceDate
        '
        Me.btnInputReduceDate.Location = New System.Drawing.Point(246, 34)
        Me.btnInputReduceDate.Name = "btnInputReduceDate"
        Me.btnInputReduceDate.Size = New System.Drawing.Size(22, 21)
        Me.btnInputReduceDate.TabIndex = 45
        Me.btnInputReduceDate.TabStop = False
        Me.btnInputReduceDate.UseVisualStyleBackColor = True
        '
        'strReduceType
        '
        Me.strReduceType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strReduceType.FormattingEnabled = True
        Me.strReduceType.Location = New System.Drawing.Point(426, 34)
        Me.strReduceType.MaxLength = 50
        Me.strReduceType.Name = "strReduceType"
        Me.strReduceType.Size = New System.Drawing.Size(100, 20)
        Me.strReduceType.TabIndex = 1
        '
        'strReduceResponsiblePerson
        '
        Me.strReduceResponsiblePerson.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.strReduceResponsiblePerson.FormattingEnabled = True
        Me.strReduceResponsiblePerson.Location = New System.Drawing.Point(135, 61)
        Me.strReduceResponsiblePerson.MaxLength = 50
        Me.strReduceResponsiblePerson.Name = "strReduceResponsiblePerson"
        Me.strReduceResponsiblePerson.Size = New System.Drawing.Size(108, 20)
        Me.strReduceResponsiblePerson.TabIndex = 2
        '
        'labelReduceDescription
        '
        Me.labelReduceDescription.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelReduceDescription.Location = New System.Drawing.Point(31, 91)
        Me.labelReduceDescription.Name = "labelReduceDescription"
        Me.labelReduceDescription.Size = New System.Drawing.Size(104, 52)
        Me.labelReduceDescription.TabIndex = 42
        Me.labelReduceDescription.Text = "减少描述："
        '
        'strReduceDescription
        '
        Me.strReduceDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.strReduceDescription.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.strReduceDescription.Location = New System.Drawing.Point(135, 89)
        Me.strReduceDescription.Multiline = True
        Me.strReduceDescription.Name = "strReduceDescription"
        Me.strReduceDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.strReduceDescription.Size = New System.Drawing.Size(391, 54)
        Me.strReduceDescription.TabIndex = 3
        '
        'dtmReduceDate
        '
        Me.dtmReduceDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtmReduceDate.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.dtmReduceDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtmReduceDate.Location = New System.Drawing.Point(135, 35)
        Me.dtmReduceDate.MaxLength = 20
        Me.dtmReduceDate.Multiline = True
        Me.dtmReduceDate.Name = "dtmReduceDate"
        Me.dtmReduceDate.Size = New System.Drawing.Size(108, 20)
        Me.dtmReduceDate.TabIndex = 0
        '
        'labelReduceResponsiblePerson
        '
        Me.labelReduceResponsiblePerson.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelReduceResponsiblePerson.Location = New System.Drawing.Point(31, 63)
        Me.labelReduceResponsiblePerson.Name = "labelReduceResponsiblePerson"
        Me.labelReduceResponsiblePerson.Size = New System.Drawing.Size(104, 18)
        Me.labelReduceResponsiblePerson.TabIndex = 40
        Me.labelReduceResponsiblePerson.Text = "减少责任人："
        '
        'labelReduceDate
        '
        Me.labelReduceDate.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelReduceDate.Location = New System.Drawing.Point(32, 37)
        Me.labelReduceDate.Name = "labelReduceDate"
        Me.labelReduceDate.Size = New System.Drawing.Size(104, 18)
        Me.labelReduceDate.TabIndex = 36
        Me.labelReduceDate.Text = "减少日期："
        '
        'labelReduceType
        '
        Me.labelReduceType.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelReduceType.Location = New System.Drawing.Point(301, 36)
        Me.labelReduceType.Name = "labelReduceType"
        Me.labelReduceType.Size = New System.Drawing.Size(126, 18)
        Me.labelReduceType.TabIndex = 38
        Me.labelReduceType.Text = "减少类型："
        '
        'frmAsset_delete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(537, 327)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnDelete)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAsset_delete"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "删除资产"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents strAssetID As Controls2.InputTextBox
    Friend WithEvents labelAssetID As FieldLabel
    Friend WithEvents labelAssetName As FieldLabel
    Friend WithEvents strReduceResponsiblePerson As OutlinedComboBox
    Friend WithEvents labelAssetType As FieldLabel
    Friend WithEvents strReduceType As OutlinedComboBox
    Friend WithEvents labelModelNumber As FieldLabel
    Friend WithEvents strModelNumber As Controls2.InputTextBox
    Friend WithEvents labelLayPlace As FieldLabel
    Friend WithEvents labelCurrentStatus As FieldLabel
    Friend WithEvents labelDepositaryPerson As FieldLabel
    Friend WithEvents labelUseDepartment As FieldLabel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents strAssetType As Controls2.InputTextBox
    Friend WithEvents labelReduceType As FieldLabel
    Friend WithEvents labelReduceDate As FieldLabel
    Friend WithEvents dtmReduceDate As Controls2.InputTextBox
    Friend WithEvents fReduced As System.Windows.Forms.CheckBox
    Friend WithEvents strAssetName As Controls2.InputTextBox
    Friend WithEvents labelReduceResponsiblePerson As FieldLabel
    Friend WithEvents labelReduceDescription As FieldLabel
    Friend WithEvents strReduceDescription As Controls2.InputTextBox
    Friend WithEvents labelNotice As System.Windows.Forms.Label
    Friend WithEvents strLayPlace As Controls2.InputTextBox
    Friend WithEvents strUseDepartment As Controls2.InputTextBox
    Friend WithEvents strDepositaryPerson As Controls2.InputTextBox
    Friend WithEvents strCurrentStatus As Controls2.InputTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnInputReduceDate As System.Windows.Forms.Button
    Friend WithEvents labelReduceType_remark As System.Windows.Forms.Label
End Class
