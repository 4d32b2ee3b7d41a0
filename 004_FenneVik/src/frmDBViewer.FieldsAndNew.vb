' Declares the database viewer form's shared state: a main and a range chart, mouse-over and
' annotation tracking fields, a math parser, export and error lookup collections, and a
' recent-files list. It also holds the constructor and the Dispose override.
Imports LightningChartLib
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.SeriesData.Points
Imports LightningChartLib.WinForms.Charting.Series
Imports System.Windows.Forms
Imports FenneVik.PLCSimulation
Imports System.Diagnostics
Imports System.Resources
Imports ScintillaNET
Imports System.Drawing.Printing
Imports System.Data.SQLite
Imports C1.C1Excel

Partial Class frmDBViewer
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    'controls
    Dim WithEvents lnChartMain As New LightningChart
    Dim WithEvents lnChartRange As New LightningChart

    Private bGrafikStart As Boolean = False
    Private bMouseOverTrigger As Boolean = False
    Private lMouseOverSeriesNo As Integer = -1
    Private bMouseOverAnnotation As Boolean = False
    Private lAnnotationBeneathMenu As Integer = -1
    Private bAnnotationChanged As Boolean = False
    Private sParamColumnNamesInit As String() = {"Number", "Name", "CursorValue", "Unit", "Min", "Max", "DataMin", "DataMax", "DataAvg"}
    Public mParse As cMathParser = New cMathParser(1)


    Dim sExportDataSource As New DataTable
    Dim sIDRanges As New List(Of sIDRangeStruct)

    Dim sErrorBitsDictRecDB As New Dictionary(Of Integer, String())
    Dim sErrorNumbersDictRecDB As New Dictionary(Of Integer, Integer)

    Dim sRecentFiles As New List(Of String)

    ''' <summary>
    ''' InitializeComponent must run before anything else so the designer-created controls exist.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if releasing the components
        ' throws.
        Try
            ' Components are released only on explicit disposal, not from a finalizer, and the
            ' check also covers the case where the designer created none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
