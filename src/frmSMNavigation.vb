' Holds the designer-side declarations for a navigation form: the controls it shows, its
' constructor and its Dispose override. Option Compare Text makes every = and Like string
' comparison written in this file ignore case, so "Abc" = "abc" is True here. That setting covers
' only this file, so other partial parts of the class compare by their own Option Compare. The
' constructor calls the base Form constructor and then InitializeComponent. Dispose releases the
' component container before the base form cleans up. Two string fields at the end start empty and
' are shared by every part of the class.
Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmSMNavigation
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Public and parameterless, so the form can be created with New frmSMNavigation() and by
    ''' designer tooling.
    ''' </summary>
    Public Sub New()
        ' MyBase.New() must come first. VB runs the field initializers right after it, so
        ' _currentInput and _activeItem are already "" before InitializeComponent runs.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally ensures MyBase.Dispose runs even if disposing the container throws.
        ' Without it, the base form could keep its window handle and child controls alive.
        Try
            ' disposing is False when the call comes from the finalizer. Managed objects such as
            ' the container may already be finalized then, so they are touched only when disposing
            ' is True. AndAlso short-circuits, so a container that was never created is skipped
            ' instead of raising a NullReferenceException.
            If disposing AndAlso _components IsNot Nothing Then
                ' Disposing the container also disposes every component that was added to it.
                _components.Dispose()
            End If
        Finally
            ' The base call always receives the original disposing flag, so the form's own cleanup
            ' follows the same managed or finalizer path.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Unlike the other controls, this one is Private, so only code in this class (any of its
    ''' partial files) can reach it. WithEvents lets Handles clauses bind to its Tick event.
    ''' Assigning a new Timer to the field moves those handlers from the old instance to the new
    ''' one.
    ''' </summary>
    Private WithEvents _registerPayStatusTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Every WithEvents field here is Nothing until it is assigned, so any handler or code that
    ''' reads it before then raises a NullReferenceException. Friend access makes these controls
    ''' reachable from anywhere in the same assembly, not only from this form.
    ''' </summary>
    Friend WithEvents _functionGroup05Panel As System.Windows.Forms.Panel
    Friend WithEvents _menuBackground1Label As System.Windows.Forms.Label
    Friend WithEvents _menuBackground2Label As System.Windows.Forms.Label
    Friend WithEvents _webLinkLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' These title labels and the item labels below use matching two-digit suffixes, 01 to 08, the
    ''' same digits that appear in the panel and function field names.
    ''' </summary>
    Friend WithEvents _menuTitle01Label As System.Windows.Forms.Label
    Friend WithEvents _menuTitle02Label As System.Windows.Forms.Label
    Friend WithEvents _menuTitle03Label As System.Windows.Forms.Label
    Friend WithEvents _menuTitle04Label As System.Windows.Forms.Label
    Friend WithEvents _menuTitle05Label As System.Windows.Forms.Label
    Friend WithEvents _menuTitle06Label As System.Windows.Forms.Label
    Friend WithEvents _menuTitle07Label As System.Windows.Forms.Label
    Friend WithEvents _menuTitle08Label As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared as Label, not Button, so these cannot take focus or be activated with the keyboard
    ''' the way a Button can. Mouse clicks still raise Click.
    ''' </summary>
    Friend WithEvents _menuItem01Label As System.Windows.Forms.Label
    Friend WithEvents _menuItem02Label As System.Windows.Forms.Label
    Friend WithEvents _menuItem03Label As System.Windows.Forms.Label
    Friend WithEvents _menuItem04Label As System.Windows.Forms.Label
    Friend WithEvents _menuItem05Label As System.Windows.Forms.Label
    Friend WithEvents _menuItem06Label As System.Windows.Forms.Label
    Friend WithEvents _menuItem07Label As System.Windows.Forms.Label
    Friend WithEvents _menuItem08Label As System.Windows.Forms.Label
    ''' <summary>
    ''' Border fields are declared out of numeric order (4 before 3). Declaration order has no
    ''' effect on layout or z-order; only the order of any Controls.Add calls matters.
    ''' </summary>
    Friend WithEvents _menuBorder1Label As System.Windows.Forms.Label
    Friend WithEvents _menuBorder2Label As System.Windows.Forms.Label
    Friend WithEvents _menuBorder4Label As System.Windows.Forms.Label
    Friend WithEvents _menuBorder3Label As System.Windows.Forms.Label
    ''' <summary>
    ''' Separator pieces use a mix of control types: two Labels and the PictureBox below.
    ''' </summary>
    Friend WithEvents _separatorLine1Label As System.Windows.Forms.Label
    Friend WithEvents _separatorLine2Label As System.Windows.Forms.Label
    Friend WithEvents _separatorBarPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents _functionGroup01Panel As System.Windows.Forms.Panel
    Friend WithEvents _functionGroup04Panel As System.Windows.Forms.Panel
    Friend WithEvents _functionGroup08Panel As System.Windows.Forms.Panel
    Friend WithEvents _functionGroup06Panel As System.Windows.Forms.Panel
    Friend WithEvents _functionGroup03Panel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Function fields carry a four-digit suffix: the first two digits match a group panel number,
    ''' the last two an entry number. The ones declared as Button, such as 0307 and 0308, differ in
    ''' type from the Label-based icons of the same groups. Code that handles all icons together
    ''' must use the common Control type.
    ''' </summary>
    Friend WithEvents _functionIcon0307Button As System.Windows.Forms.Button
    Friend WithEvents _functionIcon0308Button As System.Windows.Forms.Button
    Friend WithEvents _functionIcon0607Button As System.Windows.Forms.Button
    Friend WithEvents _functionIcon0107Button As System.Windows.Forms.Button
    Friend WithEvents _functionIcon0405Button As System.Windows.Forms.Button
    Friend WithEvents _functionIcon0608Button As System.Windows.Forms.Button
    Friend WithEvents _functionGroup07Panel As System.Windows.Forms.Panel
    Friend WithEvents _functionGroup02Panel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Text labels pair with icon labels that share the same four digits, for example
    ''' _functionText0201Label with _functionIcon0201Label. Keep the digits identical when adding or
    ''' renaming entries.
    ''' </summary>
    Friend WithEvents _functionText0201Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0202Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0203Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0204Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0205Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0206Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0207Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0301Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0101Label As System.Windows.Forms.Label
    ''' <summary>
    ''' Group 01 alternates icon and text declarations, while other groups list them in blocks. Only
    ''' the digits link a pair, not the declaration order.
    ''' </summary>
    Friend WithEvents _functionIcon0101Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0102Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0102Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0103Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0103Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0106Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0106Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0105Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0105Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0104Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0104Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0302Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0207Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0206Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0205Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0204Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0203Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0202Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0201Label As System.Windows.Forms.Label
    ''' <summary>
    ''' Section labels 1 to 8 share numbers with the panels and menu titles. Their declaration order
    ''' (1, 3, 2) has no runtime effect.
    ''' </summary>
    Friend WithEvents _sectionLabel1 As System.Windows.Forms.Label
    Friend WithEvents _sectionLabel3 As System.Windows.Forms.Label
    Friend WithEvents _sectionLabel2 As System.Windows.Forms.Label
    Friend WithEvents _functionText0303Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0306Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0305Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0304Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0306Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0305Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0304Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0303Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0302Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0301Label As System.Windows.Forms.Label
    Friend WithEvents _sectionLabel4 As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0404Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0404Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0403Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0403Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0402Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0402Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0401Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0401Label As System.Windows.Forms.Label
    Friend WithEvents _sectionLabel5 As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0505Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0505Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0504Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0504Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0503Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0503Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0502Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0502Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0501Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0501Label As System.Windows.Forms.Label
    Friend WithEvents _sectionLabel6 As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0606Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0606Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0605Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0605Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0604Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0604Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0603Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0603Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0602Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0602Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0601Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0601Label As System.Windows.Forms.Label
    Friend WithEvents _sectionLabel7 As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0705Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0705Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0704Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0704Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0701Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0701Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0703Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0703Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0702Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0702Label As System.Windows.Forms.Label
    Friend WithEvents _sectionLabel8 As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0807Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0806Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0805Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0804Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0803Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0802Label As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0801Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0807Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0806Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0805Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0804Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0803Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0802Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0801Label As System.Windows.Forms.Label
    ''' <summary>
    ''' Like every WithEvents field, it is a plain reference, so replacing it at runtime moves any
    ''' Handles-bound event handlers to the new control.
    ''' </summary>
    Friend WithEvents _readReportDataLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' These three Buttons each have a Label of the same stem declared just below.
    ''' </summary>
    Friend WithEvents _helpFileButton As System.Windows.Forms.Button
    Friend WithEvents _faqButton As System.Windows.Forms.Button
    Friend WithEvents _contactUsButton As System.Windows.Forms.Button
    Friend WithEvents _helpFileLabel As System.Windows.Forms.Label
    Friend WithEvents _faqLabel As System.Windows.Forms.Label
    Friend WithEvents _contactUsLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Friend access means any code in the assembly can change this label's text or visibility, not
    ''' only this form.
    ''' </summary>
    Friend WithEvents _testCodeLabel As System.Windows.Forms.Label
    Friend WithEvents _functionIcon0208Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0208Label As System.Windows.Forms.Label
    ''' <summary>
    ''' A second Button in group 01, alongside _functionIcon0107Button. The rest of group 01's icons
    ''' (0101 to 0106) are Labels.
    ''' </summary>
    Friend WithEvents _functionIcon0108Button As System.Windows.Forms.Button
    Friend WithEvents _functionIcon0506Label As System.Windows.Forms.Label
    Friend WithEvents _functionText0506Label As System.Windows.Forms.Label
#End Region

#Region "Global variables"
    ''' <summary>
    ''' Starts as "" rather than Nothing, so string methods like Length can be called on it before
    ''' any input has been assigned. In this file, = comparisons against it ignore case under Option
    ''' Compare Text.
    ''' </summary>
    Dim _currentInput As String = ""
    ''' <summary>
    ''' Also starts as "". Because fields are per instance, each open copy of the form keeps its own
    ''' value.
    ''' </summary>
    Dim _activeItem As String = ""
#End Region
End Class
