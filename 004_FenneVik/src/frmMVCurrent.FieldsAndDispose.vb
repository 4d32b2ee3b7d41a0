' Partial class of a Windows Forms form that declares its designer-created controls and its
' disposal, plus private state for the form's charts and sample data. The constructor builds the
' controls through InitializeComponent. Dispose releases the component container, then the base
' form. The private fields hold a load flag, a separate chart object used for printing, and
' fixed-size arrays of graph settings, sample captions and ordering values.
Imports C1.Win.C1Chart
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMVCurrent
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        ' The base Form must be constructed before InitializeComponent creates controls and adds
        ' them to it.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are disposed only on an explicit Dispose call; when Disposing is False
        ' (finalizer path), managed objects may already be collected and must not be touched.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Form's own cleanup runs whether Disposing is True or False.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Public WithEvents imgCursor As System.Windows.Forms.ImageList
    Public WithEvents lblResolutionUnit As System.Windows.Forms.Label
    Public WithEvents lblResolution As System.Windows.Forms.Label
    Public WithEvents lblResolutionCaption As System.Windows.Forms.Label
    Public WithEvents lblFallTimeCaption As System.Windows.Forms.Label
    Public WithEvents lblFallTime As System.Windows.Forms.Label
    Public WithEvents lblFalltimeUnit As System.Windows.Forms.Label
    Public WithEvents lblSampleTime As System.Windows.Forms.Label
    Public WithEvents lblScanRate As System.Windows.Forms.Label
    Public WithEvents lblRiseTimeUnit As System.Windows.Forms.Label
    Public WithEvents lblFlyTimeUnit As System.Windows.Forms.Label
    Public WithEvents lblFlyTime As System.Windows.Forms.Label
    Public WithEvents lblRiseTime As System.Windows.Forms.Label
    Public WithEvents lblRiseTimeCaption As System.Windows.Forms.Label
    Public WithEvents lblFlyTimeCaption As System.Windows.Forms.Label
    Public WithEvents lblAverageCurrent As System.Windows.Forms.Label
    Public WithEvents lblAverageCurrentCaption As System.Windows.Forms.Label
    Public WithEvents lblScanRateUnit As System.Windows.Forms.Label
    Public WithEvents lblAverageCurrentUnit As System.Windows.Forms.Label
    Public WithEvents fraCurrentValues As System.Windows.Forms.GroupBox
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdStartStop As System.Windows.Forms.Button
    Public WithEvents fraOptions As System.Windows.Forms.Panel
#End Region

    'Internal
    Private bFormIsLoaded As Boolean = False

    ''' <summary>
    ''' Created along with the form, so it exists before any print request.
    ''' </summary>
    Private chaGraphPrint As New C1Chart ' used for printing

    ''' <summary>
    ''' VB array bounds are upper indices, so this holds three Graph_struct entries (0 to 2);
    ''' wCylinderMax holds two.
    ''' </summary>
    Private sGraph(2) As Graph_struct
    Private wCylinderMax(1) As Short
    ''' <summary>
    ''' Seven captions, index 0 to 6.
    ''' </summary>
    Private sSampleText() As String = {"PrePre Injection", "Pre Injection", "Main Injection", "Post Injection", "PostPost Injection", "3. Post Injection", "4. Post Injection"}
    ''' <summary>
    ''' Twenty-five entries (0 to 24).
    ''' </summary>
    Private wFiringOrder(24) As Short
    ''' <summary>
    ''' Twelve entries (0 to 11).
    ''' </summary>
    Private wPosOrder(11) As Short


End Class
