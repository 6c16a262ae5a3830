<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMWaiting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.labelNotice = New System.Windows.Forms.Label
        Me.labelJob = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(268, 32)
        Me.Label1.TabIndex = 0
        '
        'labelNotice
        '
        Me.labelNotice.BackColor = System.Drawing.Color.LightYellow
        Me.labelNotice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelNotice.ForeColor = System.Drawing.Color.Black
        Me.labelNotice.Location = New System.Drawing.Point(5, 5)
        Me.labelNotice.Name = "labelNotice"
        Me.labelNotice.Size = New System.Drawing.Size(266, 30)
        Me.labelNotice.TabIndex = 1
        Me.labelNotice.Text = "Processing"
        Me.labelNotice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelJob
        '
        Me.labelJob.BackColor = System.Drawing.Color.Transparent
        Me.labelJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelJob.ForeColor = System.Drawing.Color.White
        Me.labelJob.Location = New System.Drawing.Point(6, 38)
        Me.labelJob.Name = "labelJob"
        Me.labelJob.Size = New System.Drawing.Size(264, 15)
        Me.labelJob.TabIndex = 2
        Me.labelJob.Text = "job"
        Me.labelJob.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSMWaiting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkCyan
        Me.ClientSize = New System.Drawing.Size(276, 54)
        Me.ControlBox = False
        Me.Controls.Add(Me.labelJob)
        Me.Controls.Add(Me.labelNotice)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSMWaiting"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMS Waiting"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents labelNotice As System.Windows.Forms.Label
    Friend WithEvents labelJob As System.Windows.Forms.Label
End Class
