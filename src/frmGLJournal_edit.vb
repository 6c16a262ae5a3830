' Holds the control, data-table and binding-source fields of a Windows Forms window, along with
' its constructor and disposal. Construction runs InitializeComponent, and the WithEvents fields
' hold Nothing until something assigns them. The DataTable fields start empty and are paired with
' BindingSource objects that already exist when InitializeComponent runs, so tables can be
' attached to them later. Option Compare Text makes every string comparison written in this file,
' such as = and Like, ignore case. Disposal releases the component container and then the base
' form.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGLJournal_edit
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field lets methods with a Handles clause receive that control's events.
    ''' Assigning a different control to the field moves those handlers to the new control
    ''' automatically.
    ''' </summary>
    Friend WithEvents MainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents SaveButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents JournalIdLabel As System.Windows.Forms.Label
    Friend WithEvents DocMakerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DeleteCurrentRowButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AccountListGrid As System.Windows.Forms.DataGridView
    Friend WithEvents JournalIdField As Controls2.InputTextBox
    Friend WithEvents RemarkField As Controls2.InputTextBox
    Friend WithEvents HelpTipButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExtraInfoPanelField As Controls2.ExtraInfoPanel
    Friend WithEvents PriceField As Controls2.InputTextBox
    Friend WithEvents QuantityField As Controls2.InputTextBox
    Friend WithEvents UserDefine2Label As System.Windows.Forms.Label
    Friend WithEvents ExtraInfoLabel As System.Windows.Forms.Label
    Friend WithEvents UserDefine1Label As System.Windows.Forms.Label
    Friend WithEvents QuantityLabel As System.Windows.Forms.Label
    Friend WithEvents EmployeeIdLabel As System.Windows.Forms.Label
    Friend WithEvents PriceLabel As System.Windows.Forms.Label
    Friend WithEvents DepartmentIdLabel As System.Windows.Forms.Label
    Friend WithEvents ExchangeRateLabel As System.Windows.Forms.Label
    Friend WithEvents CompanyIdLabel As System.Windows.Forms.Label
    Friend WithEvents ShowEnterLabel As System.Windows.Forms.Label
    Friend WithEvents DateField As Controls2.InputTextBox
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents DocMakerLabel As System.Windows.Forms.Label
    Friend WithEvents RemarkLabel As System.Windows.Forms.Label
    Friend WithEvents AttachVoucherNumberHeader As OutlinedComboBox
    Friend WithEvents InputDateButton As System.Windows.Forms.Button
    Friend WithEvents VoucherContentGridField As KeyNavigationGrid
    Friend WithEvents ShowEnterField As Controls2.InputTextBox
    Friend WithEvents ExchangeRateField As Controls2.InputTextBox
    Friend WithEvents UserDefine2Field As Controls2.InputTextBox
    Friend WithEvents UserDefine1Field As Controls2.InputTextBox
    Friend WithEvents EmployeeIdField As Controls2.InputTextBox
    Friend WithEvents DepartmentIdField As Controls2.InputTextBox
    Friend WithEvents CompanyIdField As Controls2.InputTextBox
    Friend WithEvents InputCompanyIdButton As System.Windows.Forms.Button
    Friend WithEvents UnitLabel As System.Windows.Forms.Label
    Friend WithEvents CurrencyLabel As System.Windows.Forms.Label
    Friend WithEvents InputUserDefine2Button As System.Windows.Forms.Button
    Friend WithEvents InputUserDefine1Button As System.Windows.Forms.Button
    Friend WithEvents InputEmployeeIdButton As System.Windows.Forms.Button
    Friend WithEvents InputDepartmentIdButton As System.Windows.Forms.Button
    Friend WithEvents MoveUpButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AccountDetailButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChangeDebitCreditButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AutoBalanceButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolbarSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseForwardProfitCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EmployeeIdDescField As Controls2.InputTextBox
    Friend WithEvents CompanyIdDescField As Controls2.InputTextBox
    Friend WithEvents RightBoxField As Controls2.InputTextBox
    Friend WithEvents CreditSumField As Controls2.InputTextBox
    Friend WithEvents DebitSumField As Controls2.InputTextBox
    Friend WithEvents SummaryField As Controls2.InputTextBox
    Friend WithEvents AttachVoucherFooterCaptionField As Controls2.InputTextBox
    Friend WithEvents AttachVoucherHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents AttachVoucherFooterField As Controls2.InputTextBox
    Friend WithEvents DigestGrid As System.Windows.Forms.DataGridView
    Friend WithEvents AutoAppendDigestCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ShowDigestSelectListCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FindAccountIdButton As System.Windows.Forms.Button
    Friend WithEvents Error2Label As System.Windows.Forms.Label
    Friend WithEvents Error1Label As System.Windows.Forms.Label
    Friend WithEvents Error4Label As System.Windows.Forms.Label
    Friend WithEvents Error3Label As System.Windows.Forms.Label
    Friend WithEvents MainToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorPanel As System.Windows.Forms.Panel
    Friend WithEvents ShowErrorNoticeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GetCodeBalanceButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MemoryLabel As System.Windows.Forms.Label
    Friend WithEvents memory1Save As System.Windows.Forms.Label
    Friend WithEvents Memory1ClearLabel As System.Windows.Forms.Label
    Friend WithEvents Memory1LoadLabel As System.Windows.Forms.Label
    Friend WithEvents Memory2ClearLabel As System.Windows.Forms.Label
    Friend WithEvents Memory2LoadLabel As System.Windows.Forms.Label
    Friend WithEvents Memory2SaveLabel As System.Windows.Forms.Label

    ''' <summary>
    ''' Public, so code outside the form can read or replace this table. It holds Nothing until
    ''' assigned.
    ''' </summary>
    Public mDT_vouchersub As System.Data.DataTable

    ''' <summary>
    ''' The literal yields two characters, an apostrophe and a double quote, because a doubled quote
    ''' inside a VB string stands for one quote.
    ''' </summary>
    Const QuoteChars As String = "'""" '禁止输入的非法字符 缩小为方向符号、引号
    ''' <summary>
    ''' Declared without New, so it stays Nothing until assigned, unlike the BindingSource fields
    ''' further down that are created by their initializers.
    ''' </summary>
    Dim _voucherBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Starts True on each new form. Being Public, it can be changed from outside the form.
    ''' </summary>
    Public mfTriggerEvent As Boolean = True

    Private ErrorIcon As System.Drawing.Image
    Private WarningIcon As System.Drawing.Image
    Private InfoIcon As System.Drawing.Image

    ''' <summary>
    ''' Starts False on every new instance.
    ''' </summary>
    Private IsInitialized As Boolean = False

#Region "摘要表"

    ''' <summary>
    ''' Starts as Nothing. DigestBindingSource beside it is built by its field initializer, which
    ''' runs before the constructor body, so it already exists when InitializeComponent is called.
    ''' </summary>
    Private DigestTable As System.Data.DataTable
    Private DigestBindingSource As New System.Windows.Forms.BindingSource

#End Region

    ''' <summary>
    ''' A DataGridView can reuse one editing text box across cells. Because these fields are
    ''' WithEvents, storing the current editing control here attaches its Handles methods to that
    ''' control and detaches them from the previous one.
    ''' </summary>
    Friend WithEvents AccountIdEditingControl As System.Windows.Forms.DataGridViewTextBoxEditingControl
    Friend WithEvents DigestEditingControl As System.Windows.Forms.DataGridViewTextBoxEditingControl

    ''' <summary>
    ''' Like DigestTable, these tables start as Nothing while their binding sources are created up
    ''' front. A table can later be set as a DataSource without building a new binding source.
    ''' </summary>
    Private AccountTable As System.Data.DataTable
    Private DepartmentTable As System.Data.DataTable
    Private AccountBindingSource As New System.Windows.Forms.BindingSource
    Private DepartmentBindingSource As New System.Windows.Forms.BindingSource

    ''' <summary>
    ''' Field initializers, including the BindingSource ones, have already run by the time
    ''' InitializeComponent is called here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' disposing is False when this is reached from finalization, where managed objects
            ' must not be touched. The Nothing check covers a form whose container was never
            ' created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
