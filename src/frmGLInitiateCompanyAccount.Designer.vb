Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLInitiateCompanyAccount
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents labelSave As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents labelCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents imageWindow As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageCode As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents pageCurrency As System.Windows.Forms.TabPage
    Friend WithEvents checkExistCompanyData As System.Windows.Forms.RadioButton
    Friend WithEvents checkImportBusinessTemplat As System.Windows.Forms.RadioButton
    Friend WithEvents dgvCodeList As KeyNavigationGrid
    Friend WithEvents intForthGradeLength As Controls2.InputTextBox
    Friend WithEvents labelForthGradeLength As FieldLabel
    Friend WithEvents intThirdGradeLength As Controls2.InputTextBox
    Friend WithEvents labelThirdGradeLength As FieldLabel
    Friend WithEvents intSecondGradeLength As Controls2.InputTextBox
    Friend WithEvents labelSecondGradeLength As FieldLabel
    Friend WithEvents intFirstGradeLength As Controls2.InputTextBox
    Friend WithEvents labelFirstGradeLength As FieldLabel
    Friend WithEvents labelBusinessType As FieldLabel
    Friend WithEvents comboBusinessType As OutlinedComboBox
    Friend WithEvents txtExistDataFile As Controls2.InputTextBox
    Friend WithEvents btnBrowseFile As System.Windows.Forms.Button
    Friend WithEvents txtDefaultCurrencyName As Controls2.InputTextBox
    Friend WithEvents labelDefaultCurrencyName As FieldLabel
    Friend WithEvents txtDefaultCurrencyCode As Controls2.InputTextBox
    Friend WithEvents labelDefaultCurrencyCode As FieldLabel
    Friend WithEvents intThirdGradeLength_default As Controls2.InputTextBox
    Friend WithEvents intSecondGradeLength_default As Controls2.InputTextBox
    Friend WithEvents labelTip As System.Windows.Forms.Label
End Class
