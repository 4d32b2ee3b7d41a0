Imports System.ComponentModel
Imports System.IO.Directory
Imports System.IO.Ports
Imports FenneVik.ENG.Calculation

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuItemSaveParamsToFile As ToolStripMenuItem
    Friend WithEvents MenuItemGrafikRecordViewer As ToolStripMenuItem
    Friend WithEvents btnDBViewer As ToolStripButton
    Friend WithEvents MenuItemCSSTimeStampAdjust As ToolStripMenuItem
    Friend WithEvents MenuItemGMCU_II_Config As ToolStripMenuItem
    Friend WithEvents MenuItemCommonFilterOnOff As ToolStripMenuItem
    Friend WithEvents mnuParamsDescriptionEditor As ToolStripMenuItem
    Friend WithEvents MenuItemCSVToRecDBConverter As ToolStripMenuItem
    ''' <summary>
    ''' A split button raises ButtonClick for its button part, while the arrow only opens the
    ''' drop-down. Actions for the drop-down belong on its items' own Click events.
    ''' </summary>
    Friend WithEvents btnLoadParam As ToolStripSplitButton
    Friend WithEvents MenuItemHPCV_Config As ToolStripMenuItem
    Friend WithEvents MenuItemDC11_II_Config As ToolStripMenuItem
    Friend WithEvents MenuItemDOCollection As ToolStripMenuItem
    Friend WithEvents MenuItemReglerEmpty12 As ToolStripSeparator
    Friend WithEvents btnPlcEditor As ToolStripButton
    Friend WithEvents MenuItemGrafikOscilloscope As ToolStripMenuItem
    Friend WithEvents MenuItemAdjustEngineOperationTime As ToolStripMenuItem

    ''' <summary>
    ''' This is False, the Boolean default, until set. Being Protected, it can also be read and
    ''' written by forms that inherit this one.
    ''' </summary>
    Protected bFormIsLoaded As Boolean

    ' Hier werden Menueeinträge, die das Einblenden einer Dialogbox aufrufen,  weggetan
    '   um zu verhindern, dass das gleiche Fenster mehrfach geöffnet wird.
    ' Nach Schließen des Fensters wird das Item wieder eingereiht.
    Private dicMnuMainRemoved As New Dictionary(Of Integer, Object)

    ''' <summary>
    ''' This holds FormWindowState.Normal, the enum's zero value, until it is assigned.
    ''' </summary>
    Private sMyWindowState As System.Windows.Forms.FormWindowState
    ''' <summary>
    ''' These fields are shared by every method of this partial class, and their values persist
    ''' between calls. A method that reads one may see a value left by another. s and sForm are
    ''' Nothing until assigned. VB's = operator treats Nothing as equal to "", but calling a member
    ''' such as Length on Nothing throws.
    ''' </summary>
    Private s As String
    Private sForm As String
    ''' <summary>
    ''' Long is 64-bit in VB, so a value assigned here from a 32-bit Integer widens without loss.
    ''' </summary>
    Private rc As Long

    ''' <summary>
    ''' This is False until it is assigned.
    ''' </summary>
    Private bF5Lokal As Boolean
End Class
