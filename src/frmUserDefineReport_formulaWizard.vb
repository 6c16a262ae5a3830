' Declares the controls of a formula-building form: a list of math functions with six numbered
' parameter inputs and their labels, an absolute-value parameter input, start and end cell inputs,
' a second list of miscellaneous functions, description labels and formula-entry buttons. Option
' Compare Text makes string comparisons in this file ignore case.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUserDefineReport_formulaWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent assigns it, so any
    ''' code that touches the controls relies on this constructor having run it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the container throws.
        Try
            ' The container is released only on an explicit dispose, and the Nothing check covers
            ' a form that never created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and the attachment follows
    ''' whatever control is assigned to the field.
    ''' </summary>
    Friend WithEvents txtMathPrm1 As Controls2.InputTextBox
    Friend WithEvents listMathFunction As System.Windows.Forms.ListView
    Friend WithEvents btnEnterFormula_math As System.Windows.Forms.Button
    Friend WithEvents labelMathPrm1 As FieldLabel
    Friend WithEvents labelFunctionDesc1 As System.Windows.Forms.Label
    Friend WithEvents txtMathPrm6 As Controls2.InputTextBox
    Friend WithEvents labelMathPrm6 As FieldLabel
    Friend WithEvents txtMathPrm5 As Controls2.InputTextBox
    Friend WithEvents labelMathPrm5 As FieldLabel
    Friend WithEvents txtMathPrm4 As Controls2.InputTextBox

    Friend WithEvents labelMathPrm4 As FieldLabel

    Friend WithEvents txtMathPrm3 As Controls2.InputTextBox
    Friend WithEvents labelMathPrm3 As FieldLabel
    Friend WithEvents txtMathPrm2 As Controls2.InputTextBox
    Friend WithEvents labelMathPrm2 As FieldLabel
    Friend WithEvents txtAbsPrm As Controls2.InputTextBox
    Friend WithEvents labelAbsPrm As FieldLabel

    Friend WithEvents txtEndCell As Controls2.InputTextBox
    Friend WithEvents labelEndCell As FieldLabel
    Friend WithEvents txtStartCell As Controls2.InputTextBox
    Friend WithEvents labelStartCell As FieldLabel

    Friend WithEvents labelFunctionDesc4 As System.Windows.Forms.Label
    Friend WithEvents listMiscFunction As System.Windows.Forms.ListView
    Friend WithEvents btnEnterFormula4 As System.Windows.Forms.Button

    ''' <summary>
    ''' Both indexes start at zero until code assigns them.
    ''' </summary>
    Private _mathFunctionIndex As Integer
    Private _cashFlowIndex As Integer

End Class
