' Declares the controls and private state of a designer-generated Windows form, as one part of a
' partial class. No methods appear here, so each field keeps its type's default value (such as
' False, zero or Nothing) until other code assigns it.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmGraphOptions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets these controls' events be handled by methods that name the fields in Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As UserPanel
    Friend WithEvents Panel5 As UserPanel
    Friend WithEvents dtPickerWindowStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtWindowDuration As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtIntervallDuration As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtIntervall As System.Windows.Forms.MaskedTextBox

    'Vars and other definitions
    Private bColorChanged As Boolean
    Private wOldTabIndex As Short
    ''' <summary>
    ''' Declared as Object, so under Option Strict Off any member access on it is late-bound and
    ''' checked only at run time.
    ''' </summary>
    Private vHandOver As Object
    Private bFormInit As Boolean
    Private sRecFile As Definitionen.FileDlgStruct
    Private sRecorder As Definitionen.RecorderStruct
    Private bRecLoadData As Boolean
    Private lMaxRecBuffer As Integer
    Private sGraphOptions As Definitionen.GraphOptionStruct
    Private wBufferUnitIndex As Short
    ''' <summary>
    ''' This stays Nothing until some code creates the list.
    ''' </summary>
    Private Traceparams As List(Of String)
    Private chkBox As System.Windows.Forms.CheckBox

End Class
