' Declares the controls and private settings fields for one part of an options form, covering the
' UDP port boxes, a timeout entry, eight user panels, and font, colour and tooltip helpers. Being
' Partial, every member here is shared with any other declaration of frmOptions.
Imports RS = PLC.Common.ReturnSize
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Friend Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public CMDialogFont As System.Windows.Forms.FontDialog
    Public CMDialogColor As System.Windows.Forms.ColorDialog
    ''' <summary>
    ''' The UDP tab holds two group boxes, one for local and one for remote ports, each pairing
    ''' labels and text boxes suffixed 0 and 1.
    ''' </summary>
    Friend WithEvents tpUDP As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents fraUDPLocalPort As System.Windows.Forms.GroupBox
    Friend WithEvents _lblUDPLocalPort_1 As System.Windows.Forms.Label
    Friend WithEvents _lblUDPLocalPort_0 As System.Windows.Forms.Label
    Friend WithEvents _txtUDPLocalPort_1 As System.Windows.Forms.TextBox
    Friend WithEvents _txtUDPLocalPort_0 As System.Windows.Forms.TextBox
    Friend WithEvents fraUDPRemotePort As System.Windows.Forms.GroupBox
    Friend WithEvents _lblUDPRemotePort_1 As System.Windows.Forms.Label
    Friend WithEvents _lblUDPRemotePort_0 As System.Windows.Forms.Label
    Friend WithEvents _txtUDPRemotePort_1 As System.Windows.Forms.TextBox
    Friend WithEvents _txtUDPRemotePort_0 As System.Windows.Forms.TextBox
    Friend WithEvents tpList As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lblTimeOut As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown keeps the timeout within the control's Minimum and Maximum.
    ''' </summary>
    Friend WithEvents txtTimeOut As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel1 As UserPanel
    Friend WithEvents Panel2 As UserPanel
    Friend WithEvents Panel3 As UserPanel
    Friend WithEvents Panel4 As UserPanel
    Friend WithEvents Panel5 As UserPanel
    Friend WithEvents Panel6 As UserPanel
    Friend WithEvents Panel7 As UserPanel
    Friend WithEvents Panel8 As UserPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label

#Region "Private Member"

    ''' <summary>
    ''' These settings are Short values, so each must stay within -32768 to 32767.
    ''' </summary>
    Private wPort As Short
    Private wBaudrate As Short
    Private bDeviceBaudRate As Boolean
    Private wDelay As Short
    Private wGraphDelay As Short
    ''' <summary>
    ''' This field is Nothing until a ListViewItem is assigned.
    ''' </summary>
    Private nItemSelected As ListViewItem
    Private wCommPortCountLocal As Short
    ''' <summary>
    ''' These Boolean flags start as False until set.
    ''' </summary>
    Private bCommDoubleClick As Boolean
    Private bNewFont As Boolean
    Private bNewParamFont As Boolean
    Private bAutoCommStart As Boolean

#End Region
End Class
