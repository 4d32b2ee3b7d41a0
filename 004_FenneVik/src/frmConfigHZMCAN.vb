' Designer half of a partial Friend form derived from HwParameters.BasicForm. It declares the
' docking tab control and its pages, the grouped control arrays, the grids and the buttons, along
' with the module-level state that the code half of the class works with. The fields keep
' configuration parameters beside their online counterparts, the currently shown module, and init
' flags. Const values give row and column positions in the general tab's send and sensor tables.
' Because the class is Partial, every field declared here is visible to the other half without
' qualification.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmConfigHZMCAN
    Inherits HwParameters.BasicForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets the other half attach handlers through Handles clauses, and assigning a
    ''' different instance to one of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents fraEmpfangenSensors As GroupBoxArray
    Friend WithEvents fraEmpfangen As GroupBoxArray
    Friend WithEvents txtKnotenNummer As TextBoxArray
    Friend WithEvents txtKnotenNummerSensors As TextBoxArray
    Friend WithEvents lblColor As ButtonArray
    Friend WithEvents tabHZMCAN As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TabPage0 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage4 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage5 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage6 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage7 As C1.Win.C1Command.C1DockingTabPage
    ''' <summary>
    ''' Sits between TabPage7 and TabPage9 but is named unlike them, and no TabPage8 field exists,
    ''' so code reaching that page must use this name.
    ''' </summary>
    Friend WithEvents _fraHZMCANConfig_8 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage9 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage10 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage11 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage12 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage13 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage14 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage15 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage16 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage17 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TabPage18 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents fraAllACModules As System.Windows.Forms.GroupBox
    Friend WithEvents fraACConfigErrors As System.Windows.Forms.GroupBox
    Friend WithEvents cmdACFehlerKonfiguration As System.Windows.Forms.Button
    Friend WithEvents tsCANControl As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents fraCMSend As System.Windows.Forms.GroupBox
    Friend WithEvents flxCMSend As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblBusLoad As System.Windows.Forms.Label
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdSetNodeNumber As System.Windows.Forms.Button

    'um online status zu parametieren
    Const kNodeStateGreen As Integer = 39262
    ''' <summary>
    ''' These are plain Integer constants, not Color values, so they have to be converted before
    ''' they can be assigned to a Color property.
    ''' </summary>
    Const kNodeStateGrey As Integer = 8421504
    Const kNodeStateYellow As Integer = 65535

    ''' <summary>
    ''' Like every Boolean, Short and Integer field here, this starts as False or 0 when the form is
    ''' constructed, before any load code runs.
    ''' </summary>
    Dim bInit As Boolean
    ' Name des aktuellen Tabs

    Dim bVersionChange As Boolean
    Dim wMyType As Integer
    'für Config parameter
    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until they are ReDim'd. Indexing this array,
    ''' lConfigHZMCANParam or any other unsized array here before that throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim lHZMCANComActivParam() As Integer

    Dim wMaxActuator As Short

    Dim wPEModulActuator As Short
    Dim wPEModulActuatorAnz As Short

    Dim lPEActuatorErrorMask As Integer

    Dim lCanNodeState31to16Param() As Integer
    Dim lCanNodeState15to01Param() As Integer

    'variable für Online status
    Dim lCanNodeState31to16() As Integer
    Dim lCanNodeState15to01() As Integer

    Dim wModuleListIndex() As Short

    Dim lBaudrateParam As Integer
    Dim wActCanCtrl As Short
    Dim lSegmentOrBaudParam As Integer
    Dim bSegmExist() As Boolean
    'die Default Angezeigte
    'ModulNumber - ind PETypList

    Dim lPETypeParam As Integer
    Dim lPEErrorMask As Integer

    Dim wActPEModule As Short

    'Welches AC Module angezeigt wird
    ' ModulNumber - ind in ACTypeList

    Dim lACTypeParam As Integer

    Dim lACErrorMask As Integer

    Dim wActACModule As Short

    '-----Variable für Init
    Dim bSetInit As Boolean
    Dim bReset As Boolean
    Dim bOnlineGrey As Boolean
    Dim bOnlineYellow As Boolean
    Dim wHZMCANSet As Integer
    Dim sStartConfigErr() As String
    Dim bInitHZMCAN As Boolean

    Dim wCommActivIndex As Integer

    '------ Ende Variable für Init

#Region "Variablen für die Allmeine TAB Einstellungen - Senden zeilen"
    Const kSpeed As Short = 0
    Const kSpeedSetp As Short = 1
    Const kPower As Short = 2
    ''' <summary>
    ''' Shares the value 2 with kPower, so both names address the same row, and a Select Case on the
    ''' row index cannot tell them apart.
    ''' </summary>
    Const kUseLastValue As Short = 2
    Const kACError As Short = 3
    Const kStatus As Short = 4
    Const kKommando As Short = 5

    ''' <summary>
    ''' Equal to kKommando (5), so a loop over the rows reaches this index only once, whichever
    ''' meaning is intended.
    ''' </summary>
    Const kAutoReset As Short = 5
    Const kErrorReset As Short = 6

    ''' <summary>
    ''' This is the last row index, not a count: For r = 0 To kAllValuesMaxLines visits rows 0
    ''' through 6, which is seven rows.
    ''' </summary>
    Const kAllValuesMaxLines As Short = 6


    'Allgemeine TAB um die Einstellunge zu parametieren/konfigurieren

    'Zeilen

    Const kBoost As Short = 0
    Const kExhaustTemp As Short = 1
    Const kFuel As Short = 2
    ''' <summary>
    ''' Has the same value 2 as kFuel and kAllSensorsMaxLines, so the sensor table runs from row 0
    ''' to row 2, which is three rows.
    ''' </summary>
    Const kUseLastSensor As Short = 2
    Const kAllSensorsMaxLines As Short = 2

    'Spalten
    Const kSend As Short = 0
    Const kNodeNo As Short = 1
    Const kNodeType As Short = 2
    Const kUse As Short = 3
    ''' <summary>
    ''' Equals kUse, the highest column index, so iterating from 0 to this value covers four
    ''' columns.
    ''' </summary>
    Const kAllValuesMaxColumns As Short = 3



#End Region

    'Soll der TAB für die Sensoren angezeigt werden?
    Dim bTabAllSensorVisible As Boolean

    Dim sCmbSelected As Definitionen.Comboboxstructur ' Combobox-Item

    ' For CANMode and CBs
    Dim bCMSendInit As Boolean

    Dim CMSendParams() As CMTXParamType
    Dim wCMTab() As GroupTab

    Dim bCMRxInit As Boolean
    Dim wCMRxParams() As Integer

End Class
