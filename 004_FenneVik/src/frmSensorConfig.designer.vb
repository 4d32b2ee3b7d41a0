Partial Friend Class frmSensorConfig
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        sMySystemName = ""
        bValueInit = New Boolean(3) {}
        bFormIsLoaded = False
        bInitPaintPicChannel = False
        bInitPaintPicSensor = False
        bCustomerWidthColsChange = False
        InitializeComponent()
    End Sub
    'Das Formular überschreibt den Löschvorgang der Basisklasse und führt eine Bereinigung durch.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Public WithEvents _optLinOrRef_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optLinOrRef_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraLinOrRef As System.Windows.Forms.GroupBox
    Public WithEvents txtErrorMax As System.Windows.Forms.TextBox
    Public WithEvents txtErrorMin As System.Windows.Forms.TextBox
    Public WithEvents lblErrorMaxUnit As System.Windows.Forms.Label
    Public WithEvents lblErrorMax As System.Windows.Forms.Label
    Public WithEvents lblErrorMinUnit As System.Windows.Forms.Label
    Public WithEvents lblErrorMin As System.Windows.Forms.Label
    Public WithEvents fraErrorLimits As System.Windows.Forms.GroupBox
    Public WithEvents picSensorChannel As System.Windows.Forms.PictureBox
    Public WithEvents _lblSensorValueUnit_1 As System.Windows.Forms.Label
    Public WithEvents _lblSensorChannel_1 As System.Windows.Forms.Label
    Public WithEvents _lblSensorValueCapt_1 As System.Windows.Forms.Label
    Public WithEvents _lblSensorPercentCapt_0 As System.Windows.Forms.Label
    Public WithEvents lblSensorPercentUnit As System.Windows.Forms.Label
    Public WithEvents lblChannelValueUnit As System.Windows.Forms.Label
    Public WithEvents lblChannelValueCapt As System.Windows.Forms.Label
    Public WithEvents fraCurrentValue As System.Windows.Forms.GroupBox
    Public WithEvents txtFilterValue As System.Windows.Forms.TextBox
    Public WithEvents txtFilterConst As System.Windows.Forms.TextBox
    Public WithEvents _lblFilterUnit_1 As System.Windows.Forms.Label
    Public WithEvents lblFilterConst As System.Windows.Forms.Label
    Public WithEvents fraFilterConst As System.Windows.Forms.Panel
    Public WithEvents _lblFilterUnit_0 As System.Windows.Forms.Label
    Public WithEvents lblFilterValue As System.Windows.Forms.Label
    Public WithEvents fraFilter As System.Windows.Forms.GroupBox
    Public WithEvents txtRefMin As System.Windows.Forms.TextBox
    Public WithEvents txtRefMax As System.Windows.Forms.TextBox
    Public WithEvents lblRefMin As System.Windows.Forms.Label
    Public WithEvents lblRefMinUnit As System.Windows.Forms.Label
    Public WithEvents lblRefMax As System.Windows.Forms.Label
    Public WithEvents lblRefMaxUnit As System.Windows.Forms.Label
    Public WithEvents fraReferenceValues As System.Windows.Forms.GroupBox
    Public WithEvents cmdChannelLinCurve As System.Windows.Forms.Button
    Public WithEvents txtLinearCurNo As System.Windows.Forms.TextBox
    Public WithEvents lblLinear As System.Windows.Forms.Label
    Public WithEvents fraTempSensorType As System.Windows.Forms.GroupBox
    Public WithEvents _fraTab_2 As System.Windows.Forms.Panel
    Public WithEvents txtErr As System.Windows.Forms.TextBox
    Public WithEvents fraErr As System.Windows.Forms.GroupBox
    Public WithEvents cmbPENodeNum As System.Windows.Forms.ComboBox
    Public WithEvents lblNoActivePEModule As System.Windows.Forms.Label
    Public WithEvents lblPENodeNum As System.Windows.Forms.Label
    Public WithEvents fraCanPMConfig As System.Windows.Forms.Panel
    Public WithEvents cmbSensorChannel As System.Windows.Forms.ComboBox
    Public WithEvents _lblSensorValueUnit_0 As System.Windows.Forms.Label
    Public WithEvents _lblSensorValueCapt_0 As System.Windows.Forms.Label
    Public WithEvents lblChanType As System.Windows.Forms.Label
    Public WithEvents _lblSensorChannel_0 As System.Windows.Forms.Label
    Public WithEvents fraSensorChannel As System.Windows.Forms.GroupBox
    Public WithEvents _fraTab_0 As System.Windows.Forms.Panel
    Public WithEvents _optErrorClear_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optErrorClear_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraErrorClear As System.Windows.Forms.GroupBox
    Public WithEvents txtSubstituteValue As System.Windows.Forms.TextBox
    Public WithEvents _optErrorReaction_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optErrorReaction_0 As System.Windows.Forms.RadioButton
    Public WithEvents lblSubstituteValueUnit As System.Windows.Forms.Label
    Public WithEvents fraErrorReaction As System.Windows.Forms.GroupBox
End Class
