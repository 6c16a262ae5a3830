' Declares the controls of a Windows form, mostly FieldLabel captions each paired with a combo box
' or text input, plus a check box and plain labels. It disposes the designer component container
' and builds four audit-text strings for each instance. The constructor creates the controls, then
' attaches the load and closing handlers. Option Compare Text makes every =, <, > and Like string
' comparison in this file ignore case.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAsset_edit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, the call comes from finalization, so the container is left
            ' alone because its components may already be finalized; a container that was never
            ' created is also skipped.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Because this runs in Finally, the base form is still disposed even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses bind to these controls; each FieldLabel is
    ''' declared just before the input it names.
    ''' </summary>
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents labelCurrentStatus As FieldLabel
    Friend WithEvents strCurrentStatus As OutlinedComboBox
    Friend WithEvents labelUseDepartment As FieldLabel
    Friend WithEvents strUseDepartment As OutlinedComboBox
    Friend WithEvents labelAddType As FieldLabel
    Friend WithEvents strAddType As OutlinedComboBox
    Friend WithEvents labelLayPlace As FieldLabel
    Friend WithEvents strLayPlace As OutlinedComboBox
    Friend WithEvents labelDepositaryPerson As FieldLabel
    Friend WithEvents strDepositaryPerson As OutlinedComboBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents panelReduce As System.Windows.Forms.Panel
    Friend WithEvents labelRemark As FieldLabel
    Friend WithEvents strRemark As Controls2.InputTextBox
    Friend WithEvents lableString1 As FieldLabel
    Friend WithEvents String1 As Controls2.InputTextBox
    Friend WithEvents labelString2 As FieldLabel
    Friend WithEvents String2 As Controls2.InputTextBox
    Friend WithEvents labelReduceDescription As FieldLabel
    Friend WithEvents strReduceDescription As Controls2.InputTextBox
    Friend WithEvents labelReduceResponsiblePerson As FieldLabel
    Friend WithEvents labelReduceType As FieldLabel
    Friend WithEvents labelReduceDate As FieldLabel
    Friend WithEvents dtmReduceDate As Controls2.InputTextBox
    Friend WithEvents fReduced As System.Windows.Forms.CheckBox
    Friend WithEvents labelNotice As System.Windows.Forms.Label
    Friend WithEvents strReduceResponsiblePerson As Controls2.InputTextBox
    Friend WithEvents strReduceType As Controls2.InputTextBox
    Friend WithEvents labelMonth As System.Windows.Forms.Label
    Friend WithEvents labelDepreciation_remark As System.Windows.Forms.Label
    Friend WithEvents labelAddType_remark As System.Windows.Forms.Label
    Friend WithEvents labelCurrentStatus_remark As System.Windows.Forms.Label
    Friend WithEvents labelAssetType_remark As System.Windows.Forms.Label
    Friend WithEvents labelAssetName_remark As System.Windows.Forms.Label

    ''' <summary>
    ''' These initializers run once per form instance, before the constructor body; each one passes
    ''' a numeric record code and two string-table entries to the audit-log formatter.
    ''' </summary>
    Private _assetIdText As String = Logging.AuditLog.FormatRecordText(611L, StringTable.GetString(241056), StringTable.GetString(241066))
    Private _assetNameText As String = Logging.AuditLog.FormatRecordText(612L, StringTable.GetString(241076), StringTable.GetString(241086))
    Private _assetTypeText As String = Logging.AuditLog.FormatRecordText(613L, StringTable.GetString(241096), StringTable.GetString(241106))
    Private _assetRemarkText As String = Logging.AuditLog.FormatRecordText(614L, StringTable.GetString(241116), StringTable.GetString(241126))

    Public Sub New()
        InitializeComponent()
        ' InitializeComponent must run first so every control exists before either handler can
        ' run; the handlers are attached here rather than through Handles clauses.
        AddHandler Me.Load, AddressOf LoadAssetFromGrid
        AddHandler Me.FormClosing, AddressOf HandleFormClosing
    End Sub

End Class
