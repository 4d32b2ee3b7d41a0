' Declares the map form's controls and fields, and gives its constructor, close-prompt rule, text
' measuring and help wiring. The constructor builds the designer controls first, then stores the
' bLoadFromDB argument. TextWidth and TextHeight measure a string with a given Graphics and font
' and return whole units of that Graphics. Each time the form becomes visible after bFormIsLoaded
' is set, the help provider is pointed at sHelpFile.
Imports WinDashboard
Imports System.Drawing
Imports C1.Win.C1Gauge
Imports System.Windows.Forms
Partial Friend Class frmMap
    Inherits HwParameters.BasicForm

    Private WithEvents toolBarButton11 As System.Windows.Forms.ToolBarButton
    Private WithEvents toolBarButton2 As System.Windows.Forms.ToolBarButton
    Private WithEvents toolBarButton4 As System.Windows.Forms.ToolBarButton
    Private WithEvents toolBarButton3 As System.Windows.Forms.ToolBarButton
    Private WithEvents toolBarButton5 As System.Windows.Forms.ToolBarButton
    Private WithEvents toolBarButton7 As System.Windows.Forms.ToolBarButton
    Private WithEvents toolBarButton6 As System.Windows.Forms.ToolBarButton
    Private WithEvents toolBarButton8 As System.Windows.Forms.ToolBarButton
    Private WithEvents toolBarButton12 As System.Windows.Forms.ToolBarButton
    Private WithEvents toolBarButton13 As System.Windows.Forms.ToolBarButton
    Private WithEvents imageList1 As System.Windows.Forms.ImageList
    Private WithEvents menuItem19 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem20 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem21 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem22 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem23 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem33 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem34 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem35 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem36 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem37 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem38 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem24 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem25 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem26 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem27 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem28 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem29 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem30 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem31 As System.Windows.Forms.MenuItem
    Private WithEvents menuItem32 As System.Windows.Forms.MenuItem
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents tmr3DMap As System.Windows.Forms.Timer
    Private WithEvents lblColor As FenneVik.LabelArray
    Private WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Private WithEvents txtMin As FenneVik.TextBoxArray
    Private WithEvents txtMax As FenneVik.TextBoxArray
    Private WithEvents picDisplay As FenneVik.PictureBoxArray
    Private WithEvents optMeasureParamNo As FenneVik.RadioButtonArray
    Private WithEvents cmdParam As FenneVik.ButtonArray
    Private WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Private WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton

    Public Overrides Property PromptBevoreCloseForm() As Boolean
        Get
            ' A prompt is asked for only when bMapFormInit is false and bGraphikMenuMap is true.
            ' The setter discards its value, so assigning this property never changes what it
            ' returns.
            PromptBevoreCloseForm = Not bMapFormInit And bGraphikMenuMap
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Sub New(ByVal bLoadFromDB As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Me is needed because the parameter shadows the field; without it the parameter would be
        ' assigned to itself. The field's False initializer has already run by now, so this value
        ' is kept.
        Me.bLoadFromDB = bLoadFromDB
    End Sub

    Public bFormIsLoaded As Boolean = False
    Dim kScaleColor As Color = Color.Black
    Dim kCircleColor As Color = Color.Black
    ''' <summary>
    ''' VB array bounds are upper indices: sInstrument and Graph each hold four elements (0 to 3),
    ''' and swPoly holds eleven (0 to 10).
    ''' </summary>
    Dim sInstrument(3) As InstrumentStruct
    Dim Graph(3) As Graph_struct
    Dim swPoly(10) As Definitionen.POINTAPI
    Dim sMySystemName As String = ""
    Dim sMsgBoxTitle As String = ""
    Dim wMaxHeight As Integer = 0
    Dim wFormHeight As Integer = 0
    Dim wHeight As Integer = 0
    Dim bLoadFromDB As Boolean = False
    '---------------------------------------
    Public Function TextWidth(ByVal str As String, ByVal goPic As System.Drawing.Graphics, ByVal oFont As Font) As Integer
        Dim i As Single
        TextWidth = 0
        ' The width is in the Graphics object's current page unit.
        i = goPic.MeasureString(str, oFont).Width
        ' CInt rounds to the nearest integer, with halves going to the even number: 12.5 gives 12
        ' and 13.5 gives 14. A value outside the Integer range throws OverflowException.
        TextWidth = CInt(i)
    End Function
    '---------------------------------------
    Public Function TextHeight(ByVal str As String, ByVal goPic As System.Drawing.Graphics, ByVal oFont As Font) As Integer
        Dim i As Single
        TextHeight = 0
        i = goPic.MeasureString(str, oFont).Height
        ' Rounded the same way as TextWidth, so a height of 15.5 becomes 16.
        TextHeight = CInt(i)
    End Function
    '--------------------------------------------
    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' VisibleChanged fires on both hide and show. Until bFormIsLoaded is true nothing happens,
        ' and the help file is set again on every show, so a changed sHelpFile takes effect the
        ' next time the form appears.
        If bFormIsLoaded Then
            If Me.Visible = True Then
                HelpProvider1.HelpNamespace = sHelpFile

            End If
        End If
    End Sub
End Class
