<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMAbout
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pbWindow = New System.Windows.Forms.PictureBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.labelWebSite = New System.Windows.Forms.Label
        Me.labelEmail = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.labelWebSiteValue = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.labelWarning = New System.Windows.Forms.RichTextBox
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Trebuchet MS", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(95, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SolleVik"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(224, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "v9.0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(87, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(191, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Sistem informatizat de mngimea finanelor"
        '
        'pbWindow
        '
        Me.pbWindow.Location = New System.Drawing.Point(12, 12)
        Me.pbWindow.Name = "pbWindow"
        Me.pbWindow.Size = New System.Drawing.Size(57, 52)
        Me.pbWindow.TabIndex = 3
        Me.pbWindow.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnOK.Location = New System.Drawing.Point(111, 236)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(73, 25)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'labelWebSite
        '
        Me.labelWebSite.AutoSize = True
        Me.labelWebSite.Location = New System.Drawing.Point(47, 77)
        Me.labelWebSite.Name = "labelWebSite"
        Me.labelWebSite.Size = New System.Drawing.Size(65, 12)
        Me.labelWebSite.TabIndex = 5
        Me.labelWebSite.Text = "Web Site :"
        '
        'labelEmail
        '
        Me.labelEmail.AutoSize = True
        Me.labelEmail.Location = New System.Drawing.Point(47, 100)
        Me.labelEmail.Name = "labelEmail"
        Me.labelEmail.Size = New System.Drawing.Size(65, 12)
        Me.labelEmail.TabIndex = 6
        Me.labelEmail.Text = "E-mail:       "
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.DimGray
        Me.Label11.Location = New System.Drawing.Point(21, 133)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(248, 1)
        Me.Label11.TabIndex = 33
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(22, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(248, 1)
        Me.Label6.TabIndex = 32
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.DimGray
        Me.Label7.Location = New System.Drawing.Point(21, 216)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(248, 1)
        Me.Label7.TabIndex = 35
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(22, 215)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(248, 1)
        Me.Label8.TabIndex = 34
        '
        'labelWebSiteValue
        '
        Me.labelWebSiteValue.AutoSize = True
        Me.labelWebSiteValue.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labelWebSiteValue.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.labelWebSiteValue.ForeColor = System.Drawing.Color.Blue
        Me.labelWebSiteValue.Location = New System.Drawing.Point(117, 76)
        Me.labelWebSiteValue.Name = "labelWebSiteValue"
        Me.labelWebSiteValue.Size = New System.Drawing.Size(83, 12)
        Me.labelWebSiteValue.TabIndex = 36
        Me.labelWebSiteValue.Text = "www.software.example"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(119, 100)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(140, 14)
        Me.TextBox1.TabIndex = 37
        Me.TextBox1.Text = "office@software.example"
        '
        'labelWarning
        '
        Me.labelWarning.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.labelWarning.Location = New System.Drawing.Point(23, 141)
        Me.labelWarning.Name = "labelWarning"
        Me.labelWarning.ReadOnly = True
        Me.labelWarning.Size = New System.Drawing.Size(247, 72)
        Me.labelWarning.TabIndex = 38
        Me.labelWarning.TabStop = False
        Me.labelWarning.Text = "Acest program de calculator este protejat prin legea dreptului de autor i tratate" & _
            " internationale. Orice reproducere sau distribuire partiala sau integrala ne aut" & _
            "orizata, este interzisa, si se pedepseste cu pana la 7 ani inchisoare i/sau amen" & _
            "da maxima de 20.000"
        '
        'frmSMAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.labelWarning)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.labelWebSiteValue)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.labelEmail)
        Me.Controls.Add(Me.labelWebSite)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pbWindow)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMAbout"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Info"
        CType(Me.pbWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbWindow As System.Windows.Forms.PictureBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents labelWebSite As System.Windows.Forms.Label
    Friend WithEvents labelEmail As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents labelWebSiteValue As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents labelWarning As System.Windows.Forms.RichTextBox
End Class
