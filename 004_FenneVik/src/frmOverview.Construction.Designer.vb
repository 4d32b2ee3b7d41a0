Option Explicit On
Option Strict On

Imports System.Windows.Forms

Partial Friend Class frmOverview
    Inherits System.Windows.Forms.Form

#Region "Init"

    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so this holds 156 slots, indexes 0 to 155.
    ''' </summary>
    Private lShowNumber(155) As Integer
    Private sInstrument(9) As InstrumentStruct
    Private sMySystemName As String = ""
    Private bFormIsLoaded As Boolean = False

#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Dispose managed components only when called through Dispose, not from the finalizer,
        ' where they may already be collected.
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.

    Public WithEvents tmrOverview As System.Windows.Forms.Timer
End Class
