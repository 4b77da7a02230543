' Holds the state and child controls of a Windows Forms dialog whose fields are grouped as tab
' pages, group boxes, radio buttons, text boxes, combo boxes, check boxes and a month calendar.
' Construction runs the field initializers first and then InitializeComponent, which is the point
' where the WithEvents control fields are given their objects. Dispose releases the designer
' component container before the base Form cleans up its own handle and child controls. Option
' Strict Off allows late binding and implicit narrowing conversions anywhere in the class, while
' Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports DFMcore
Imports PelnoRa

Partial Friend Class frmManageDesign
    Inherits System.Windows.Forms.Form

#Region " Private Data "

    ''' <summary>
    ''' Declared without New, so it stays Nothing until something assigns it, and any member access
    ''' before then throws a NullReferenceException.
    ''' </summary>
    Private oParent As TORVEDOR_AutoCAD
    ''' <summary>
    ''' As New creates this object during construction, after the implicit base Form constructor and
    ''' before the constructor body calls InitializeComponent, so it already exists while the
    ''' controls are being built.
    ''' </summary>
    Private Functions As New TORVEDOR_Functions
    ''' <summary>
    ''' Unlike Functions, this has no New, so it holds Nothing until it is explicitly assigned.
    ''' </summary>
    Private Constants As TORVEDOR_Constants

    ''' <summary>
    ''' Starts as a zero-length string rather than Nothing, so calling string members such as Length
    ''' on it does not throw before a key is stored.
    ''' </summary>
    Private sDesignKey As String = ""

    ''' <summary>
    ''' These flags are instance fields, not Shared, so every new form starts with all three False
    ''' regardless of what an earlier instance of the dialog recorded.
    ''' </summary>
    Private bFormCancelled As Boolean = False
    Private bDefaultsImportedClassDirty As Boolean = False
    Private bFormLoaded As Boolean = False

    Private sDummy As String
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets methods attach to their events through Handles
    ''' clauses. Assigning a different control to one of these fields detaches those handlers from
    ''' the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents tabDesign As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The tab control and the buttons below come from the imported PelnoRa library rather than
    ''' from System.Windows.Forms, so their events and properties are whatever that library exposes.
    ''' </summary>
    Friend WithEvents tabManageDesign As PelnoRa.LANLARELTabControl
    Friend WithEvents btnOK As PelnoRa.LANLARELButton
    Friend WithEvents btnCancel As PelnoRa.LANLARELButton
    Friend WithEvents grpLANLAREL As System.Windows.Forms.GroupBox
    Friend WithEvents lblDesignApplicationComments As System.Windows.Forms.Label
    Friend WithEvents txtDesignApplicationVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblDesignApplicationVersion As System.Windows.Forms.Label
    Friend WithEvents txtDesignApplication As System.Windows.Forms.TextBox
    Friend WithEvents lblDesignApplication As System.Windows.Forms.Label
    Friend WithEvents lblDesignApplicationNote2 As System.Windows.Forms.Label
    Friend WithEvents lblDesignApplicationNote1 As System.Windows.Forms.Label
    Friend WithEvents grpFont As System.Windows.Forms.GroupBox
    Friend WithEvents rdoFontLocal As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFontProject As System.Windows.Forms.RadioButton
    Friend WithEvents txtFont As System.Windows.Forms.TextBox
    Friend WithEvents btnFont As PelnoRa.LANLARELButton
    Friend WithEvents lblXref As System.Windows.Forms.Label
    Friend WithEvents rdoFontNone As System.Windows.Forms.RadioButton
    Friend WithEvents grpPlotStyle As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPlotStyleNone As System.Windows.Forms.RadioButton
    Friend WithEvents btnPlotStyle As PelnoRa.LANLARELButton
    Friend WithEvents txtPlotStyle As System.Windows.Forms.TextBox
    Friend WithEvents rdoPlotStyleProject As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPlotStyleLocal As System.Windows.Forms.RadioButton
    Friend WithEvents grpDWG As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDWGNone As System.Windows.Forms.RadioButton
    Friend WithEvents btnDWG As PelnoRa.LANLARELButton
    Friend WithEvents txtDWG As System.Windows.Forms.TextBox
    Friend WithEvents rdoDWGProject As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDWGLocal As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOLENone As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOLEProject As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOLELocal As System.Windows.Forms.RadioButton
    Friend WithEvents tabApplication As System.Windows.Forms.TabPage
    Friend WithEvents grpViewable As System.Windows.Forms.GroupBox
    Friend WithEvents cboViewablePlotStyleTable As System.Windows.Forms.ComboBox
    Friend WithEvents lblViewablePlotStyleTable As System.Windows.Forms.Label
    Friend WithEvents chkViewableUsePageSetup As System.Windows.Forms.CheckBox
    Friend WithEvents cboViewablePlotter As System.Windows.Forms.ComboBox
    Friend WithEvents lblViewablePlotter As System.Windows.Forms.Label
    Friend WithEvents grpPrintable As System.Windows.Forms.GroupBox
    Friend WithEvents cboPrintablePlotStyleTable As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrintablePlotStyleTable As System.Windows.Forms.Label
    Friend WithEvents chkPrintableUsePageSetup As System.Windows.Forms.CheckBox
    Friend WithEvents cboPrintablePlotter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrintablePlotter As System.Windows.Forms.Label
    Friend WithEvents tabXrefDefaults As System.Windows.Forms.TabPage
    Friend WithEvents grpRevision As System.Windows.Forms.GroupBox
    Friend WithEvents txtRevisionApprovedDate As System.Windows.Forms.TextBox
    Friend WithEvents lblRevisionApprovedDate As System.Windows.Forms.Label
    Friend WithEvents txtRevisionApprovedBy As System.Windows.Forms.TextBox
    Friend WithEvents lblRevisionApprovedBy As System.Windows.Forms.Label
    Friend WithEvents txtRevisedDate As System.Windows.Forms.TextBox
    Friend WithEvents lblRevisedDate As System.Windows.Forms.Label
    Friend WithEvents txtRevisedBy As System.Windows.Forms.TextBox
    Friend WithEvents lblRevisedBy As System.Windows.Forms.Label
    Friend WithEvents txtPrimaryContact As System.Windows.Forms.TextBox
    Friend WithEvents lblPrimaryContact As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblHistory As System.Windows.Forms.Label
    Friend WithEvents btnHistory As PelnoRa.LANLARELButton
    Friend WithEvents chkPrintableDefault As System.Windows.Forms.CheckBox
    Friend WithEvents chkViewableDefault As System.Windows.Forms.CheckBox
    Friend WithEvents tabPlotDefaults As System.Windows.Forms.TabPage
    Friend WithEvents grpPrintableColor As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrintableDefaultColor As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrintablePlotStyleTableColor As System.Windows.Forms.Label
    Friend WithEvents chkPrintableUsePageSetupColor As System.Windows.Forms.CheckBox
    Friend WithEvents cboPrintablePlotterColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrintablePlotterColor As System.Windows.Forms.Label
    Friend WithEvents grpViewableColor As System.Windows.Forms.GroupBox
    Friend WithEvents chkViewableDefaultColor As System.Windows.Forms.CheckBox
    Friend WithEvents cboViewablePlotStyleTableColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblViewablePlotStyleTableColor As System.Windows.Forms.Label
    Friend WithEvents chkViewableUsePageSetupColor As System.Windows.Forms.CheckBox
    Friend WithEvents cboViewablePlotterColor As System.Windows.Forms.ComboBox
    Friend WithEvents lblViewablePlotterColor As System.Windows.Forms.Label
    Friend WithEvents txtDesignComments As System.Windows.Forms.TextBox
    Friend WithEvents txtDesignApplicationComments As System.Windows.Forms.TextBox
    Friend WithEvents txtOLE As System.Windows.Forms.TextBox
    Friend WithEvents grpOLE As System.Windows.Forms.GroupBox
    Friend WithEvents btnOLE As PelnoRa.LANLARELButton
    Friend WithEvents cboPrintablePlotStyleTableColor As System.Windows.Forms.ComboBox
    Friend WithEvents txtDesignName As System.Windows.Forms.TextBox
    Friend WithEvents lblDesignName As System.Windows.Forms.Label
    Friend WithEvents tabLocationDefaults As System.Windows.Forms.TabPage
    Friend WithEvents lblPlotDefaultsTitle As System.Windows.Forms.Label
    Friend WithEvents grpSheetArea As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTopRightY As System.Windows.Forms.TextBox
    Friend WithEvents txtTopRightX As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBottomLeftY As System.Windows.Forms.TextBox
    Friend WithEvents txtBottomLeftX As System.Windows.Forms.TextBox
    Friend WithEvents lblTopRight As System.Windows.Forms.Label
    Friend WithEvents lblBottomLeft As System.Windows.Forms.Label
    Friend WithEvents btnWindow As PelnoRa.LANLARELButton
    Friend WithEvents rdoPageSetup As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWindow As System.Windows.Forms.RadioButton
    Friend WithEvents rdoExtents As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLayoutLimits As System.Windows.Forms.RadioButton
    Friend WithEvents lblLocationDefaults As System.Windows.Forms.Label
    Friend WithEvents btnImportDefaults As PelnoRa.LANLARELButton
    Friend WithEvents btnRevisedDate As PelnoRa.LANLARELButton
    Friend WithEvents btnRevisionApprovedDate As PelnoRa.LANLARELButton
    ''' <summary>
    ''' This is a single calendar control, while the two date text boxes and their two buttons in
    ''' the revision group are separate fields.
    ''' </summary>
    Friend WithEvents mcDate As System.Windows.Forms.MonthCalendar
    Friend WithEvents txtDesignNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblDesignNumber As System.Windows.Forms.Label
    Friend WithEvents txtDesignRevision As System.Windows.Forms.TextBox
    Friend WithEvents lblDesignRevision As System.Windows.Forms.Label
    Friend WithEvents txtDesignVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblDesignVersion As System.Windows.Forms.Label
    Friend WithEvents tabBlocks As System.Windows.Forms.TabPage
    ''' <summary>
    ''' These fields hold Nothing until InitializeComponent assigns them, so code that touches a
    ''' control must run after the constructor has called it.
    ''' </summary>
    Friend WithEvents btnRemove As PelnoRa.LANLARELButton

    ''' <summary>
    ''' InitializeComponent must run before any code reads a control field. Field initializers such
    ''' as the one for Functions have already run by this point, but the controls have not yet been
    ''' created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, the call is coming from finalization, and managed objects such
        ' as the container must not be touched then. The container is also checked for Nothing
        ' because it is only created if something needed it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This call is always made, even when disposing is False, so the base Form still releases
        ' its window handle and its child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
