' Sets up a Windows Forms form. The constructor builds its controls through InitializeComponent,
' and Dispose releases the component container. Class-level fields hold the controls, the grouped
' control arrays and the form's working state, such as output records, counts, parameter number
' limits and layout sizes. With Option Strict Off, implicit narrowing conversions and late binding
' are allowed throughout the class, so assignments into the Short fields compile without explicit
' casts.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports C1.Win.TreeView
Imports FenneVik.Language

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmConfigDigOutputs
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because the fields stay
    ''' Nothing until it creates them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed cleanup runs only when Disposing is True. The components container is Nothing
        ' when no container-owned component was created, which is why it is checked first.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in both cases, including calls with Disposing False.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _cmdMaskSimple_0 As System.Windows.Forms.Button
    Public WithEvents _cmbParamSimple_0 As System.Windows.Forms.ComboBox
    Public WithEvents _chkInvSimple_0 As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    ''' <summary>
    ''' These are declared WithEvents so event handlers can attach through Handles clauses.
    ''' Assigning a new object to one of these references detaches the handlers from the old object.
    ''' </summary>
    Friend WithEvents chkErrorBitName As CheckBoxArray
    Friend WithEvents chkInvSimple As CheckBoxArray
    Friend WithEvents chkInvert As CheckBoxArray
    Friend WithEvents chkPrior As CheckBoxArray
    Friend WithEvents chkTest As CheckBoxArray
    Friend WithEvents chkTestSel As CheckBoxArray
    Friend WithEvents chkTestSelSimple As CheckBoxArray
    Friend WithEvents chkTestSimple As CheckBoxArray
    Friend WithEvents cmbOp As ComboBoxArray
    Friend WithEvents cmbParam As ComboBoxArray
    Friend WithEvents cmbParamSimple As ComboBoxArray
    Friend WithEvents cmdMask As ButtonArray
    Friend WithEvents cmdMaskSimple As ButtonArray
    Friend WithEvents fraOutValue As GroupBoxArray
    Friend WithEvents fraParam As GroupBoxArray
    Friend WithEvents fraSimple As GroupBoxArray
    Friend WithEvents fraTestSimpleSel As GroupBoxArray
    Friend WithEvents fraValue As GroupBoxArray
    Friend WithEvents imgActiv As PictureBoxArray
    Friend WithEvents imgActivOut As PictureBoxArray
    Friend WithEvents imgActivParam As PictureBoxArray
    Friend WithEvents imgInactiv As PictureBoxArray
    Friend WithEvents imgInactivOut As PictureBoxArray
    Friend WithEvents imgInactivParam As PictureBoxArray
    Friend WithEvents lblErrorBitName As LabelArray
    Friend WithEvents lblNumber As LabelArray
    Friend WithEvents lblOutNum As LabelArray
    Friend WithEvents linMask As LabelArray
    Friend WithEvents linOut As LabelArray
    Friend WithEvents linParam As LabelArray
    Friend WithEvents optOutput As RadioButtonArray
    Friend WithEvents lblTestSelText As System.Windows.Forms.Label
    Friend WithEvents fraScrollSimpleOutputs As System.Windows.Forms.Panel
    Friend WithEvents fraScrollOutputs As System.Windows.Forms.Panel
    Friend WithEvents VScrollA As C1.Win.C1ScrollBar.C1VScrollBar
    Friend WithEvents VScrollSimple As C1.Win.C1ScrollBar.C1VScrollBar
    Friend WithEvents fraAllOutputs As System.Windows.Forms.GroupBox
    Friend WithEvents fraSimpleAllOutputs As System.Windows.Forms.Panel
    ' End of VB6 added form variables

#End Region

    ''' <summary>
    ''' These limits are Short so they compare with the Short counters and indices below without
    ''' conversion.
    ''' </summary>
    Private Const kMaxLogicalOperands As Short = 8
    Private Const kMaxScrollOutputs As Short = 15
    ''' <summary>
    ''' A class-level Dim is Private. These arrays have no bounds here, so they are Nothing until
    ''' they are sized with ReDim.
    ''' </summary>
    Dim sOut() As DigOutputStruct
    Dim wNoOfOutputs As Short
    Dim wNoOfOutputsWithPE As Short 'with PE Input Expansion
    Dim wRealNoOfOutputs As Short
    Private wNoOfParams As Short
    Private bTestOutput As Boolean
    Private bTestOutputOffLine As Boolean
    Private lTestParamNumberLow As Integer
    Private lTestParamNumberHigh As Integer
    Private bUseMask As Boolean
    Private bUsePrior As Boolean
    Private wNumberOut As Short
    Private lNumberPar As Integer
    Private lNumParamInList() As Integer
    Private bSetInit As Boolean
    Private bValueRead As Boolean
    Private bMaskCheck As Boolean

    Private bTestAvailable As Boolean
    Private bTestLamp As Boolean

    ''' <summary>
    ''' This string starts as an empty string, so it is not Nothing before its first assignment.
    ''' </summary>
    Private sMessegText As String = ""
    Private bUseFlash As Boolean
    Private sMySystemName As String = ""
    Private bDigIOLogicalModeLocal As Boolean
    Private bVersionChanged As Boolean
    Private bConfigErr As Boolean
    Private bFormInit As Boolean
    Private sErrOutNum As String = ""
    Dim sCanDigOutTab() As String
    Dim bPEConfigErr As Boolean
    Dim wEnableUnit As Short
    Dim wStartIndexPEOut As Short
    Dim wStartIndexWagoOut As Short
    Private wDigOutSetNumber As Integer
    Dim bDigOutAvailable() As Boolean
    ''' <summary>
    ''' The explicit False initializer matches the default value of a Boolean.
    ''' </summary>
    Private bFormIsLoaded As Boolean = False
    ''' <summary>
    ''' One As clause covers all four names, so each one is a Short, which limits these widths and
    ''' positions to 32767.
    ''' </summary>
    Private wParamsFraWidth, wParamFraWidth, wCmbOpLeft, wParamFraLeft As Short
    ''' <summary>
    ''' The same pattern applies here: all three names are Short.
    ''' </summary>
    Private wSimpleFraWidth, wSimpleViewFraWidth, wTestSimpleSelFraLeft As Short

End Class
