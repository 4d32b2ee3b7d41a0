' Declares the designer-side part of a form with two tree views, image lists, a drag-and-drop
' timer and a tooltip. It also holds the private state the form's other code shares: clicked
' nodes, splitter sizes, file system watchers on two folders, and list sorting and row colouring.
Imports System.IO
Imports HwParameters
Imports HwParameters.Parameters

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmParametrizing
	Inherits System.Windows.Forms.Form
	Implements IFlexGridWithFilter

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		' Places the form 100 pixels to the right of the main form's width, set after
		' InitializeComponent so any location assigned there does not replace it.
		Me.Left = gfrmMain.Width + 100
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Child components are released only on explicit disposal, not when called from a
		' finalizer.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents ImageList As System.Windows.Forms.ImageList
	Public WithEvents tmrDragDrop As System.Windows.Forms.Timer
	Public WithEvents _treeParametrizing_0 As System.Windows.Forms.TreeView
	Public WithEvents _treeParametrizing_1 As System.Windows.Forms.TreeView
	Public WithEvents ImgListPopup As System.Windows.Forms.ImageList
#End Region

	Private nNodeClicked As TreeNode
	Private nNodeLastClicked As TreeNode
	Private wSelectedTab As Short
	Private pMousePos As Definitionen.POINTAPI
	Private wSplitLeft As Short
	Private bFormResize As Boolean
	Private lCurrSplitPosX As Integer
	Const FRAME_MIN_SIZE As Short = 170
	Const SPLIT_WIDTH As Short = 3
	''' <summary>
	''' Equals Integer.MaxValue.
	''' </summary>
	Const SPLIT_DEFAULT As Integer = 2147483647
	Private bFormIsLoaded As Boolean = False ' anti-nested calls to this form
	Private bMaskOnly As Boolean
	Public NodesCollection() As TreeNode
	Private bInOutTreeview As Boolean = False
	''' <summary>
	''' Both watchers are created with the form but not configured here.
	''' </summary>
	Private FlSysWatchParamListFolder As New FileSystemWatcher
	Private FlSysWatchMainSubFolder As New FileSystemWatcher
	Private sNewNodePath As String
	Private iParamListWidth As Integer
	Private iSortCol As Integer = 0
	''' <summary>
	''' Nullable, so it can hold no color at all.
	''' </summary>
	Private oZebraColor As Color? ' a color for FlexGrid background, In ParamList
	Private iListTopRow As Integer 'EtoCInfo
	Private bDropDataInList As Boolean
	Private sOldFullPath As String 'EtoCInfo

End Class
