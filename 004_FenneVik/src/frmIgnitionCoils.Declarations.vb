' Declares the ignition-coil form's shared types: a parameterless change-notification delegate,
' enums that name text-box slots, value limits and hardware kinds, a per-cylinder duration and
' error record, and a wrapper that keeps a checked state alongside a Button.
Partial Friend Class frmIgnitionCoils
  Inherits System.Windows.Forms.Form

#Region "Declarations"

  Friend Delegate Sub OnCurrentCylChangedEventHandler()

  Public Enum eTextBoxIndex
    X0
    X1
    Y0
    Y1
    X0Y0
    X1Y0
    X0Y1
    X1Y1
  End Enum

  Public Enum eValue
    Min
    Max
    CurrentMin
    CurrentMax
  End Enum

  Public Enum eHardware
    Unknown
    PHLOXII
    PHLOXIII
  End Enum
#End Region

  Partial Private Class CylinderInfo
    Public Property fDurationValue As Double
    Public Property isErrorValue As Boolean
  End Class

  Private Class CheckBoxControl
    ''' <summary>
    ''' The wrapped button is only stored and returned; nothing in this class changes its
    ''' appearance.
    ''' </summary>
    Private ReadOnly _chkBox As Button
    Private ChckState As CheckState
    Private _checked As Boolean

    Public Property Checked As Boolean
      Get
        Return _checked
      End Get
      Set(value As Boolean)
        _checked = value
        If value Then
          CheckState = CheckState.Checked
        Else
          CheckState = CheckState.Unchecked
        End If
      End Set
    End Property

    Public Property CheckState As CheckState
      Get
        Return ChckState
      End Get
      Set(value As CheckState)
        ChckState = value
      End Set
    End Property

    Public Sub New(chkBoxInstance As Button)
      _chkBox = chkBoxInstance
    End Sub

    Public ReadOnly Property ChkBox As Button
      Get
        Return _chkBox
      End Get
    End Property
  End Class

End Class
