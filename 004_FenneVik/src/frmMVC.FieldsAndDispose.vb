' Holds the form's shared state (the timer, per-bank valve and paint arrays, firing order and unit
' labels), together with the constructor that builds the controls and the Dispose override that
' releases them.
Partial Friend Class frmMVC
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents tmrMVC As System.Windows.Forms.Timer

    ''' <summary>
    ''' An upper bound of 1 gives each of these arrays two entries, at indices 0 and 1.
    ''' </summary>
    Dim fDeliveryBegin(1) As Single
    Dim fDeliveryPeriod(1) As Single
    Dim fDegreeMin(1) As Double
    Dim fDegreeMax(1) As Double
    Dim sDegreeFormat As String = ""
    Dim sInjectDescription(6) As String

    ''' <summary>
    ''' Each array has thirteen slots, indices 0 to 12, matching the paint arrays below.
    ''' </summary>
    Dim sValvesBankA(12) As struct_valves
    Dim sValvesBankB(12) As struct_valves

    Dim sValveBankAPaint(12) As struct_banks
    Dim sValveBankBPaint(12) As struct_banks

    Dim wFiringOrder(24) As Short

    Dim sDeliveryBeginUnit As String = ""
    Dim sDeliveryPeriodUnit As String = ""
    Dim sFlyTimeUnit As String = ""

    Dim sMySystemName As String = ""

    Dim bFormIsLoaded As Boolean = False

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Owned components are freed only on explicit disposal; the base call runs either way.
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
