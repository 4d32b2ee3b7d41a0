' Declares the value types and the enum that the viewer form keeps its state in: per-series graph
' settings and statistics, per-recording metadata, saved view settings, annotation references and
' ID ranges with their time bounds. These are structures with no methods, so any code that changes
' an element taken from a collection must write the changed copy back for the change to persist.
Imports System.Data.SQLite
Imports Lightning
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Imaging
Imports System.Management

Partial Class frmDBViewer
    Inherits System.Windows.Forms.Form


#Region "Vals"

    ''' <summary>
    ''' Assigning a GraphStruct copies its value fields, but every copy refers to the same
    ''' lListOfVirtualSeries list, so a change made to that list through one copy is visible through
    ''' the others.
    ''' </summary>
    Public Structure GraphStruct
        Public lID As Integer
        Public lRecIndex As Integer ' normally the same as lID, except for lNew->lExist compares

        Public bDataLoaded As Boolean
        Public bDataMinMaxDetermined As Boolean

        Public lNumber As Integer
        Public sName As String
        Public sUnit As String
        Public sFormat As String
        Public fGraphMin As Double
        Public fGraphMax As Double
        Public fParMin As Double
        Public fParMax As Double
        Public fDataMin As Double
        Public fDataMax As Double
        Public fDataAvg As Double
        Public lColorDark As Integer
        Public lColorBright As Integer
        Public fRelativeOrigin As Double
        Public bVisible As Boolean
        Public bHexValue As Boolean
        Public bIsBinary As Boolean
        Public bIsErrorNumber As Boolean
        Public bIsVirtualSeries As Boolean
        Public bUsedByVirtualSeries As Boolean
        Public bVirtualSeriesError As Boolean
        Public bSeriesHighLight As Boolean
        Public bSeriesInverted As Boolean
        Public sVirtualSeriesFormula As String
        Public sEvalFormula As String
        Public sEvalFormulaExport As String
        ''' <summary>
        ''' Holds Nothing until code assigns a list, because a structure's reference fields start as
        ''' Nothing.
        ''' </summary>
        Public lListOfVirtualSeries As List(Of Integer)

    End Structure

    ''' <summary>
    ''' Like GraphStruct, copies of this structure share the reference-typed sStopLineTable, while
    ''' its dates, numbers and flags are copied independently.
    ''' </summary>
    Private Structure RecordInfoStruct
        Dim lID As Integer
        Dim lParamsCount As Integer
        Dim lParamsStart As Integer

        Dim sRecordingTime As Date
        Dim fTotalTime As Double
        Dim fTotalTimeOriginal As Double
        Dim sComment As String
        Dim fDisplayStart As Double
        Dim fTimeBase As Double
        Dim fTimeBaseStartOffset As Double
        Dim fTimeBaseShiftOffset As Double
        Dim fTimeBaseEnd As Double
        Dim sDataCmdString As String
        Dim sIDRangeString As String
        Dim fMainDeltaDateDiff As Double
        Dim lXAxis As Integer

        Dim lCurveIndex As Integer
        Dim fRealDateStart As Double
        Dim fRealDateEnd As Double
        Dim fRealDateDisplayStart As Double

        Dim sSoftwareVersionName As String
        Dim sSystemName As String
        Dim sParFile As String

        Dim bUseForGrouping As Boolean

        Dim bStopLineTableDetermined As Boolean
        ''' <summary>
        ''' A Boolean next to this table records separately whether the table has been determined,
        ''' because a default structure leaves the table as Nothing.
        ''' </summary>
        Dim sStopLineTable As DataTable
    End Structure


    ''' <summary>
    ''' With no explicit values, ePrintPreview is 0 and eClipboard is 1, which is also the default
    ''' for an unset field of this type.
    ''' </summary>
    Private Enum RecorderPrintType
        ePrintPreview
        eClipboard
    End Enum

    Private Structure ViewInfoStruct
        Dim lID As Integer
        Dim lRecordID As Integer
        Dim fDisplayStart As Double
        Dim fTimeBase As Double
        Dim sComment As String
        Dim lXAxis As Integer
    End Structure

    Private Structure sAnnoInfoStruct
        Dim lReferenceSeriesNo As Integer
        Dim lReferenceRecIndex As Integer
        Dim lDataCursorIndex As Integer
    End Structure

    ''' <summary>
    ''' Each range pairs its start and end IDs with the matching start and end timestamps and
    ''' real-date values.
    ''' </summary>
    Private Structure sIDRangeStruct
        Dim lStartID As Integer
        Dim lEndID As Integer
        Dim fStartTimeStamp As Double
        Dim fEndTimeStamp As Double
        Dim fStartRealDate As Double
        Dim fEndRealDate As Double
    End Structure

#End Region
End Class
