<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Partial Class frmGLJournal_query
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents tsFormToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSelectNone As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvDataList_main As KeyNavigationGrid
    Friend WithEvents labelRemark As System.Windows.Forms.RichTextBox
    Friend WithEvents ContextMenuDGV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnShowVoucher As System.Windows.Forms.ToolStripButton
    Friend WithEvents pbProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents tabControlData As System.Windows.Forms.TabControl
    Friend WithEvents tpMain As System.Windows.Forms.TabPage
    Friend WithEvents tpDetail As System.Windows.Forms.TabPage
    Friend WithEvents dgvDataList_detail As KeyNavigationGrid
    Friend WithEvents btnExportExcel As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnExportDirectly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPrintFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPrintFormat1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPrintFormat2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPrintFormat3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPrintFormat4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPrintFormat5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents btnPrint_general As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_X1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_general_onlydata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_X1_onlydata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExportPrintFormat_X1_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPrintFormat_X1_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPrintFormat_X1_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPrintFormat_X1_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExportPrintFormat_X1_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExportPrintFormat_X1_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSetExportFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrint_more As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_07 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_08 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_09 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_99 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrint_more_15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnLastPrintFormat As System.Windows.Forms.ToolStripMenuItem
End Class
