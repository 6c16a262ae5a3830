' Holds the form's disposal logic, its control fields, image slots, voucher data adapters and
' tables, and a constructor that builds the controls through InitializeComponent. Option Compare
' Text makes string comparisons in this file case-insensitive and culture-aware.
Option Compare Text

Imports System.Data.OleDb
Imports SolleVik.Controls2
Imports SolleVik.Controls2.Umum
Imports SolleVik.Controls2.CashFlow
Imports System.Runtime.InteropServices.Marshal
Imports SolleVik.Controls2.AccessDB
Imports SolleVik.Controls2.MenuRole
Imports SolleVik.Controls2.WindowsGDI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGLJournal
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class dispose runs even if disposing the
        ' components throws.
        Try
            ' The components are released only on an explicit dispose, not from the finalizer, and
            ' only if a container was ever created.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents btnPrint_more_12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labelSplitter As System.Windows.Forms.Label
    Friend WithEvents panelWindowWidth As System.Windows.Forms.Panel
    Friend WithEvents btnLastPrintFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labelTip As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CloseForwardPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents checkPlaySaveSound As System.Windows.Forms.CheckBox

    Private _isInitialized As Boolean
    ''' <summary>
    ''' The page size defaults to 50 and is stored as a Short.
    ''' </summary>
    Private _pageSize As Short = 50

    Private JanuaryIcon As Image
    Private FebruaryIcon As Image
    Private MarchIcon As Image
    Private AprilIcon As Image
    Private MayIcon As Image
    Private JuneIcon As Image
    Private JulyIcon As Image
    Private AugustIcon As Image
    Private SeptemberIcon As Image
    Private OctoberIcon As Image
    Private NovemberIcon As Image
    Private DecemberIcon As Image

    ''' <summary>
    ''' The data tables are created along with the form, so they are never Nothing. The adapters
    ''' stay Nothing until they are assigned, so check them before calling Fill or Update.
    ''' </summary>
    Public mDA_voucherMain As OleDbDataAdapter
    Public mDT_voucherMain As New DataTable
    Public mDA_voucherSub As OleDbDataAdapter
    Public mDT_voucherSub As New DataTable

    ''' <summary>
    ''' ID of the voucher kept in memory slot 1 (temp_vouchersub rows, frmGLJournal_edit
    ''' memory1 Save/Load/Clear).
    ''' </summary>
    Public Const intMemory_voucherid As Integer = 1

    Private _bindingSource As New BindingSource

    Public mOperation As String
    Private _currentGrid As DataGridView

    ''' <summary>
    ''' InitializeComponent must run first, because the WithEvents control fields are Nothing until
    ''' it creates them.
    ''' </summary>
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

End Class
